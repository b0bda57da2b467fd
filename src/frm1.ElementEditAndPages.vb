' Handles the element and detail part of the main form. It opens edit dialogs, deletes elements,
' filters the element list by name and lays out the eight-button page bar. It also fills the
' detail list of the selected element and its fixed info panel. Data moves through the shared
' hashtables ht_PUB_tmp (arguments to and from modal dialogs) and ht_PUB_EX (arguments and error
' text for the DBpr__ procedures). Most handlers reset the selected element or page and then
' rebuild through pr_TREE_NODE_INIT or pr_ELEM_INIT. pr_DETAL_INIT chooses the detail row, using a
' one-shot remembered id that c_LV_det_POPULATE resolves to a 1-based row position.
Imports System.Data.OleDb

Partial Public Class frm1
    Inherits System.Windows.Forms.Form

    Private Sub ELEM_edit()

        ' The dialog reads its input from ht_PUB_tmp, so old keys are cleared first.
        ht_PUB_tmp.Clear()

        ' Stores the 1-based position of the focused list row, for example the third row gives 3.
        Me.i_ELEM_N_Sel = Me.c_LV_elem.FocusedItem.Index + 1

        If i_ELEM_Sel > 0 Then
            ht_PUB_tmp.Add("el_in", i_ELEM_Sel)
            ' Mid(…, 2) drops the first character of the selected tree node key and keeps the
            ' numeric id after it.
            ht_PUB_tmp.Add("tr_in", CInt(Mid(s_Node1_sel, 2)))

            My.Forms.frm_ELEM_edit.ShowDialog()

            ' el_Kat_0, el_Kat and el_Count are not set in this method, so they are read back
            ' after the dialog returns. If the category is unchanged, only the edited row and the
            ' element view are refreshed; otherwise the whole tree is rebuilt.
            If ht_PUB_tmp("el_Kat_0") = ht_PUB_tmp("el_Kat") Then
                Me.c_LVE_STR_1(CInt(ht_PUB_tmp("el_in")), CShort(ht_PUB_tmp("el_Count")), False)
                Call Elem_POPULATE()
            Else
                Call pr_TREE_NODE_INIT()
            End If

            ht_PUB_tmp.Clear()
        End If

    End Sub
    '#########################################################################################################################################

    Private Sub c_Bt_El_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_Bt_El_Delete.Click

        If i_ELEM_Sel = 0 Then Exit Sub


        If MessageBox.Show("Точно удальть !??    Будут удалены все связанные файлы и детали !!! ", "ВНИМАНИЕ !", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
            Exit Sub
        Else


            ' The delete procedure takes its element id from ht_PUB_EX and reports failure text in
            ' ERR_COMENT.
            ht_PUB_EX("EL_IN") = Me.i_ELEM_Sel

            ' The form stays disabled during the delete, so no other handler runs against the
            ' element being removed.
            Me.Enabled = False
            If DBpr__ELEMENT_DELETE(0) = True Then
            Else
                MessageBox.Show(CStr(ht_PUB_EX("ERR_COMENT")), "ОШИБКА !", MessageBoxButtons.OK)

            End If


            ' The tree is rebuilt whether or not the delete succeeded, so the view matches the
            ' database either way.
            Call pr_TREE_NODE_INIT()
            Me.Enabled = True
        End If


    End Sub

    Private Sub c_BT_ft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_BT_ft.Click


        If b_FILTER_EL_on = True Then
            b_FILTER_EL_on = False
        Else
            b_FILTER_EL_on = True
        End If

        ' The filter changes the result set, so paging restarts at page 1 and the element
        ' selection is cleared before reloading.
        Me.i_EL_PAGE_sel = 1
        ' pr_FILTER_SET can switch the flag back off when the text is empty or too short.
        Call pr_FILTER_SET()
        Me.i_ELEM_Sel = 0
        Call pr_ELEM_INIT()


    End Sub

    Private Sub pr_FILTER_SET()
        Dim i_uslov As Short

        ' i_uslov is 0 for no filter, 1 for an active filter and 2 for text that is too short.
        ' Trimmed "" gives 0, "a" gives 2 and "ab" gives 1.
        If b_FILTER_EL_on = True Then
            Me.s_FILTER_EL_str = Trim(Me.c_tb_Elem1.Text)
            If Len(Me.s_FILTER_EL_str) = 0 Then
                Me.c_tb_Elem1.Text = ""
                i_uslov = 0

            ElseIf Len(Me.s_FILTER_EL_str) < 2 Then
                i_uslov = 2
            Else
                i_uslov = 1
            End If
        Else
            i_uslov = 0
        End If


        Select Case i_uslov

            Case 0
                Me.c_BT_ft.Text = "Включить"
                Me.c_tb_Elem1.BackColor = Color.Snow
                Me.c_tb_Elem1.ReadOnly = False
                ' An empty fragment means nothing is appended to the element query.
                Me.s_FILTER_EL_sql = ""
                Me.b_FILTER_EL_on = False

            Case 1
                Me.c_BT_ft.Text = "Отключить"
                Me.c_tb_Elem1.BackColor = Color.LightCyan
                ' The text box is locked while the filter is on, so the text shown always matches
                ' s_FILTER_EL_sql.
                Me.c_tb_Elem1.ReadOnly = True
                Me.b_FILTER_EL_on = True
                ' The fragment begins with " AND", so it must follow an existing WHERE condition.
                ' Single quotes are doubled so a name such as O'Neil stays inside the SQL string
                ' literal.
                Me.s_FILTER_EL_sql = " AND el_Name LIKE '%" & Replace(Me.s_FILTER_EL_str, "'", "''") & "%'"

            Case Else
                Me.c_BT_ft.Text = "Включить"
                ' Salmon marks text that was rejected for being shorter than two characters; the
                ' filter stays off.
                Me.c_tb_Elem1.BackColor = Color.Salmon
                Me.c_tb_Elem1.ReadOnly = False
                Me.b_FILTER_EL_on = False
                Me.s_FILTER_EL_sql = ""

        End Select


    End Sub

    Private Sub PAGE_EL_Set()
        Dim i%, i1_0%
        Dim c%


        For i = 0 To 8
            Me.col_EL_PAGE_BUT("P" & i.ToString).Visible = False
            Me.col_EL_PAGE_BUT("P" & i.ToString).BackColor = Color.Olive
        Next

        Me.col_EL_PAGE_BUT("P10").Visible = False

        ' CInt rounds to nearest (half to even), so the next check adds a page when the rounding
        ' went down. With 25 elements and 10 per page, 2.5 becomes 2 and then 3; with 35, 3.5
        ' becomes 4 and no page is added.
        Me.i_EL_PAGE_count = CInt(i_ELEM_count / i_EL_PAGE_1count)

        If i_ELEM_count > (Me.i_EL_PAGE_count * i_EL_PAGE_1count) Then
            Me.i_EL_PAGE_count = Me.i_EL_PAGE_count + 1
        End If


        ' Находим начальное показание начальной кнопки
        i1_0 = 1
        c = i1_0 + 7
        ' Finds the first page of the 8-page block that contains the selected page. Page 11 gives
        ' i1_0 = 9, so the buttons show 9 to 16.
        While c < Me.i_EL_PAGE_sel
            i1_0 = i1_0 + 8
            c = i1_0 + 7
        End While


        ' Рисуем кнопки
        For i = 1 To 8
            Me.col_EL_PAGE_BUT("P" & i.ToString).Text = CStr(i1_0 + (i - 1))
            c = (i1_0 + (i - 1)) * Me.i_EL_PAGE_1count
            ' A button is shown only if its page starts before the end of the list, that is
            ' (page-1)*perpage < count. With 25 elements and 10 per page, page 3 (30 < 35) is
            ' shown and page 4 (40 < 35) is not.
            If c < (Me.i_ELEM_count + Me.i_EL_PAGE_1count) Then
                Me.col_EL_PAGE_BUT("P" & i.ToString).Visible = True
            End If
        Next

        If i1_0 = 1 Then
            Me.col_EL_PAGE_BUT("P0").Visible = False
        Else
            Me.col_EL_PAGE_BUT("P0").Visible = True
        End If

        ' P10 is shown only when pages exist beyond this block.
        Me.col_EL_PAGE_BUT("P10").Visible = (i1_0 + 7 < Me.i_EL_PAGE_count)

        ' Активируем текущую
        Me.col_EL_PAGE_BUT("P" & CStr(Me.i_EL_PAGE_sel - (i1_0 - 1))).BackColor = Color.Yellow

    End Sub
    '################################################################
    Private Sub c_bt_P_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_P_Back.Click
        ' Moves to the last page of the previous block, for example P1 = 9 gives page 8.
        Me.i_EL_PAGE_sel = CInt(Me.col_EL_PAGE_BUT("P1").Text) - 1
        Me.i_ELEM_Sel = 0
        Call pr_ELEM_INIT()
    End Sub
    '################################################################
    Private Sub c_bt_P_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_P_next.Click
        ' Moves to the first page of the next block, for example P8 = 16 gives page 17.
        Me.i_EL_PAGE_sel = CInt(Me.col_EL_PAGE_BUT("P8").Text) + 1
        Me.i_ELEM_Sel = 0
        Call pr_ELEM_INIT()
    End Sub
    '################################################################

    Private Sub BT_PAGE_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Has no Handles clause. The clicked button's caption is the page number, converted
        ' late-bound from sender.Text.
        Me.i_EL_PAGE_sel = sender.Text
        Me.i_ELEM_Sel = 0
        Call pr_ELEM_INIT()
    End Sub
    '########################################################################################################
    Private Sub c_CBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBox1.CheckedChanged

        ' Changes made while the form is first loading are ignored, so setting the initial
        ' checkbox state triggers no reload.
        If Me.first_Load = True Then
            Exit Sub
        End If

        Me.i_ELEM_Sel = 0
        Me.i_EL_PAGE_sel = 1

        ' This option rebuilds the whole tree; c_CBox4 only reloads the element view.
        Call pr_TREE_NODE_INIT()

    End Sub

    Private Sub c_CBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBox3.CheckedChanged

        If Me.first_Load = True Then
            Exit Sub
        End If

        Me.i_ELEM_Sel = 0
        Me.i_EL_PAGE_sel = 1

        Call pr_TREE_NODE_INIT()

    End Sub

    Private Sub c_CBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBox4.CheckedChanged

        If Me.first_Load = True Then
            Exit Sub
        End If

        Me.i_ELEM_Sel = 0
        Me.i_EL_PAGE_sel = 1

        Call pr_ELEM_INIT()

    End Sub


    Private Sub c_rt_EL_text_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_rt_EL_text.DoubleClick

        Me.db_Command_2.CommandText = "SELECT el_text FROM Element WHERE el_in = " & Me.i_ELEM_Sel.ToString
        Me.db_Reader_2 = db_Command_2.ExecuteReader()

        If db_Reader_2.Read() Then
            ht_PUB_tmp("txt_note_edit") = db_Reader_2("el_text")

            ht_PUB_tmp("set_edit") = False
            ' The reader is closed before the modal dialog opens, so no reader stays open while
            ' the dialog runs.
            Me.db_Reader_2.Close()

            ' Lx/Ly position the note dialog: form origin plus group box offset plus text box
            ' offset, then 130 left and 50 down. For example, form (100,100), group (10,20) and
            ' box (5,5) give (-15,175).
            ht_PUB_tmp("Lx") = Me.Location.X
            ht_PUB_tmp("Ly") = Me.Location.Y

            ht_PUB_tmp("Lx") = ht_PUB_tmp("Lx") + Me.GroupBox1.Location.X
            ht_PUB_tmp("Ly") = ht_PUB_tmp("Ly") + Me.GroupBox1.Location.Y

            ht_PUB_tmp("Lx") = ht_PUB_tmp("Lx") + Me.c_rt_EL_text.Location.X
            ht_PUB_tmp("Ly") = ht_PUB_tmp("Ly") + Me.c_rt_EL_text.Location.Y

            ht_PUB_tmp("Lx") = ht_PUB_tmp("Lx") - 130
            ht_PUB_tmp("Ly") = ht_PUB_tmp("Ly") + 50

            My.Forms.frm_NOTE_edit.ShowDialog()


        Else
            Me.db_Reader_2.Close()
            MsgBox("Не найдена запись N" & Me.i_ELEM_Sel.ToString)
        End If

        ' set_edit starts as False and is read back after the dialog. When the record was not
        ' found, the key is not set in this call, and an absent key converts to False.
        If CBool(ht_PUB_tmp("set_edit")) = True Then

            ' Clears ht_PUB_EX first, so leftover keys from an earlier call never reach
            ' DBpr__ELEMENT_EDIT.
            ht_PUB_EX.Clear()
            ht_PUB_EX("EL_IN") = Me.i_ELEM_Sel
            ht_PUB_EX("EL_TEXT") = ht_PUB_tmp("txt_note_edit")

            Me.b_Edit_New = DBpr__ELEMENT_EDIT(0)      ' Процедура находится в DB_exe

            If Me.b_Edit_New = True Then
                ' The text box is updated only after the database write succeeds.
                Me.c_rt_EL_text.Text = ht_PUB_tmp("txt_note_edit")
            Else
                MessageBox.Show(CStr(ht_PUB_EX("ERR_COMENT")), "ОШИБКА !", MessageBoxButtons.OK)

            End If
        End If

        ' Lx and Ly are left in ht_PUB_tmp; only the note keys are removed.
        ht_PUB_tmp.Remove("txt_note_edit")
        ht_PUB_tmp.Remove("set_edit")


    End Sub
    '##############################################################################################################################################
    '##############################################################################################################################################
    Private Sub c_LV_det_SET()


        With Me.c_LV_det

            .Clear()

            .FullRowSelect = True
            .GridLines = True
            .BackColor = Color.Snow

            .MultiSelect = False

            .View = View.Details

            ' The zero-width "in" column holds det_in. Handlers read it through SubItems(0).
            .Columns.Add("in", 0)
            .Columns.Add("ДЕТАЛЬ", 150)
            .Columns.Add("Кол-во", 60)
            .Columns.Add("Корпус", 90)
            .Columns.Add("Место", 100)
            .Columns.Add("Цена", 70)
            .Columns.Add("Прим", 100)

            ' The U1/U2 columns depend on the same ht_MR flags that c_LV_det_POPULATE checks, so
            ' the columns and the subitems stay aligned.
            If CBool(ht_MR("DM1_set")) = True Then
                .Columns.Add("U1", 150)
            End If

            If CBool(ht_MR("DM2_set")) = True Then
                .Columns.Add("U2", 150)
            End If


        End With


        With Me.c_LV_det_sved

            .Clear()

            .FullRowSelect = False
            .GridLines = True
            .HideSelection = False
            .BackColor = Color.Snow

            .MultiSelect = False

            .View = View.Details

            .Columns.Add("i", 0)
            .Columns.Add("Парам", 100)
            .Columns.Add("Описание", 250)

            .HeaderStyle = ColumnHeaderStyle.None


            ' The panel always has eight rows, indexes 0 to 7, keyed by their item text.
            ' UseItemStyleForSubItems = False lets the pink on this row apply to the subitems.
            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("D")    ' Деталь 0
            Me.LVE_sub.SubItems.Add("Деталь")
            Me.LVE_sub.SubItems.Add(" ")
            Me.LVE_sub.UseItemStyleForSubItems = False
            Me.LVE_sub.SubItems(1).BackColor = Color.Pink
            Me.LVE_sub.SubItems(2).BackColor = Color.Pink

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("Z")    ' Заметка  1
            Me.LVE_sub.SubItems.Add("Заметка")
            Me.LVE_sub.SubItems.Add(" ")

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("M")    ' Место  2
            Me.LVE_sub.SubItems.Add("Место")
            Me.LVE_sub.SubItems.Add(" ")

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("К")    ' Кол-во  3
            Me.LVE_sub.SubItems.Add("Кол-во")
            Me.LVE_sub.SubItems.Add(" ")

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("С")    ' Цена  4
            Me.LVE_sub.SubItems.Add("Цена")
            Me.LVE_sub.SubItems.Add(" ")

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("S")    ' Стоимость  5
            Me.LVE_sub.SubItems.Add("Стоимость")
            Me.LVE_sub.SubItems.Add(" ")

            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("U1")    '  6
            Me.LVE_sub.SubItems.Add("У1:")
            Me.LVE_sub.SubItems.Add("--")
            Me.LVE_sub.UseItemStyleForSubItems = False


            Me.LVE_sub = Me.c_LV_det_sved.Items.Add("U2")    ' 7
            Me.LVE_sub.SubItems.Add("У2:")
            Me.LVE_sub.SubItems.Add("--")
            Me.LVE_sub.UseItemStyleForSubItems = False

        End With


    End Sub

    Private Sub c_LV_det_POPULATE()
        Dim lvo_det_R As ListViewItem = New ListViewItem
        Dim s_name As String


        Me.c_LV_det.Items.Clear()
        ' i_DETAL_nLVset is 0 when the remembered detail is not found in the list.
        Me.i_DETAL_nLVset = 0

        If Me.i_ELEM_Sel = 0 Then Exit Sub

        ' s_SQL_T2 is appended after AND when there is a place condition at all.
        Me.db_Command_1.CommandText = "SELECT * FROM Detal, Tree2 WHERE det_tr2_in = tr_in AND det_el_in = " & CStr(Me.i_ELEM_Sel) & IIf(Me.s_SQL_T2 = "", "", " AND " & Me.s_SQL_T2)
        Me.db_Reader_1 = db_Command_1.ExecuteReader()

        Do While Me.db_Reader_1.Read()

            lvo_det_R = Me.c_LV_det.Items.Add(db_Reader_1("det_in"))      ' id1
            ' The display name is the selected element's name followed by det_name2.
            lvo_det_R.SubItems.Add(Me.s_ELEM_Sel & db_Reader_1("det_name2"))       ' Название 1
            lvo_det_R.SubItems.Add(db_Reader_1("det_count"))   ' Кол-во 2

            If IsDBNull(db_Reader_1("det_krp")) = True Then     ' Корпус 3
                lvo_det_R.SubItems.Add("")
            Else
                lvo_det_R.SubItems.Add(db_Reader_1("det_krp"))
            End If

            lvo_det_R.SubItems.Add(db_Reader_1("tr_name"))      ' Место в схеме 4

            ' Shows the price with two decimals and a leading zero, for example 0.5 becomes
            ' "0.50".
            lvo_det_R.SubItems.Add(FormatNumber(db_Reader_1("det_price").ToString, 2, TriState.True))   ' Цена

            If IsDBNull(db_Reader_1("det_note")) = True Then    ' Замечания 6
                s_name = ""
            Else
                s_name = db_Reader_1("det_note")
            End If
            lvo_det_R.SubItems.Add(s_name)

            If CBool(ht_MR("DM1_set")) = True Then
                lvo_det_R.SubItems.Add(fn_S_MR_read("DM1", CInt(db_Reader_1("det_in"))))
            End If

            If CBool(ht_MR("DM2_set")) = True Then
                lvo_det_R.SubItems.Add(fn_S_MR_read("DM2", CInt(db_Reader_1("det_in"))))
            End If

            If Me.i_DETAL_inSL_set > 0 Then
                If db_Reader_1("det_in") = Me.i_DETAL_inSL_set Then
                    ' Records the 1-based position of the remembered detail, which equals the
                    ' count just after its row is added. The third row gives 3.
                    Me.i_DETAL_nLVset = Me.c_LV_det.Items.Count()
                End If

            End If

        Loop

        Me.db_Reader_1.Close()

    End Sub

    Private Sub c_LV_det_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_det.KeyUp

        If e.KeyCode = Keys.Enter Then
            If IsNothing(Me.c_LV_det.FocusedItem) Then Exit Sub

            ' Reads det_in from the hidden first column.
            Me.i_DETAL_Sel = CInt(Me.c_LV_det.FocusedItem.SubItems(0).Text)

            Call pr_DET_edit()

            ' Reloads the element view after editing, so changed detail data is shown.
            Call pr_ELEM_INIT()

        End If

    End Sub


    Private Sub c_LV_det_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_det.SelectedIndexChanged

        If IsNothing(Me.c_LV_det.FocusedItem) Then Exit Sub

        Me.i_DETAL_Sel = CInt(Me.c_LV_det.FocusedItem.SubItems(0).Text)
        Call pr_DETAL_INIT()

    End Sub

    Private Sub pr_DETAL_INIT()

        Call DET_CLEAR_FOTO()

        If i_ELEM_Sel = 0 Then
            Me.i_DETAL_Sel = 0
            Me.c_LV_det.Items.Clear()
            Call DETAL_DATA_CLEAR()
            Me.c_Bt_Det_Add.Enabled = False

        Else

            Me.c_Bt_Det_Add.Enabled = True


            ' The list is refilled only when no detail is selected yet; with a selected detail,
            ' only its data panel is refreshed.
            If i_DETAL_Sel = 0 Then

                Call c_LV_det_POPULATE()
                If Me.c_LV_det.Items.Count > 0 Then

                    If Me.i_DETAL_nLVset > 0 Then
                        ' Converts the 1-based position from c_LV_det_POPULATE to a list index, so
                        ' position 3 selects item 2.
                        Me.i_DETAL_nLVset = Me.i_DETAL_nLVset - 1
                        Me.c_LV_det.Items.Item(Me.i_DETAL_nLVset).Selected = True
                        Me.i_DETAL_Sel = CInt(Me.c_LV_det.Items.Item(Me.i_DETAL_nLVset).SubItems(0).Text)
                    Else
                        ' With no remembered detail, the first row is selected by default.
                        Me.c_LV_det.Items.Item(0).Selected = True
                        Me.i_DETAL_Sel = CInt(Me.c_LV_det.Items.Item(0).SubItems(0).Text)
                    End If
                End If


            End If


            If i_DETAL_Sel = 0 Then
                Call DETAL_DATA_CLEAR()

            Else
                ' Populate
                Call DETAL_POPULATE()

            End If

        End If

        ' The remembered detail applies to one initialization only, so later refreshes fall back
        ' to the first row.
        Me.i_DETAL_inSL_set = 0
        Me.i_DETAL_nLVset = 0

    End Sub


End Class
