''' <summary>
''' Loads one part record into the shared hashtable ht_PUB_tmp, lets the user edit it, and hands it
''' to GUR_T1 or GUR_T2 for saving. Load chooses the mode from "det_in": zero builds a new part from
''' the Element row named by "el_in", anything else reads the Detal row joined to its Element. Most
''' editable values get a key plus a "_0" twin holding the value as loaded. frm_POPULATE_0 and
''' frm_POPULATE then copy values into the controls. The field handlers write trimmed text back into
''' the hashtable, and SET_STOIMOST parses price and count and records in b_SUM_set whether both are
''' valid, which Save checks.
''' </summary>
Public Class frm_DETAL_edit

    ''' <summary>
    ''' Every query in the form reuses this one command, so each query clears Parameters before
    ''' adding its single positional "?" value.
    ''' </summary>
    Private db_DET_Command As New OleDb.OleDbCommand
    Private db_DET_Reader As OleDb.OleDbDataReader
    ''' <summary>
    ''' True only while Load runs, so only the first Tree2 lookup also fills "tr2_name_0".
    ''' </summary>
    Private b_First_POP As Boolean
    ''' <summary>
    ''' Written only by SET_STOIMOST. It is true only when both price and count parsed, and Save
    ''' refuses to run while it is false.
    ''' </summary>
    Private b_SUM_set As Boolean
    ''' <summary>
    ''' 0 means a new part and 1 means editing an existing one. Save uses it to choose between
    ''' GUR_T1 and GUR_T2.
    ''' </summary>
    Private i_REGIM As Short


    Private Sub frm_DETAL_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ExecuteReader needs this shared connection to be open already.
        db_DET_Command.Connection = o_DB_Connect
        b_First_POP = True

        ' Если ht_PUB_tmp("det_in") = 0 то - новая запись иначе - редактирование

        ' ................ опред. режим работы 

        If ht_PUB_tmp("det_in") = 0 Then
            ' новая Деталь
            i_REGIM = 0
            Me.Text = "ДЕТАЛЬ - НОВАЯ"
            db_DET_Command.CommandText = "SELECT * FROM Element WHERE el_in = ?"
            db_DET_Command.Parameters.Clear()
            db_DET_Command.Parameters.AddWithValue("?", ht_PUB_tmp("el_in"))
            db_DET_Reader = db_DET_Command.ExecuteReader
            ' A new part starts with empty text and zero numbers, and its full name starts as the
            ' element name alone.
            If db_DET_Reader.Read() Then
                ht_PUB_tmp("el_name") = db_DET_Reader("el_name")
                ht_PUB_tmp("tr_in") = db_DET_Reader("el_kat")
                ht_PUB_tmp("det_name2") = ""
                ht_PUB_tmp("det_name2_0") = ""
                ht_PUB_tmp("det_name_full") = db_DET_Reader("el_name")
                ht_PUB_tmp("det_note") = ""
                ht_PUB_tmp("det_note_0") = ""
                ht_PUB_tmp("tr2_in") = 0
                ht_PUB_tmp("tr2_in_0") = 0
                ht_PUB_tmp("tr2_name") = ""
                ht_PUB_tmp("tr2_name_0") = ""
                ht_PUB_tmp("det_price") = 0
                ht_PUB_tmp("det_price_0") = 0
                ht_PUB_tmp("det_count") = 0
                ht_PUB_tmp("det_count_0") = 0
                ht_PUB_tmp("det_krp") = ""
                ht_PUB_tmp("det_krp_0") = ""
                db_DET_Reader.Close()
            Else
                db_DET_Reader.Close()
                MsgBox(" ОШИБКА . Элемент не найден.")
                Me.Close()
            End If
            ' The Tree2 place can be picked only for a new part. In edit mode the button is
            ' disabled and the label is greyed.
            c_bt_Tree_SEL.Enabled = True
            c_lb_D_Tree2.BackColor = Color.Snow
        Else
            ' Редактируем Деталь
            i_REGIM = 1
            Me.Text = "ДЕТАЛЬ - РЕДАКТИРОВАНИЕ"
            ' The join brings the element name and category together with the part fields. Null
            ' note and "det_krp" values become empty strings, so later string handling never sees
            ' DBNull.
            db_DET_Command.CommandText = "SELECT * FROM Detal, Element " & _
                                "WHERE det_el_in = el_in  AND det_in = ?"
            db_DET_Command.Parameters.Clear()
            db_DET_Command.Parameters.AddWithValue("?", ht_PUB_tmp("det_in"))
            db_DET_Reader = db_DET_Command.ExecuteReader
            If db_DET_Reader.Read() Then
                ht_PUB_tmp("el_name") = db_DET_Reader("el_name")
                ht_PUB_tmp("tr_in") = db_DET_Reader("el_kat")
                ht_PUB_tmp("det_name2") = db_DET_Reader("det_name2")
                ht_PUB_tmp("det_name2_0") = db_DET_Reader("det_name2")
                ht_PUB_tmp("det_name_full") = db_DET_Reader("det_name_full")
                If IsDBNull(db_DET_Reader("det_note")) Then
                    ht_PUB_tmp("det_note") = ""
                    ht_PUB_tmp("det_note_0") = ""
                Else
                    ht_PUB_tmp("det_note") = db_DET_Reader("det_note")
                    ht_PUB_tmp("det_note_0") = db_DET_Reader("det_note")
                End If
                ht_PUB_tmp("tr2_in") = db_DET_Reader("det_tr2_in")
                ht_PUB_tmp("tr2_in_0") = db_DET_Reader("det_tr2_in")
                ' Blanking the name while "tr2_in" is set makes frm_POPULATE look the name up in
                ' Tree2.
                ht_PUB_tmp("tr2_name") = ""
                ht_PUB_tmp("tr2_name_0") = ""
                ht_PUB_tmp("det_price") = db_DET_Reader("det_price")
                ht_PUB_tmp("det_price_0") = db_DET_Reader("det_price")
                ht_PUB_tmp("det_count") = db_DET_Reader("det_count")
                ht_PUB_tmp("det_count_0") = db_DET_Reader("det_count")
                If IsDBNull(db_DET_Reader("det_krp")) Then
                    ht_PUB_tmp("det_krp") = ""
                    ht_PUB_tmp("det_krp_0") = ""
                Else
                    ht_PUB_tmp("det_krp") = db_DET_Reader("det_krp")
                    ht_PUB_tmp("det_krp_0") = db_DET_Reader("det_krp")
                End If
                db_DET_Reader.Close()
            Else
                db_DET_Reader.Close()
                MsgBox("ОШИБКА. Деталь не найдена.")
                Me.Close()
            End If
            c_bt_Tree_SEL.Enabled = False
            c_lb_D_Tree2.BackColor = Color.Gainsboro
        End If

        ' ..........................

        db_DET_Command.CommandText = "SELECT * FROM Tree WHERE tr_in = ?"
        db_DET_Command.Parameters.Clear()
        db_DET_Command.Parameters.AddWithValue("?", ht_PUB_tmp("tr_in"))
        db_DET_Reader = db_DET_Command.ExecuteReader
        If db_DET_Reader.Read() Then
            ht_PUB_tmp("tr_name") = db_DET_Reader("tr_name")
        End If
        db_DET_Reader.Close()

        ' frm_POPULATE_0 fills the fixed labels and makes count and total read-only. frm_POPULATE
        ' runs while b_First_POP is still true, so the loaded Tree2 name is copied into
        ' "tr2_name_0" only once.
        frm_POPULATE_0()
        frm_POPULATE()
        b_First_POP = False

    End Sub

    Private Sub frm_POPULATE_0()
        c_lb_D_Tree1.Text = ht_PUB_tmp("tr_name")
        c_lb_D_elem.Text = ht_PUB_tmp("el_name")
        c_tb_D_count.ReadOnly = True
        c_tb_D_count.Text = ht_PUB_tmp("det_count")
        c_tb_D_ST.ReadOnly = True
        c_tb_D_ST.Text = ht_PUB_tmp("det_price") * ht_PUB_tmp("det_count")
    End Sub

    Private Sub frm_POPULATE()

        ' The lookup runs only when the name is blank and an id is set. For example, "tr2_in" = 5
        ' queries Tree2 for tr_in 5. If no row matches, the id is reset to 0, and Save then asks
        ' for a place.
        If ht_PUB_tmp("tr2_name") = "" And ht_PUB_tmp("tr2_in") <> 0 Then

            db_DET_Command.CommandText = "SELECT * FROM Tree2 WHERE tr_in = ?"
            db_DET_Command.Parameters.Clear()
            db_DET_Command.Parameters.AddWithValue("?", ht_PUB_tmp("tr2_in"))
            db_DET_Reader = db_DET_Command.ExecuteReader
            If db_DET_Reader.Read() Then
                If b_First_POP Then
                    ht_PUB_tmp("tr2_name_0") = db_DET_Reader("tr_name")
                End If
                ht_PUB_tmp("tr2_name") = db_DET_Reader("tr_name")
            Else
                ht_PUB_tmp("tr2_name") = ""
                ht_PUB_tmp("tr2_in") = 0
            End If
            db_DET_Reader.Close()
        End If

        c_tb_DET_name.Text = ht_PUB_tmp("det_name2")
        c_lb_DET_Full.Text = ht_PUB_tmp("det_name_full")
        c_tb_D_note.Text = ht_PUB_tmp("det_note")
        c_lb_D_Tree2.Text = ht_PUB_tmp("tr2_name")
        c_tb_D_price.Text = ht_PUB_tmp("det_price")
        c_tb_D_count.Text = ht_PUB_tmp("det_count")
        c_tb_D_ST.Text = ht_PUB_tmp("det_price") * ht_PUB_tmp("det_count")
        c_tb_Korp.Text = ht_PUB_tmp("det_krp")

        ' Running the price check here sets b_SUM_set during Load, so an unchanged record can be
        ' saved without touching the fields.
        SET_STOIMOST()

    End Sub

    Private Sub SET_STOIMOST()

        b_SUM_set = True

        Dim ssS, ssC As String
        Dim cc, tmp_price, tmp_D As Single

        ' Swapping "." for "," lets a dot-typed decimal parse when the current culture uses a
        ' comma. For example, "12.5" becomes "12,5", is formatted as "12,50", and is stored as
        ' 12.5.
        ssS = Replace(Me.c_tb_D_price.Text, ".", ",")

        If IsNumeric(ssS) Then
            ssS = FormatNumber(ssS, 2)
            tmp_price = CSng(ssS)
            ht_PUB_tmp("det_price") = tmp_price
            c_tb_D_price.Text = ssS
            c_tb_D_price.BackColor = Color.Honeydew
        Else
            c_tb_D_price.BackColor = Color.Salmon
            c_tb_D_price.Focus()
            ' On a bad price the method returns before the count is checked, so the total box
            ' keeps its previous text.
            b_SUM_set = False
            Exit Sub
        End If
        '
        ssC = Me.c_tb_D_count.Text
        If IsNumeric(ssC) Then
            ssC = FormatNumber(ssC, 2)
            tmp_D = CSng(ssC)
            ht_PUB_tmp("det_count") = tmp_D
            ' The box shows the Single's own ToString rather than the two-decimal text, so "3" is
            ' shown as "3".
            c_tb_D_count.Text = ht_PUB_tmp("det_count").ToString
        Else
            c_tb_D_count.BackColor = Color.Salmon
            c_tb_D_count.Focus()
            b_SUM_set = False
            Exit Sub
        End If
        '
        cc = ht_PUB_tmp("det_price") * ht_PUB_tmp("det_count")
        ssS = FormatNumber(cc.ToString, 2)
        c_tb_D_ST.Text = ssS

    End Sub

    Private Sub c_tb_D_price_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_D_price.LostFocus
        SET_STOIMOST()
    End Sub

    Private Sub c_tb_D_price_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_D_price.KeyUp
        If e.KeyData = Keys.Enter Then
            SET_STOIMOST()
            ' Focus moves on to the count only when both numbers parsed.
            If b_SUM_set Then c_tb_D_count.Focus()
        End If
    End Sub

    Private Sub c_tb_D_count_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_D_count.LostFocus
        SET_STOIMOST()
    End Sub

    Private Sub c_tb_D_count_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_D_count.KeyUp
        If e.KeyData = Keys.Enter Then
            SET_STOIMOST()
        End If
    End Sub

    Private Sub c_tb_DET_name_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_DET_name.LostFocus
        ' Trailing spaces are dropped and the name is cut to 20 characters. The full name is the
        ' element name and this suffix joined with no separator.
        ht_PUB_tmp("det_name2") = Mid(RTrim(c_tb_DET_name.Text), 1, 20)
        c_tb_DET_name.Text = ht_PUB_tmp("det_name2")
        ht_PUB_tmp("det_name_full") = ht_PUB_tmp("el_name") & ht_PUB_tmp("det_name2")
        c_lb_DET_Full.Text = ht_PUB_tmp("det_name_full")
    End Sub

    Private Sub c_tb_DET_name_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_DET_name.KeyUp
        If e.KeyData = Keys.Enter Then
            ' Unlike the LostFocus path, Enter cuts the text to 20 characters without removing
            ' trailing spaces, then moves focus to the note.
            ht_PUB_tmp("det_name2") = Mid(c_tb_DET_name.Text, 1, 20)
            c_tb_DET_name.Text = ht_PUB_tmp("det_name2")
            ht_PUB_tmp("det_name_full") = ht_PUB_tmp("el_name") & ht_PUB_tmp("det_name2")
            c_lb_DET_Full.Text = ht_PUB_tmp("det_name_full")
            c_tb_D_note.Focus()
        End If
    End Sub

    Private Sub c_tb_D_note_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_D_note.LostFocus
        ' The note is cut to 100 characters, and the box is refreshed so it shows exactly what was
        ' stored.
        ht_PUB_tmp("det_note") = Mid(c_tb_D_note.Text, 1, 100)
        c_tb_D_note.Text = ht_PUB_tmp("det_note")
    End Sub

    Private Sub c_tb_D_note_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_D_note.KeyUp
        If e.KeyData = Keys.Enter Then
            ht_PUB_tmp("det_note") = Mid(c_tb_D_note.Text, 1, 100)
            c_tb_D_note.Text = ht_PUB_tmp("det_note")
            c_tb_D_price.Focus()
        End If
    End Sub

    Private Sub c_tb_Korp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_Korp.LostFocus
        ' Spaces are trimmed at both ends before the value is cut to 20 characters.
        ht_PUB_tmp("det_krp") = Mid(Trim(c_tb_Korp.Text), 1, 20)
        c_tb_Korp.Text = ht_PUB_tmp("det_krp")
    End Sub

    Private Sub c_bt_Tree_SEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Tree_SEL.Click

        ' "TS_tabl" tells the shared tree dialog which table to browse. Its choice comes back in
        ' "TS_NodeSel".
        ht_PUB_tmp("TS_tabl") = "Tree2"
        frm_TREE_select.ShowDialog()
        If ht_PUB_tmp("TS_NodeSel") = "" Then

        Else
            ' The first character of the node key is dropped and the rest becomes the id, so a key
            ' whose remainder is "17" gives 17. Removing the key makes a later missing key compare
            ' equal to "", so an old choice is not reused.
            ht_PUB_tmp("tr2_in") = CInt(Mid(ht_PUB_tmp("TS_NodeSel"), 2))
            ht_PUB_tmp.Remove("TS_NodeSel")
        End If
        ' The blank name forces frm_POPULATE to look up the chosen place. It also refills every
        ' box from the hashtable and reruns SET_STOIMOST.
        ht_PUB_tmp("tr2_name") = ""

        frm_POPULATE()

    End Sub

    Private Sub c_bt_ESave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ESave.Click

        ' b_SUM_set reflects the most recent SET_STOIMOST run, from Load or from a price or count
        ' event.
        If b_SUM_set Then

        Else
            MessageBox.Show("Проверь цифры !", "ОШИБКА !", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' A part cannot be saved without a Tree2 place, whether none was chosen or the lookup
        ' reset the id to 0.
        If ht_PUB_tmp("tr2_in") = 0 Then
            MessageBox.Show(" Укажите место !", "ОШИБКА !", MessageBoxButtons.OK)
        Else
            ' ht_PUB_EX is cleared first so an old "ERR_COMENT" cannot linger. An empty or absent
            ' message counts as success and closes the form.
            ht_PUB_EX.Clear()
            If i_REGIM = 0 Then
                '   Новая запись
                GUR_T1()
                If ht_PUB_EX("ERR_COMENT") = "" Then
                    Me.Close()
                Else
                    MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                End If
            Else
                ' UPDATE Detal
                GUR_T2()
                If ht_PUB_EX("ERR_COMENT") = "" Then
                    Me.Close()
                Else
                    MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                End If
            End If
        End If

    End Sub

    Private Sub c_bt_ECancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ECancel.Click
        ' Closing writes nothing, but values already written by the field handlers stay in
        ' ht_PUB_tmp.
        Me.Close()
    End Sub

End Class
