''' <summary>
''' Shows property records, joined with their category and multiplier tables, in a ListView that is
''' filtered by a category combo box and by checkboxes on sv_ed. From the list the user can open the
''' edit dialog, add, delete, or attach the chosen record to an element or a detail. The shared
''' table ht_PUB_tmp sets the mode: SV_REG 0 means manage, and any other value means pick. Load
''' builds the columns and the sv_ed filter, then fills the combo; setting its index fires
''' SelectedIndexChanged, which builds the category filter and does the first fill. i_sv_SEL holds
''' the sv_in of the last focused row, and the button and double-click handlers act on it.
''' </summary>
Public Class frm_SPR_Svoistva
    ''' <summary>
    ''' One command object serves every query on this form, so each parameterized use clears
    ''' Parameters before and after to keep a stale value out of the next query.
    ''' </summary>
    Dim db_SV_Com As New OleDb.OleDbCommand
    Dim db_SV_Read As OleDb.OleDbDataReader
    Dim LVsv_lvi As New ListViewItem
    ''' <summary>
    ''' Maps the combo index, as a string, to a category key; key "0" is the "ВСЕ" entry and maps to
    ''' 0.
    ''' </summary>
    Dim ht_cBox As New Hashtable
    '-------------------
    Dim s_SQL_kat As String
    ''' <summary>
    ''' First column of the category row found by SQL_kat, bound to the ? in s_SQL_kat when the list
    ''' is filled.
    ''' </summary>
    Dim o_SQL_kat As Object
    ''' <summary>
    ''' Either empty or a literal " AND sv_ed IN (...)" fragment appended to the list query.
    ''' </summary>
    Dim s_SQL_ED As String
    ''' <summary>
    ''' 0 means no row has been picked yet.
    ''' </summary>
    Dim i_sv_SEL As Integer
    ''' <summary>
    ''' True only during Load, so the CheckedChanged handlers skip querying while the checkboxes are
    ''' being set.
    ''' </summary>
    Dim b_First_L As Boolean
    '--------------------------------------------------------------------------------
    Private Sub frm_SPR_Svoistva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        db_SV_Com.Connection = o_DB_Connect
        b_First_L = True
        i_sv_SEL = 0
        '----------------
        c_cb_1.Enabled = False
        c_cb_1.Visible = False
        c_cb_1.Checked = False
        '--
        c_cb_2.Enabled = False
        ' Only checkbox 2 is shown and checked, and all three are disabled, so the list is limited
        ' to sv_ed = 1.
        c_cb_2.Visible = True
        c_cb_2.Checked = True
        '--
        c_cb_3.Enabled = False
        c_cb_3.Visible = False
        c_cb_3.Checked = False
        '-------------

        If ht_PUB_tmp.Item("SV_REG") = 0 Then
            c_b_Y.Visible = False
            c_b_N.Text = "Выход"
            c_b_New.Enabled = True
            c_b_DEL.Enabled = True
        Else
            c_b_Y.Visible = True
            c_b_N.Text = "Отмена"
            c_b_New.Enabled = False
            c_b_DEL.Enabled = False
        End If
        '----------------
        LV_S_set()
        SQL_ED_set()
        ComBox_pop()
        '---------------
        b_First_L = False
    End Sub
    Private Sub ComBox_pop()
        c_CBx_Ksv.Items.Clear()
        ht_cBox.Clear()
        '------
        c_CBx_Ksv.Items.Add("ВСЕ")
        ' Every category row j gets key j, so the combo index and the hashtable key always match;
        ' for example, the third category sits at index 3 under key "3".
        ht_cBox("0") = 0
        Dim j As Short = 0
        db_SV_Com.CommandText = "SELECT * FROM Svoistva_kat "
        db_SV_Read = db_SV_Com.ExecuteReader
        Do While db_SV_Read.Read
            j = j + 1
            ht_cBox(j.ToString) = db_SV_Read("sk_in")
            c_CBx_Ksv.Items.Add(db_SV_Read("sk_name"))
        Loop
        db_SV_Read.Close()
        '-----
        If ht_PUB_tmp.Item("SV_kod") = 0 Then
            c_CBx_Ksv.SelectedIndex = 0
        Else
            c_CBx_Ksv.SelectedIndex = 0
        End If
        '----
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub LV_S_set()
        With c_LV_sv
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            '-----------------------------------------------
            .Columns.Add("in", 0)
            .Columns.Add("u", 20)
            .Columns.Add("ОБОЗНАЧЕНИЕ", 80)
            .Columns.Add("Ед.изм.", 70)
            ' Right-aligns the unit column just added.
            .Columns(.Columns.Count - 1).TextAlign = HorizontalAlignment.Right
            .Columns.Add("Тип", 40)
            .Columns.Add("Описание", 190)
            .Columns.Add("Группа", 150)
            .Columns.Add("sk_in", 0)
            '---------------------------------------------------
        End With
    End Sub
    '--
    Private Sub LV_s_pop()
        c_LV_sv.Items.Clear()
        '----
        db_SV_Com.CommandText = "SELECT * FROM Svoistva, Svoistva_kat, Krat " & _
        "WHERE sv_sk_in = sk_in AND sv_k_mn = k_mn  " & s_SQL_kat & s_SQL_ED & _
        " ORDER BY Sv_name_k "
        ' OleDb binds ? by position, and s_SQL_kat carries the only ?, so a parameter is added
        ' only when the category filter is active.
        db_SV_Com.Parameters.Clear()
        If s_SQL_kat <> "" Then
            db_SV_Com.Parameters.AddWithValue("sk_in", o_SQL_kat)
        End If
        '---------------
        db_SV_Read = db_SV_Com.ExecuteReader
        Do While db_SV_Read.Read
            ' The item text is sv_in, so it fills the hidden column 0.
            LVsv_lvi = c_LV_sv.Items.Add(db_SV_Read("sv_in"))

            ' sv_ed 0, 1 or 2 is shown as a one-letter mark in the narrow "u" column.
            Select Case db_SV_Read("sv_ed")
                Case 0
                    LVsv_lvi.SubItems.Add("о")
                Case 1
                    LVsv_lvi.SubItems.Add("э")
                Case 2
                    LVsv_lvi.SubItems.Add("д")
            End Select
            '-------------
            LVsv_lvi.SubItems.Add(db_SV_Read("sv_name_k"))
            ' "--" in k_un is replaced by two spaces, so only sv_u_sm is shown after the padding.
            If db_SV_Read("k_un") = "--" Then
                LVsv_lvi.SubItems.Add("  " & db_SV_Read("sv_u_sm"))
            Else
                LVsv_lvi.SubItems.Add(db_SV_Read("k_un") & db_SV_Read("sv_u_sm"))
            End If
            '---
            Select Case db_SV_Read("sv_type")
                ' sv_type 0, 1 and 9 get labels; any other value shows "Err.".
                Case 0
                    LVsv_lvi.SubItems.Add("Числ.")
                Case 1
                    LVsv_lvi.SubItems.Add("Диап.")
                Case 9
                    LVsv_lvi.SubItems.Add("Текст")
                Case Else
                    LVsv_lvi.SubItems.Add("Err.")
            End Select
            '-------------
            LVsv_lvi.SubItems.Add(db_SV_Read("sv_name_f"))
            LVsv_lvi.SubItems.Add(db_SV_Read("sk_name"))
            LVsv_lvi.SubItems.Add(db_SV_Read("sk_in"))
            '-----------------------------------------------
        Loop
        db_SV_Read.Close()
        db_SV_Com.Parameters.Clear()
        '-----
        If c_LV_sv.Items.Count = 0 Then
            c_b_DEL.Enabled = False
            c_b_Y.Enabled = False
        Else
            c_b_DEL.Enabled = (ht_PUB_tmp.Item("SV_REG") = 0)
            c_b_Y.Enabled = True
        End If

    End Sub
    '------------------------------
    Private Sub c_LV_sv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_sv.KeyUp
        If c_LV_sv.FocusedItem Is Nothing Then Exit Sub
        ' Arrow-key moves update the selection too; the sv_in text converts implicitly to Integer.
        i_sv_SEL = c_LV_sv.FocusedItem.SubItems(0).Text
    End Sub

    Private Sub c_LV_sv_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c_LV_sv.MouseClick
        i_sv_SEL = c_LV_sv.FocusedItem.SubItems(0).Text
    End Sub
    Private Sub c_LV_sv_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_sv.DoubleClick
        ' Passes the id, edit mode 1 and the row's category to the edit form through ht_PUB_tmp,
        ' then reloads the list once the modal dialog closes.
        If i_sv_SEL > 0 Then
            ht_PUB_tmp("SVe_in") = i_sv_SEL
            ht_PUB_tmp("SVe_r") = 1    'norm
            ht_PUB_tmp("SVe_kat") = CInt(c_LV_sv.FocusedItem.SubItems(7).Text)
            '--------------------
            frm_SPR_Sv_EDIT.ShowDialog()
            LV_s_pop()
        End If
        '-----------------
    End Sub
    '---------------------------------------------------------------------------------
    Private Sub c_b_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_New.Click
        ' SVe_r 0 with category 0 marks a new record; the current selection id is still passed
        ' along.
        ht_PUB_tmp("SVe_in") = i_sv_SEL
        ht_PUB_tmp("SVe_r") = 0    'new
        ht_PUB_tmp("SVe_kat") = 0

        frm_SPR_Sv_EDIT.ShowDialog()
        LV_s_pop()
        '-------
    End Sub
    '--------------------------------------------
    Private Sub c_CBx_Ksv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBx_Ksv.SelectedIndexChanged
        SQL_kat()
        LV_s_pop()
    End Sub

    Private Sub SQL_kat()
        ' Index 0 is "ВСЕ", meaning no category filter.
        If c_CBx_Ksv.SelectedIndex = 0 Then
            s_SQL_kat = ""
        Else
            ' Looks up the category row whose key ht_cBox holds for the chosen index and keeps the
            ' scalar result in o_SQL_kat for LV_s_pop.
            db_SV_Com.CommandText = "SELECT * FROM Svoistva_kat WHERE sk_in = ?"
            db_SV_Com.Parameters.Clear()
            db_SV_Com.Parameters.AddWithValue("sk_in", ht_cBox(c_CBx_Ksv.SelectedIndex.ToString))
            '------------
            o_SQL_kat = db_SV_Com.ExecuteScalar
            db_SV_Com.Parameters.Clear()
            ' LV_s_pop re-adds the parameter, so the command is left without parameters here.
            s_SQL_kat = " AND sk_in = ?"

        End If
    End Sub
    '----------
    Private Sub c_cb_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_1.CheckedChanged
        ' Rebuild the sv_ed filter and refresh whenever a checkbox changes after Load.
        If b_First_L Then Exit Sub

        SQL_ED_set()
        LV_s_pop()
    End Sub

    Private Sub c_cb_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_2.CheckedChanged
        If b_First_L Then Exit Sub

        SQL_ED_set()
        LV_s_pop()
    End Sub

    Private Sub c_cb_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_3.CheckedChanged
        If b_First_L Then Exit Sub

        SQL_ED_set()
        LV_s_pop()
    End Sub
    '---------
    Private Sub SQL_ED_set()

        ' For example, with boxes 1 and 3 checked this builds " AND sv_ed IN ( 0, 2," and the Mid
        ' call drops the trailing comma to give " AND sv_ed IN ( 0, 2 )"; with none checked there
        ' is no filter.
        If c_cb_1.Checked Or c_cb_2.Checked Or c_cb_3.Checked Then
            s_SQL_ED = " AND sv_ed IN ("
            If c_cb_1.Checked Then
                s_SQL_ED = s_SQL_ED & " 0,"
            End If
            If c_cb_2.Checked Then
                s_SQL_ED = s_SQL_ED & " 1,"
            End If
            If c_cb_3.Checked Then
                s_SQL_ED = s_SQL_ED & " 2,"
            End If
            '-----
            s_SQL_ED = Mid(s_SQL_ED, 1, Len(s_SQL_ED) - 1) & " )"
        Else
            s_SQL_ED = ""
        End If
        '----
    End Sub
    '--------------------------
    Private Sub c_b_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_Y.Click
        Dim b_ex As Boolean = False
        ' Acts only in pick mode with a row chosen; SV_kod 1 links to an element and 2 to a
        ' detail, and any other value leaves b_ex False.
        If (i_sv_SEL > 0 And ht_PUB_tmp.Item("SV_REG") = 1) Then
            Select Case ht_PUB_tmp.Item("SV_kod")
                Case 1  'состав
                    ht_PUB_EX.Clear()
                    ht_PUB_EX("EL_IN") = ht_PUB_tmp.Item("i__Sel")
                    ht_PUB_EX("SV_IN") = i_sv_SEL
                    '---------
                    b_ex = DBpr__SV_EL_SELECT(0)
                    '-------------------------
                    If b_ex Then
                    Else
                        MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                    End If
                    '----------------------
                Case 2  'детали
                    ht_PUB_EX.Clear()
                    ht_PUB_EX("DET_IN") = ht_PUB_tmp.Item("i__Sel")
                    ht_PUB_EX("SV_IN") = i_sv_SEL
                    '---------
                    b_ex = DBpr__SV_DET_SELECT(0)
                    '------------
                    If b_ex Then
                    Else
                        MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                    End If
                    '----------------
            End Select
        End If
        ' The form closes only when the link succeeded; after an error it stays open for another
        ' choice.
        If b_ex Then Close()

        '------------------
    End Sub
    '------------------------------
    Private Sub c_b_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_DEL.Click
        Dim b_ex As Boolean
        ' Deletes the selected sv_in after a Yes answer; the list is reloaded in every case,
        ' including when the user declines.
        If MsgBox("УДАЛИТЬ ?!", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ht_PUB_EX.Clear()
            ht_PUB_EX("SV_IN") = i_sv_SEL
            '-------
            b_ex = DBpr__SV__DELETE(0)
            '-------------------
            If b_ex Then
            Else
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
            '--------------------------
        End If
        LV_s_pop()
        '--------------------
    End Sub
    '-------
    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_N.Click
        ' Closes without writing anything back to ht_PUB_tmp or ht_PUB_EX.
        Close()
    End Sub

End Class
