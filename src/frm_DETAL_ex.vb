''' <summary>
''' Edits one stored part: det_exe 0 changes its quantity in place, and det_exe 1 moves all or some
''' of it to another place, optionally into a matching existing batch. All working values live in
''' the shared hashtable ht_PUB_tmp. HT_READ seeds them on load, the count buttons change only
''' det_cnt_1_oper, and after every change frm_POPULATE_1 recomputes the derived counts before
''' BUTnum_set re-limits the buttons. The place and batch dialogs exchange their choices through the
''' same hashtable. Save clears ht_PUB_EX, picks a GUR_ routine from the mode and counts, and closes
''' only if ERR_COMENT comes back empty.
''' </summary>
Public Class frm_DETAL_ex
    ''' <summary>
    ''' Every query in the form runs on this one command, and each reader opened on it is closed
    ''' before the command is executed again.
    ''' </summary>
    Dim db_DET_Command As New OleDb.OleDbCommand
    Dim db_DET_Reader As OleDb.OleDbDataReader
    Dim db_DET2_Command As New OleDb.OleDbCommand

    Private Sub frm_DETAL_ex_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The connection must be set here, before HT_READ below runs its first query.
        db_DET_Command.Connection = o_DB_Connect
        db_DET2_Command.Connection = o_DB_Connect

        ' HT_READ returns 0 on success, 1 when the part row is missing and 2 when its Tree row is
        ' missing. The calls that follow run in order because BUTnum_set reads the counts that
        ' frm_POPULATE_1 has just derived.
        Select Case HT_READ()
            Case 0
                frm_POPULATE_0()
                frm_POPULATE_1()
                BUTnum_set()
                Det_sel_ENABLE()

                ' The note starts empty; its trimmed text is sent as GR_NOTE on save.
                c_lb_DP_note.Text = ""

            Case 1
                MsgBox("ОШИБКА ! Не найдена деталь.")
                Me.Close()


            Case 2
                MsgBox("ОШИБКА ! Не найдена категория.")
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Reads the part with its element and Tree2 place by det_in, then its Tree row, and seeds the
    ''' working state: the target place equals the current place, no batch is chosen and the
    ''' operation amount is zero.
    ''' </summary>
    Private Function HT_READ() As Short
        HT_READ = 0
        '// Читаем детали
        db_DET_Command.CommandText = "SELECT * FROM Detal, Element, Tree2 WHERE det_el_in = el_in AND det_tr2_in = tr_in AND det_in = " & ht_PUB_tmp.Item("det_in")
        db_DET_Reader = db_DET_Command.ExecuteReader()
        If db_DET_Reader.Read Then
            ht_PUB_tmp.Item("el_name") = db_DET_Reader("el_name")
            ht_PUB_tmp.Item("el_in") = db_DET_Reader("el_in")
            ' The element's el_kat is stored under tr_in and used as the key of the Tree query
            ' below.
            ht_PUB_tmp.Item("tr_in") = db_DET_Reader("el_kat")
            ht_PUB_tmp.Item("det_name2") = db_DET_Reader("det_name2")
            ht_PUB_tmp.Item("det_name_full") = db_DET_Reader("det_name_full")
            ' A null note becomes an empty string so the note label always receives text.
            If IsDBNull(db_DET_Reader("det_note")) = True Then
                ht_PUB_tmp.Item("det_note") = ""
            Else
                ht_PUB_tmp.Item("det_note") = db_DET_Reader("det_note")
            End If

            ht_PUB_tmp.Item("tr2_name_0") = db_DET_Reader("tr_name")
            ht_PUB_tmp.Item("tr2_in_0") = db_DET_Reader("det_tr2_in")

            ' The target place starts as the current place, and save compares tr2_in_0 with
            ' tr2_in_1 to detect a move that changes nothing.
            ht_PUB_tmp.Item("tr2_name_1") = ht_PUB_tmp.Item("tr2_name_0")
            ht_PUB_tmp.Item("tr2_in_1") = ht_PUB_tmp.Item("tr2_in_0")

            ht_PUB_tmp.Item("det_price") = db_DET_Reader("det_price")
            ht_PUB_tmp.Item("det_cnt_0") = db_DET_Reader("det_count")
            ht_PUB_tmp.Item("det_krp") = db_DET_Reader("det_krp")

            ' det_in_2 = 0 means no target batch; it selects the save branch and the place label
            ' format.
            ht_PUB_tmp.Item("det_in_2") = 0
            ht_PUB_tmp.Item("det_name2_2") = ""

            ' Example: a stored count of 25 gives ost 25, oper 0 and new 25 until a button changes
            ' oper.
            ht_PUB_tmp.Item("det_cnt_1_ost") = ht_PUB_tmp.Item("det_cnt_0")
            ht_PUB_tmp.Item("det_cnt_1_oper") = 0
            ht_PUB_tmp.Item("det_cnt_1_new") = ht_PUB_tmp.Item("det_cnt_0")

            db_DET_Reader.Close()

            '// Читаем Дерево-1 для фильтра
            db_DET_Command.CommandText = "SELECT * FROM Tree WHERE tr_in = " & ht_PUB_tmp.Item("tr_in")
            db_DET_Reader = db_DET_Command.ExecuteReader()
            ' On failure the part fields stay filled, but the form closes on result 2.
            If db_DET_Reader.Read Then
                ht_PUB_tmp.Item("tr_name") = db_DET_Reader("tr_name")
                db_DET_Reader.Close()
            Else
                db_DET_Reader.Close()
                HT_READ = 2
            End If
        Else
            db_DET_Reader.Close()
            HT_READ = 1
        End If


    End Function

    ''' <summary>
    ''' Fills the labels that stay fixed while editing, and sets up the mode. Quantity mode shows
    ''' only the new-count label, move mode shows only the remaining count, and only move mode can
    ''' pick a place.
    ''' </summary>
    Private Sub frm_POPULATE_0()
        c_lb_DP_Tree1.Text = ht_PUB_tmp.Item("tr_name")
        c_lb_DP_elem.Text = ht_PUB_tmp.Item("el_name")
        c_lb_DP_Mesto_0.Text = ht_PUB_tmp.Item("tr2_name_0")

        c_lb_DP_Full.Text = ht_PUB_tmp.Item("det_name_full")
        c_lb_DP_Dnote.Text = ht_PUB_tmp.Item("det_note")
        c_lb_DP_price_0.Text = ht_PUB_tmp.Item("det_price")
        c_lb_DP_count_0.Text = ht_PUB_tmp.Item("det_cnt_0")

        c_lb_DP_Mesto2.Text = ht_PUB_tmp.Item("tr2_name_0")

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                c_lb_DP_oper.Text = "Изменение количества деталей."
                Me.Text = "Изменение количества"
                c_bt_M2_SEL.Enabled = False
            Case 1
                c_lb_DP_oper.Text = "Перенос всех\части деталей в другое место."
                Me.Text = "Перемещение деталей"
                c_bt_M2_SEL.Enabled = True
        End Select

        ' The "all" buttons are never disabled; BUTnum_set limits only the ±1 and ±10 buttons.
        bt_Min_All.Enabled = True
        bt_PL_all.Enabled = True

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                с_lb_cnt1_ost.Visible = False
                c_LB_pd_ost.Visible = False
                с_lb_cnt1_new.Visible = True
                c_LB_pd_new.Visible = True
            Case 1
                с_lb_cnt1_ost.Visible = True
                c_LB_pd_ost.Visible = True
                с_lb_cnt1_new.Visible = False
                c_LB_pd_new.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Derives one count per mode from the stored count and oper; the other count keeps its HT_READ
    ''' seed. Example: with a stored count of 25, oper -3 in mode 0 gives new 22, and oper 10 in
    ''' mode 1 gives ost 15.
    ''' </summary>
    Private Sub frm_POPULATE_1()

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                ht_PUB_tmp.Item("det_cnt_1_new") = ht_PUB_tmp.Item("det_cnt_0") + ht_PUB_tmp.Item("det_cnt_1_oper")
            Case 1
                ht_PUB_tmp.Item("det_cnt_1_ost") = ht_PUB_tmp.Item("det_cnt_0") - ht_PUB_tmp.Item("det_cnt_1_oper")
        End Select

        с_lb_cnt1_ost.Text = ht_PUB_tmp.Item("det_cnt_1_ost")
        с_lb_cnt1_oper.Text = ht_PUB_tmp.Item("det_cnt_1_oper")
        с_lb_cnt1_new.Text = ht_PUB_tmp.Item("det_cnt_1_new")

        ' With a batch chosen, the label shows the place name followed by the batch number.
        If ht_PUB_tmp.Item("det_in_2") = 0 Then
            c_lb_DP_Mesto2.Text = ht_PUB_tmp.Item("tr2_name_1")
        Else
            c_lb_DP_Mesto2.Text = ht_PUB_tmp.Item("tr2_name_1") & " \ пакет " & ht_PUB_tmp.Item("det_in_2")
        End If


    End Sub

    ''' <summary>
    ''' Mode 0 bounds the new count: the plus buttons stop above 9990000, and minus 1 and minus 10
    ''' need at least 1 and 10. Mode 1 bounds the plus buttons by the remaining count and the minus
    ''' buttons by oper. Example: ost 7, oper 18 enables +1, −1 and −10 but not +10.
    ''' </summary>
    Private Sub BUTnum_set()

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                If ht_PUB_tmp.Item("det_cnt_1_new") > 9990000 Then
                    bt_Pl_1.Enabled = False
                    bt_Pl_10.Enabled = False
                Else
                    bt_Pl_1.Enabled = True
                    bt_Pl_10.Enabled = True
                End If

                If ht_PUB_tmp.Item("det_cnt_1_new") < 1 Then
                    bt_Min_1.Enabled = False
                    bt_Min_10.Enabled = False
                Else
                    If ht_PUB_tmp.Item("det_cnt_1_new") < 10 Then
                        bt_Min_1.Enabled = True
                        bt_Min_10.Enabled = False
                    Else
                        bt_Min_1.Enabled = True
                        bt_Min_10.Enabled = True
                    End If
                End If

            Case 1
                If ht_PUB_tmp.Item("det_cnt_1_ost") > 0 Then
                    bt_Pl_1.Enabled = True
                    If ht_PUB_tmp.Item("det_cnt_1_ost") > 9 Then
                        bt_Pl_10.Enabled = True
                    Else
                        bt_Pl_10.Enabled = False
                    End If
                Else
                    bt_Pl_1.Enabled = False
                    bt_Pl_10.Enabled = False
                End If

                If ht_PUB_tmp.Item("det_cnt_1_oper") > 0 Then
                    bt_Min_1.Enabled = True
                    If ht_PUB_tmp.Item("det_cnt_1_oper") > 9 Then
                        bt_Min_10.Enabled = True
                    Else
                        bt_Min_10.Enabled = False
                    End If
                Else
                    bt_Min_1.Enabled = False
                    bt_Min_10.Enabled = False
                End If
        End Select

    End Sub


    '***************************** M1 --(TREE 2)--
    Private Sub c_bt_M2_SEL_Click(sender As System.Object, e As System.EventArgs) Handles c_bt_M2_SEL.Click
        ' Tells frm_TREE_select which table to list. Its choice returns in TS_NodeSel, whose first
        ' character Mid drops before CInt parses the rest.
        ht_PUB_tmp.Item("TS_tabl") = "Tree2"
        frm_TREE_select.ShowDialog()
        ' An empty or absent TS_NodeSel means no choice; in VB, Nothing compares equal to "", so
        ' only the refresh below runs.
        If ht_PUB_tmp.Item("TS_NodeSel") <> "" Then

            '// Читаем новый 2-Дерево
            ht_PUB_tmp.Item("tr2_in_1") = CInt(Mid(ht_PUB_tmp.Item("TS_NodeSel"), 2))
            ' A batch chosen for the previous place does not belong to the new one.
            ht_PUB_tmp.Item("det_in_2") = 0
            ht_PUB_tmp.Item("det_name2_2") = ""
            ' Removing the key keeps a later dialog run from reusing this selection.
            ht_PUB_tmp.Remove("TS_NodeSel")
            db_DET_Command.CommandText = "SELECT tr_Name FROM Tree2 WHERE tr_in = " & ht_PUB_tmp.Item("tr2_in_1")
            db_DET_Reader = db_DET_Command.ExecuteReader()
            If db_DET_Reader.Read Then
                ht_PUB_tmp.Item("tr2_name_1") = db_DET_Reader("tr_Name")
            Else
                ' If the chosen place is not found, the target falls back to 0 with an empty name.
                ht_PUB_tmp.Item("tr2_in_1") = 0
                ht_PUB_tmp.Item("tr2_name_1") = ""
            End If
            db_DET_Reader.Close()
        End If

        ' Refreshes the place label and rechecks whether a batch exists at the new place.
        frm_POPULATE_1()
        Det_sel_ENABLE()

    End Sub


    '***************************** M2 --(пакет деталей.)--
    Private Sub Det_sel_ENABLE()
        ' Counts other parts with the same element, name2, price and krp at the target place,
        ' excluding this part. Batch selection is enabled only if at least one exists; in mode 0
        ' it is always disabled.
        If ht_PUB_tmp.Item("det_exe") = 1 Then
            db_DET_Command.Parameters.Clear()
            ' OleDb binds ? placeholders by position, so the AddWithValue calls below must keep
            ' this order: name2 first, then krp.
            db_DET_Command.CommandText = "SELECT Count(*) FROM Detal WHERE Det_el_in = " & ht_PUB_tmp.Item("el_in") _
                                    & " AND det_name2 = ?" _
                                    & " AND Det_in <> " & ht_PUB_tmp.Item("det_in") _
                                    & " AND Det_tr2_in = " & ht_PUB_tmp.Item("tr2_in_1") _
                                    & " AND Det_price = " & Replace(ht_PUB_tmp.Item("det_price").ToString, ",", ".") _
                                    & " AND Det_krp = ?" _
                                    & " "
            ' Concatenating with "" passes a string even when the stored value is Nothing.
            db_DET_Command.Parameters.AddWithValue("@det_name2", ht_PUB_tmp.Item("det_name2") & "")
            db_DET_Command.Parameters.AddWithValue("@det_krp", ht_PUB_tmp.Item("det_krp") & "")

            Dim int_cnt As Integer = db_DET_Command.ExecuteScalar()
            ' Cleared again so later queries on this shared command, which have no placeholders,
            ' carry no stale parameters.
            db_DET_Command.Parameters.Clear()
            If int_cnt > 0 Then
                c_bt_Det_SEL.Enabled = True
            Else
                c_bt_Det_SEL.Enabled = False
            End If
        Else
            c_bt_Det_SEL.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' The default instance is disposed after the modal dialog closes, so the next click gets a
    ''' fresh form. frm_POPULATE_1 then shows any batch number it set.
    ''' </summary>
    Private Sub c_bt_Det_SEL_Click(sender As System.Object, e As System.EventArgs) Handles c_bt_Det_SEL.Click

        '// Читаем обзорную таблицу пакетов
        frm_DETAL_select.ShowDialog()
        frm_DETAL_select.Dispose()

        frm_POPULATE_1()

    End Sub


    '***************************** BT --------------
    Private Sub bt_Min_1_Click(sender As System.Object, e As System.EventArgs) Handles bt_Min_1.Click

        ' In mode 0, oper may go negative while the new count stays above 0. Example: stored 5 and
        ' oper 0 become oper -1 and new 4. In mode 1, oper never drops below 0.
        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                If ht_PUB_tmp.Item("det_cnt_1_new") > 0 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") -= 1
                End If
            Case 1
                If ht_PUB_tmp.Item("det_cnt_1_oper") > 0 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") -= 1
                End If
        End Select

        frm_POPULATE_1()
        BUTnum_set()

    End Sub

    Private Sub bt_Min_10_Click(sender As System.Object, e As System.EventArgs) Handles bt_Min_10.Click

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                ' Requiring new above 9 keeps the new count from going below 0.
                If ht_PUB_tmp.Item("det_cnt_1_new") > 9 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") -= 10
                End If
            Case 1
                If ht_PUB_tmp.Item("det_cnt_1_oper") > 9 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") -= 10
                End If
        End Select

        frm_POPULATE_1()
        BUTnum_set()

    End Sub

    Private Sub bt_PL_1_Click(sender As System.Object, e As System.EventArgs) Handles bt_Pl_1.Click

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                ' No guard here; the upper cap in mode 0 is kept only by BUTnum_set disabling the
                ' button.
                ht_PUB_tmp.Item("det_cnt_1_oper") += 1
            Case 1
                If ht_PUB_tmp.Item("det_cnt_1_ost") > 0 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") += 1
                End If
        End Select

        frm_POPULATE_1()
        BUTnum_set()

    End Sub

    Private Sub bt_PL10_Click(sender As System.Object, e As System.EventArgs) Handles bt_Pl_10.Click

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                ht_PUB_tmp.Item("det_cnt_1_oper") += 10
            Case 1
                ' Requiring ost above 9 keeps oper from exceeding the stored count.
                If ht_PUB_tmp.Item("det_cnt_1_ost") > 9 Then
                    ht_PUB_tmp.Item("det_cnt_1_oper") += 10
                End If
        End Select

        frm_POPULATE_1()
        BUTnum_set()

    End Sub

    Private Sub bt_Min_All_Click(sender As System.Object, e As System.EventArgs) Handles bt_Min_All.Click

        ' Zero oper restores the stored count in both modes.
        ht_PUB_tmp.Item("det_cnt_1_oper") = 0
        frm_POPULATE_1()
        BUTnum_set()

    End Sub


    Private Sub bt_PL_all_Click(sender As System.Object, e As System.EventArgs) Handles bt_PL_all.Click

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                ' The expression equals minus the stored count (25 − 25 − 25 = −25), so
                ' frm_POPULATE_1 derives a new count of 0; mode 1 moves all that remains.
                ht_PUB_tmp.Item("det_cnt_1_oper") = ht_PUB_tmp.Item("det_cnt_0") - ht_PUB_tmp.Item("det_cnt_0") - ht_PUB_tmp.Item("det_cnt_0")
            Case 1
                ht_PUB_tmp.Item("det_cnt_1_oper") = ht_PUB_tmp.Item("det_cnt_1_ost")
        End Select

        frm_POPULATE_1()
        BUTnum_set()

    End Sub

    Private Sub c_bt_ESave_Click(sender As System.Object, e As System.EventArgs) Handles c_bt_ESave.Click
        ' Cleared so no earlier ERR_COMENT survives. Since a missing key reads as Nothing, which
        ' equals "", a routine that sets no error counts as success.
        ht_PUB_EX.Clear()
        Dim b_GUR As Boolean = False

        ht_PUB_EX.Item("GR_NOTE") = Trim(c_lb_DP_note.Text)

        Select Case ht_PUB_tmp.Item("det_exe")
            Case 0
                '// Увеличение количества детали "в текущем месте" потом и в другом - не реализовано.
                Call GUR_T3_T4()
                ' An empty error comment means success and lets the form close.
                If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                    b_GUR = True
                Else
                    MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                    b_GUR = False
                End If


                '// Проверяем, что-то перенесли. Переносим_/pnT5/
            Case 1
                ' Full move without a batch: staying at the same place is refused, otherwise
                ' GUR_T5 moves the part.
                If ht_PUB_tmp.Item("det_cnt_1_ost") = 0 AndAlso ht_PUB_tmp.Item("det_in_2") = 0 Then
                    If ht_PUB_tmp.Item("tr2_in_0") = ht_PUB_tmp.Item("tr2_in_1") Then
                        MsgBox("Место назначения не изменилось. Операция бесполезна.")
                        b_GUR = False
                    Else
                        Call GUR_T5()
                        If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                            b_GUR = True
                        Else
                            MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                            b_GUR = False
                        End If
                    End If

                    '////// /pnT5/
                ElseIf ht_PUB_tmp.Item("det_cnt_1_ost") = 0 Then
                    ' Everything is moved into a chosen batch.
                    Call GUR_T7()
                    If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                        b_GUR = True
                    Else
                        MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                        b_GUR = False
                    End If

                Else '// ht_PUB_tmp.Item("det_cnt_1_ost" > 0
                    '////// /pnT4/
                    If ht_PUB_tmp.Item("det_cnt_1_oper") = 0 Then
                        ' A partial move with zero amount asks for confirmation before GUR_T6
                        ' creates a zero-count batch.
                        Select Case MsgBox("Не указано количество для переноса. Создать пакет с нулевым количеством ?", vbYesNo)
                            Case MsgBoxResult.Yes
                                Call GUR_T6()
                                If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                                    b_GUR = True
                                Else
                                    MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                                    b_GUR = False
                                End If
                            Case MsgBoxResult.No
                                b_GUR = False
                        End Select

                        '////// /pnT5/
                        '////// /pnT6/
                    ElseIf ht_PUB_tmp.Item("det_in_2") = 0 Then
                        ' A partial move with no batch chosen runs GUR_T6, the same routine as the
                        ' confirmed zero-amount case.
                        Call GUR_T6()
                        If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                            b_GUR = True
                        Else
                            MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                            b_GUR = False
                        End If

                    Else '// ht_PUB_tmp.Item("det_in_2") > 0
                        ' A partial move into an existing batch uses GUR_T7, as the full move into
                        ' a batch does.
                        Call GUR_T7()
                        If ht_PUB_EX.Item("ERR_COMENT") = "" Then
                            b_GUR = True
                        Else
                            MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                            b_GUR = False
                        End If
                    End If
                End If
        End Select

        ' On any error or refusal the form stays open with its values for another try.
        If b_GUR = True Then Me.Close()


    End Sub

    Private Sub c_bt_ECancel_Click_1(sender As System.Object, e As System.EventArgs) Handles c_bt_ECancel.Click
        ' Closes without writing; this form does not clear the working values in ht_PUB_tmp.
        Me.Close()
    End Sub

End Class
