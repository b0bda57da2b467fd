' Handles the element pane of the main form. Context-menu handlers add, edit and delete nodes in
' two tree views. They pass keys and modes to dialog forms through the shared hashtable
' ht_PUB_tmp, and they reload the form when the dialog sets "TV_re". The element list c_LV_elem
' gets its columns once in c_LV_elem_SET. c_LV_elem_POPULATE then fills it one page at a time from
' the Element table, filtered by the selected lowest categories and optionally by the detail
' condition s_SQL_T2, and c_LVE_STR_1 builds each row. Selecting a row stores its key in
' i_ELEM_Sel. pr_ELEM_INIT then either rebuilds the whole list (key 0) or fills the side panels
' through Elem_POPULATE, which also writes recomputed count and cost back to the table. The outer
' loops read through db_Command_1/db_Reader_1 and the per-row queries use
' db_Command_2/db_Reader_2, so each pair must be free when the other is in use.
Partial Public Class frm1
    Inherits System.Windows.Forms.Form

    Private Sub KM_TR_new_Click(sender As Object, e As EventArgs) Handles KM_TR_new.Click ' Добавление узла дерева
        ' Add mode for the tree dialog: Reg = 1 and TV_in = 0 mark a node that does not exist yet.
        ht_PUB_tmp.Item("Reg") = 1
        ht_PUB_tmp.Item("TV_in") = 0
        ' The parent key comes from Tr_in. When Tr_in is an empty string the parent is 0, so the
        ' new node is placed at the root.
        If ht_PUB_tmp.Item("Tr_in") = ("") Then ht_PUB_tmp.Item("TV_in_par") = 0 Else ht_PUB_tmp.Item("TV_in_par") = ht_PUB_tmp.Item("Tr_in")


        ' The tree is chosen by which control has focus, and TV_tab tells the dialog whether it
        ' works on tree 1 or 2. If neither tree has focus, no dialog opens.
        If c_tv_1.Focused Then
            ht_PUB_tmp.Item("TV_tab") = 1
            frm_TV_Edit.ShowDialog()
        ElseIf c_tv_2.Focused Then
            ht_PUB_tmp.Item("TV_tab") = 2
            frm_TV_Edit.ShowDialog()
        End If

        ' The dialog sets TV_re to True only when it changed data, so the whole form is reloaded
        ' only then.
        If ht_PUB_tmp.Item("TV_re") Then re_LOAD_form()

        ' Clearing the table and resetting TV_re keeps stale keys or a stale reload flag from
        ' reaching the next handler.
        ht_PUB_tmp.Clear()
        ht_PUB_tmp.Item("TV_re") = False

    End Sub

    Private Sub KM_TR_edit_Click(sender As Object, e As EventArgs) Handles KM_TR_edit.Click 'изменение узла дерева

        ' The table is cleared before setting edit mode (Reg = 0), so no keys left from an earlier
        ' call reach the dialog.
        ht_PUB_tmp.Clear()
        ht_PUB_tmp.Item("TV_re") = False
        ht_PUB_tmp.Item("Reg") = 0

        If c_tv_1.Focused Then
            ' The selected-node string carries one leading character before the numeric key.
            ' Mid(..., 2) drops that character, leaving the key the dialog edits.
            ht_PUB_tmp.Item("TV_in") = Mid(s_Node1_sel, 2)
            ht_PUB_tmp.Item("TV_tab") = 1
            frm_TV_Edit.ShowDialog()
        ElseIf c_tv_2.Focused Then
            ht_PUB_tmp.Item("TV_in") = Mid(s_Node2_sel, 2)
            ht_PUB_tmp.Item("TV_tab") = 2
            frm_TV_Edit.ShowDialog()
        End If

        If ht_PUB_tmp.Item("TV_re") Then re_LOAD_form()

        ht_PUB_tmp.Clear()
        ht_PUB_tmp.Item("TV_re") = False

    End Sub

    Private Sub KM_TR_del_Click(sender As Object, e As EventArgs) Handles KM_TR_del.Click 'удаление узла дерева

        ' The tree to delete from is picked by the TS_tabl value ("Tree" or "Tree2"), not by focus
        ' as in add and edit.
        If ht_PUB_tmp.Item("TS_tabl") = ("Tree") Then

            ' The first tree asks for two confirmations. Answering No to either returns before the
            ' form is disabled.
            If MsgBox("Будут удалены ВСЕ подчиненные категории, элементы и детали !!!  УДАЛИТЬ ??? ", MsgBoxStyle.YesNo) = vbNo Then Return
            If MsgBox(" Удалить категорию " & s_Node1_sTEXT & " ??? ", MsgBoxStyle.YesNo) = vbNo Then Return
            ' The form stays disabled while deleting and reloading, and is enabled again only at
            ' the end of the method.
            Me.Enabled = False
            ht_PUB_EX.Item("TR1_IN") = Mid(s_Node1_sel, 2)
            ' DBpr__TR1_DEL returns True on success. On failure its message is read from
            ' ht_PUB_EX("ERR_COMENT").
            b_Edit_New = DBpr__TR1_DEL(0)
            If b_Edit_New Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If

        End If

        If ht_PUB_tmp.Item("TS_tabl") = ("Tree2") Then

            ' The second tree asks for a single confirmation and does not disable the form.
            If MsgBox("Будут удалены ВСЕ подчиненные категории и детали(пакеты) !!!  Удалить МЕСТО !? ", MsgBoxStyle.YesNo) = vbNo Then Return

            ht_PUB_EX.Item("TR2_IN") = Mid(s_Node2_sel, 2)
            b_Edit_New = DBpr__TR2_DEL(0)
            If b_Edit_New Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If

        End If

        ' Every path that reaches this point reloads the form, including when TS_tabl matched
        ' neither value.
        re_LOAD_form()

        Me.Enabled = True

    End Sub

    Private Sub c_LV_elem_SET() 'создание элементов основного листвью

        ' Rebuilds the columns of four list views. It must run before the populate methods,
        ' because later code addresses the c_LV_el_sved rows by fixed index.
        Dim a As ListView = c_LV_elem
        a.Clear()
        a.FullRowSelect = True
        a.GridLines = True
        a.HideSelection = False
        a.BackColor = Color.Snow

        a.MultiSelect = False
        a.View = View.Details
        ' Column 0 has width 0 and holds the hidden element key el_in. The selection handlers read
        ' it back from SubItems(0).
        a.Columns.Add("in", 0)
        a.Columns.Add("ЭЛЕМЕНТ", 150)
        a.Columns.Add("Кол-во", 60)
        ' Right-aligns the count column that was just added.
        a.Columns(a.Columns.Count - 1).TextAlign = HorizontalAlignment.Right
        a.Columns.Add("Описание", 340)
        a.Columns.Add("Категория", 200)
        a = Nothing

        Dim b As ListView = c_LV_el_sved
        b.Clear()
        b.FullRowSelect = False
        b.GridLines = True
        b.HideSelection = False
        b.BackColor = Color.Snow
        b.MultiSelect = False
        b.View = View.Details
        b.Columns.Add("i", 5)
        b.Columns.Add("Парам", 120)
        b.Columns.Add("Описание", 250)
        b.HeaderStyle = ColumnHeaderStyle.None

        ' Fixed summary rows in this order: 0 name, 1 category, 2 details, 3 note, 4 M1, 5 M2.
        ' pr_ELEM_INIT and Elem_POPULATE write SubItems(2) by these indexes, so the order must not
        ' change.
        LVE_sub = b.Items.Add("E")
        LVE_sub.SubItems.Add("Элемент")
        LVE_sub.SubItems.Add(" ")
        ' Turning off item style lets the pink back colour set on the two subitems show.
        LVE_sub.UseItemStyleForSubItems = False
        LVE_sub.SubItems(1).BackColor = Color.Pink
        LVE_sub.SubItems(2).BackColor = Color.Pink
        LVE_sub = b.Items.Add("K")
        LVE_sub.SubItems.Add("Категория")
        LVE_sub.SubItems.Add("")
        LVE_sub = b.Items.Add("D")
        LVE_sub.SubItems.Add("Детали")
        LVE_sub.SubItems.Add("")
        LVE_sub = b.Items.Add("Z")
        LVE_sub.SubItems.Add("Заметка")
        LVE_sub.SubItems.Add("")

        LVE_sub = b.Items.Add("m1")
        LVE_sub.SubItems.Add("M1:")
        LVE_sub.SubItems.Add(" ")
        ' The M1 and M2 rows also turn off item style, so their subitems can be styled apart from
        ' the row.
        LVE_sub.UseItemStyleForSubItems = False
        LVE_sub = b.Items.Add("m2")
        LVE_sub.SubItems.Add("M2:")
        LVE_sub.SubItems.Add(" ")
        LVE_sub.UseItemStyleForSubItems = False

        b = Nothing


        Dim c As ListView = c_LV_el_files
        c.Clear()
        c.FullRowSelect = True
        c.GridLines = True
        c.HideSelection = False
        c.BackColor = Color.Snow
        c.MultiSelect = False
        c.View = View.Details
        ' Like the element list, the file list keeps its key in a zero-width first column.
        c.Columns.Add("in", 0)
        c.Columns.Add("T", 20)
        c.Columns.Add("Описание", 250)
        c.Columns.Add("Файл", 120)
        c = Nothing

        Dim d As ListView = c_LV_el_sv
        d.Clear()
        d.FullRowSelect = True
        d.GridLines = True
        d.HideSelection = False
        d.BackColor = Color.Snow
        d.MultiSelect = False
        d.View = View.Details
        d.Columns.Add("in", 0)
        d.Columns.Add("Парам-р", 90)
        d.Columns.Add("Знач", 120)
        d.Columns.Add("Ед.Изм", 70)
        d.Columns.Add("Описание", 180)
        d.Columns.Add("Группа", 100)
        d.Columns.Add("Т", 16)
        d = Nothing

    End Sub

    Private Sub c_LV_elem_POPULATE() 'формирование элементов основного листвью

        Dim s_sql_count As String
        Dim s_sql_result As String
        Dim s_N1_niz As String = ""
        Dim n_det_sum As Long
        Dim i As Integer
        Dim b_NOT_end As Boolean

        ' Joins the category keys into an SQL IN list. For example, keys 3 and 7 give "3, 7, ",
        ' which the next step trims to "(3, 7 )".
        For i = 0 To i_N1_niz_count - 1
            s_N1_niz = s_N1_niz & col_Node1_niz(i) & ", "
        Next i
        ' список категорий - только последняя категория
        If Len(s_N1_niz) > 0 Then s_N1_niz = "(" + Mid(s_N1_niz, 1, Len(s_N1_niz) - 2) + " )"

        ' With no lowest categories selected the method returns without querying.
        If s_N1_niz = ("") Then Exit Sub

        ' When c_CBox4 is checked the detail condition s_SQL_T2 is ignored. Otherwise, if s_SQL_T2
        ' is longer than one character, only elements with at least one matching Detal row are
        ' kept. s_FILTER_EL_sql is appended right after the IN list, so it has to begin with its
        ' own AND.
        If c_CBox4.Checked Then
            If b_FILTER_EL_on Then
                s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz & s_FILTER_EL_sql
            Else
                s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz
            End If
        Else
            If Len(s_SQL_T2) > 1 Then
                If b_FILTER_EL_on Then
                    s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz & s_FILTER_EL_sql & " AND el_in IN (SELECT det_el_in FROM Detal WHERE " & s_SQL_T2 & " ) "
                Else
                    s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz & " AND el_in IN (SELECT det_el_in FROM Detal WHERE " & s_SQL_T2 & " ) "
                End If
            Else
                If b_FILTER_EL_on Then
                    s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz & s_FILTER_EL_sql
                Else
                    s_sql_result = "FROM Element WHERE el_kat IN " & s_N1_niz
                End If
            End If
        End If

        ' The total count drives the group-box title and the number of pages.
        s_sql_count = "SELECT " & "Count(*) " & s_sql_result
        db_Command_1.CommandText = s_sql_count
        i_ELEM_count = db_Command_1.ExecuteScalar()
        ' In VB, / is floating-point division. The result is converted to the type of
        ' i_EL_PAGE_count when assigned.
        i_EL_PAGE_count = i_ELEM_count / i_EL_PAGE_1count

        s_sql_result = "SELECT " & "* " & s_sql_result & " ORDER BY El_name"
        db_Command_1.CommandText = s_sql_result

        db_Reader_1 = db_Command_1.ExecuteReader()

        ' i is the 1-based position of the row in El_name order.
        i = 1

        b_NOT_end = True

        While db_Reader_1.Read() And b_NOT_end
            ' Only rows on the selected page are built: page 2 with a page size of 20 takes
            ' positions 21 to 40. The first row past the page clears b_NOT_end, which stops the
            ' loop.
            If (i_EL_PAGE_sel - 1) * i_EL_PAGE_1count < i And i <= i_EL_PAGE_sel * i_EL_PAGE_1count Then
                ' Details are counted first because Sum over zero rows returns DBNull. With no
                ' matching details, n_det_sum stays 0.
                db_Command_2.CommandText = "SELECT " & "Count(*) " & "FROM Detal " & "WHERE det_el_in = " & db_Reader_1("el_in") & IIf(s_SQL_T2 = "", "", " AND " & s_SQL_T2)
                n_det_sum = db_Command_2.ExecuteScalar()
                If n_det_sum > 0 Then
                    db_Command_2.CommandText = "SELECT " & "Sum(Det_count) " & "FROM Detal " & "WHERE det_el_in = " & db_Reader_1("el_in") & IIf(s_SQL_T2 = "", "", " AND " & s_SQL_T2)
                    n_det_sum = db_Command_2.ExecuteScalar()
                End If
                ' c_LVE_STR_1 queries through db_Command_2/db_Reader_2, so db_Reader_1 stays open
                ' for this loop.
                c_LVE_STR_1(db_Reader_1("el_in"), n_det_sum, True)
            ElseIf i > i_EL_PAGE_sel * i_EL_PAGE_1count Then
                i = i_ELEM_count
                b_NOT_end = False
            End If
            i = i + 1
        End While

        db_Reader_1.Close()

        c_gb_Elem.Text = " Элементы -   " & i_ELEM_count.ToString

        ' Once the total is known, PAGE_EL_Set updates the paging controls.
        PAGE_EL_Set()

    End Sub

    Private Sub c_LVE_STR_1(i_EL_in As Integer, is_Count_2 As Short, b_SET_upd As Boolean) 'добавление строк в основной лв элементов

        ' When b_SET_upd is True a new row is appended. Otherwise the row at i_ELEM_N_Sel - 1 is
        ' rewritten, i_ELEM_N_Sel being the 1-based position of the selected row.
        Dim item As New ListViewItem()
        Dim s_kol_eds As String
        Dim s_kat As String

        db_Command_2.CommandText = "SELECT * " & "FROM Element " & "WHERE el_in = " & i_EL_in
        db_Reader_2 = db_Command_2.ExecuteReader()

        If db_Reader_2.Read() Then

            If b_SET_upd Then
                item = c_LV_elem.Items.Add(db_Reader_2("el_in"))
                item.SubItems.Add(db_Reader_2("el_Name"))
                ' is_Count_2 is the quantity under the current detail filter. When it differs from
                ' the stored el_count the cell reads, for example, "5 из 8", meaning 5 of the
                ' stored 8.
                If db_Reader_2("el_count") = is_Count_2 Then
                    item.SubItems.Add(is_Count_2)
                Else
                    item.SubItems.Add(is_Count_2.ToString + " из " + db_Reader_2("el_count").ToString)
                End If

                ' A NULL note is shown as an empty cell.
                If IsDBNull(db_Reader_2("el_note")) Then
                    s_kol_eds = ""
                Else
                    s_kol_eds = db_Reader_2("el_note")
                End If

                item.SubItems.Add(s_kol_eds)

            Else

                c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(0).Text = db_Reader_2("el_in")
                c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(1).Text = db_Reader_2("el_Name")
                If db_Reader_2("el_count") = is_Count_2 Then
                    c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(2).Text = db_Reader_2("el_count")
                Else
                    c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(2).Text = is_Count_2.ToString + " из " + db_Reader_2("el_count").ToString
                End If

                If IsDBNull(db_Reader_2("el_note")) Then
                    c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(3).Text = ""
                Else
                    c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(3).Text = db_Reader_2("el_note")
                End If

            End If

            s_kat = ""

            ' A missing category shows a warning text. Otherwise the category key is used to look
            ' up Tr_name in Tree.
            If IsDBNull(db_Reader_2("el_kat")) Then
                s_kat = "!!! НЕ УКАЗАНА КАТЕГОРИЯ !!!"
            Else
                s_kat = db_Reader_2("el_kat")
                ' The Element reader must be closed before db_Command_2 can open another reader
                ' for the Tree lookup.
                db_Reader_2.Close()
                db_Command_2.CommandText = "SELECT * FROM Tree WHERE Tr_in = " & s_kat
                db_Reader_2 = db_Command_2.ExecuteReader()

                If db_Reader_2.Read Then
                    s_kat = Trim(db_Reader_2.Item("Tr_name"))
                Else
                    s_kat = "!!! Категория не найдена !!!"
                End If

            End If

            ' In add mode the category becomes the fifth cell. In update mode the same cell is
            ' written at index 4.
            If b_SET_upd Then
                item.SubItems.Add(s_kat)
            Else
                c_LV_elem.Items(i_ELEM_N_Sel - 1).SubItems(4).Text = s_kat
            End If

        End If

        ' This closes whichever reader is open at this point: the Element reader or the Tree
        ' lookup reader.
        db_Reader_2.Close()

    End Sub

    Private Sub pr_ELEM_INIT() 'инициализация элементов

        ' With no tree node selected, i_ELEM_Sel is forced to 0, which rebuilds the list below,
        ' and adding is disabled.
        If s_Node1_sel = ("") Then
            i_ELEM_Sel = 0
            c_Bt_El_add.Enabled = False
        Else
            c_Bt_El_add.Enabled = True
        End If

        c_LV_det.Items.Clear()
        c_LV_el_sved.Items(0).SubItems(2).Text = ""
        c_LV_el_sved.Items(1).SubItems(2).Text = ""
        ' The summary rows are reset by the indexes fixed in c_LV_elem_SET.
        c_LV_el_sved.Items(2).SubItems(2).Text = " 0"
        c_LV_el_sved.Items(3).SubItems(2).Text = " "

        ' The M1/M2 rows are cleared only when their ht_MR flags are on.
        If ht_MR.Item("EM1_set") Then c_LV_el_sved.Items(4).SubItems(2).Text = " "
        If ht_MR.Item("EM2_set") Then c_LV_el_sved.Items(5).SubItems(2).Text = " "

        c_rt_EL_text.Text = ""

        Elem_CLEAR_SHEM()
        c_LV_el_files.Items.Clear()
        c_tb_FileNote.Text = ""
        c_bt_el_File_del.Enabled = False

        ' Key 0 means no element is chosen: the list is rebuilt from the first row state and the
        ' file buttons are turned off.
        If i_ELEM_Sel = 0 Then
            c_LV_elem.Items.Clear()
            s_ELEM_Sel = ""
            i_ELEM_N_Sel = 0
            c_LV_elem_POPULATE()
            LV_SVE_pop()
            c_bt_el_File_add.Enabled = False
            c_bt_el_WWW_add.Enabled = False
            c_bt_el_File_del.Enabled = False
        Else
            ' Otherwise the focused row supplies the name and its 1-based position, which
            ' c_LVE_STR_1 uses in update mode.
            s_ELEM_Sel = c_LV_elem.FocusedItem.SubItems(1).Text
            i_ELEM_N_Sel = c_LV_elem.FocusedItem.Index + 1
            Elem_POPULATE()
        End If

        ' Every call ends by resetting the detail pane for no selected detail.
        i_DETAL_Sel = 0
        pr_DETAL_INIT()

    End Sub

    Private Sub Elem_POPULATE() 'заполнение полей элементом

        Dim d_sum_el As Decimal
        Dim i_det_count_el As Integer
        Dim n_det_sum_act As Integer
        Dim s_kat_el_0 As String
        Dim s_price As String


        ' Loads element i_ELEM_Sel, recomputes its totals from Detal and writes them back where
        ' they differ, then refreshes the summary rows, the focused list row, the scheme and the
        ' files.
        db_Command_1.CommandText = "SELECT * FROM Element WHERE el_in = " & i_ELEM_Sel.ToString
        db_Reader_1 = db_Command_1.ExecuteReader()

        If db_Reader_1.Read Then
            c_LV_el_sved.Items(0).SubItems(2).Text = db_Reader_1.Item("el_Name")
            c_LV_el_sved.Items(3).SubItems(2).Text = db_Reader_1.Item("el_note") & ""

            ' Counting first keeps Sum from returning DBNull. An element with no details keeps the
            ' total 0.
            db_Command_2.CommandText = "SELECT " & "Count(*) " & "FROM Detal " & "WHERE det_el_in = " & i_ELEM_Sel.ToString
            i_det_count_el = db_Command_2.ExecuteScalar()

            If i_det_count_el > 0 Then
                db_Command_2.CommandText = "SELECT " & "Sum(Det_count) " & "FROM Detal " & "WHERE det_el_in = " & i_ELEM_Sel.ToString
                i_det_count_el = db_Command_2.ExecuteScalar()
            End If

            ' The stored el_count is rewritten only when it differs from the unfiltered detail
            ' total.
            If i_det_count_el = db_Reader_1.Item("el_count") Then
            Else
                db_Command_2.CommandText = "UPDATE " & "Element " & "SET el_count = " & i_det_count_el.ToString & " WHERE el_in = " & i_ELEM_Sel.ToString
                db_Command_2.ExecuteNonQuery()
            End If

            db_Command_2.CommandText = "SELECT * " & "FROM Detal " & "WHERE det_el_in = " & i_ELEM_Sel.ToString
            db_Reader_2 = db_Command_2.ExecuteReader()

            ' Cost is the sum of det_count × det_Price over all details. For example, 2 at 1.50
            ' plus 3 at 4.00 gives 15.00.
            d_sum_el = 0
            While db_Reader_2.Read
                d_sum_el = d_sum_el + db_Reader_2.Item("det_count") * db_Reader_2.Item("det_Price")
            End While
            db_Reader_2.Close()

            ' The cost gets two decimals and no digit grouping, and any comma becomes a dot, so
            ' the text works as an SQL numeric literal whatever the locale separator.
            s_price = FormatNumber(d_sum_el.ToString, 2, True, , TriState.False)
            s_price = Replace(s_price, ",", ".")


            ' The stored cost is compared with the unrounded sum and rewritten only when they
            ' differ.
            If d_sum_el = db_Reader_1.Item("el_cost") Then
            Else
                db_Command_2.CommandText = "UPDATE " & "Element " & "SET el_cost = " & s_price & " WHERE el_in = " & i_ELEM_Sel.ToString
                db_Command_2.ExecuteNonQuery()
            End If

            c_LV_el_sved.Items(2).SubItems(2).Text = i_det_count_el.ToString + " дет. \  " + s_price

            db_Command_2.CommandText = "SELECT Tr_name " & "FROM Tree " & "WHERE tr_in = " & db_Reader_1.Item("el_kat").ToString
            s_kat_el_0 = db_Command_2.ExecuteScalar()
            c_LV_el_sved.Items(1).SubItems(2).Text = s_kat_el_0

            If ht_MR.Item("EM1_set") Then
                c_LV_el_sved.Items(4).SubItems(2).Text = fn_S_MR_read("EM1", i_ELEM_Sel)
            Else
                c_LV_el_sved.Items(4).SubItems(2).Text = "-"
            End If

            If ht_MR.Item("EM2_set") Then
                c_LV_el_sved.Items(5).SubItems(2).Text = fn_S_MR_read("EM2", i_ELEM_Sel)
            Else
                c_LV_el_sved.Items(5).SubItems(2).Text = "-"
            End If

            db_Command_2.CommandText = "SELECT el_text " & "FROM Element " & "WHERE el_in = " & i_ELEM_Sel.ToString
            ' A NULL el_text is shown as a single space.
            s_kat_el_0 = IIf(IsDBNull(db_Command_2.ExecuteScalar()), " ", db_Command_2.ExecuteScalar())
            c_rt_EL_text.Text = s_kat_el_0

            ' The focused list row is updated in place, so a focused item must exist when this
            ' runs.
            c_LV_elem.FocusedItem.SubItems(0).Text = i_ELEM_Sel
            c_LV_elem.FocusedItem.SubItems(1).Text = db_Reader_1.Item("el_Name")

            ' This sum respects the detail filter s_SQL_T2. When no details match it is DBNull,
            ' which is taken as 0.
            db_Command_2.CommandText = "SELECT " & "Sum(Det_count) " & "FROM Detal " & "WHERE det_el_in = " & i_ELEM_Sel.ToString & IIf(s_SQL_T2 = "", "", " AND " & s_SQL_T2)
            If IsDBNull(db_Command_2.ExecuteScalar()) Then
                n_det_sum_act = 0
            Else
                n_det_sum_act = db_Command_2.ExecuteScalar()
            End If

            ' Uses the same "N из M" format as c_LVE_STR_1: the filtered quantity against the full
            ' total.
            If i_det_count_el = n_det_sum_act Then
                c_LV_elem.FocusedItem.SubItems(2).Text = i_det_count_el.ToString
            Else
                c_LV_elem.FocusedItem.SubItems(2).Text = n_det_sum_act.ToString + " из " + i_det_count_el.ToString
            End If

            c_LV_elem.FocusedItem.SubItems(3).Text = db_Reader_1.Item("el_note") & ""

            Elem_POP_SHEM()
            c_LV_el_files_POPULATE()
            LV_SVE_pop()
        End If

        ' db_Reader_1 is closed last because its fields are read throughout the method.
        db_Reader_1.Close()

    End Sub

    Private Sub c_LV_elem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles c_LV_elem.SelectedIndexChanged 'выбор элемента в основном листвью

        ' FocusedItem can be Nothing during selection changes; in that case nothing is reloaded.
        If IsNothing(c_LV_elem.FocusedItem) Then Exit Sub
        i_ELEM_Sel = c_LV_elem.FocusedItem.SubItems(0).Text
        pr_ELEM_INIT()

    End Sub

    Private Sub c_LV_elem_KeyUp(sender As Object, e As KeyEventArgs) Handles c_LV_elem.KeyUp 'при нажатии enter элемент готов к редактированию

        ' Enter opens the edit dialog for the focused element, then refreshes the panels from the
        ' database.
        If e.KeyCode = Keys.Enter Then
            If IsNothing(c_LV_elem.FocusedItem) Then Exit Sub
            i_ELEM_Sel = c_LV_elem.FocusedItem.SubItems(0).Text
            ELEM_edit()
            pr_ELEM_INIT()
        End If

    End Sub

    Private Sub c_LV_elem_DoubleClick(sender As Object, e As EventArgs) Handles c_LV_elem.DoubleClick 'редактирование элемента

        ELEM_edit()

    End Sub

    Private Sub c_Bt_El_add_Click(sender As Object, e As EventArgs) Handles c_Bt_El_add.Click 'добавление элемента

        ELEM_new()

    End Sub

    Private Sub ELEM_new() 'вызов формы создания элемента

        ' Passes el_in = 0 (a new element) and the numeric key of the selected category to the
        ' element dialog.
        ht_PUB_tmp.Clear()
        ht_PUB_tmp.Add("el_in", 0)
        ht_PUB_tmp.Add("el_Kat", CInt(Mid(s_Node1_sel, 2)))
        frm_ELEM_edit.ShowDialog()

        ' After the dialog, an el_in above 0 means an element was saved. The dialog also returns
        ' its el_Count.
        If ht_PUB_tmp.Item("el_in") > 0 Then

            c_LVE_STR_1(ht_PUB_tmp.Item("el_in"), ht_PUB_tmp.Item("el_Count"), True)

            ' The new row is appended at the end, then selected, focused and scrolled into view,
            ' so FocusedItem gives its key.
            c_LV_elem.Items(c_LV_elem.Items.Count - 1).Selected = True
            c_LV_elem.Items(c_LV_elem.Items.Count - 1).Focused = True
            c_LV_elem.EnsureVisible(c_LV_elem.Items.Count - 1)
            If c_LV_elem.Items.Count = 0 Then
                i_ELEM_Sel = 0
            Else
                i_ELEM_Sel = c_LV_elem.FocusedItem.SubItems(0).Text
            End If

        End If

        ' pr_ELEM_INIT then refreshes the panels for the new element, or for key 0 when nothing
        ' was saved.
        ht_PUB_tmp.Clear()
        pr_ELEM_INIT()
        c_LV_elem.Focus()

    End Sub

End Class
