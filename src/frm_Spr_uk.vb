''' <summary>
''' Shows one marker directory (code EM1, EM2, DM1 or DM2) in a list view and lets the user either
''' edit the directory or tick its entries for one element or detail. The inputs come from the
''' shared ht_PUB_tmp table: MR_kod picks the directory and its two tables, MR_reg picks the mode,
''' and ed_in names the element or detail being marked. Load reads the directory's Setting rows into
''' ht_PUB_tmp and its entries into ht_UKsp, then rebuilds c_LV_UK from ht_UKsp, whose row numbers
''' match the list item indexes. With MR_reg = 1 the user ticks entries and OK sends the ticked set
''' to DB_exe.DBpr__MR_SPR_SELECT; with MR_reg = 0 the user adds, edits, removes and reorders
''' entries, and OK saves the name, set and type into Setting. The DB_exe delete, move and select
''' calls get their arguments through ht_PUB_EX, which is cleared and refilled just before each
''' call, and their failures are shown from its ERR_COMENT key. b_EX_SET records whether anything
''' changed, so OK without changes just closes.
''' </summary>
Public Class frm_Spr_uk

    '===================================================================================
    ' ПЕРЕМЕНЫЕ
    '===================================================================================
    Dim db_UK_Com As New OleDb.OleDbCommand
    ''' <summary>
    ''' Reader shared by every query in the form; each method closes it at the end of its loop
    ''' before another query reuses db_UK_Com.
    ''' </summary>
    Dim db_UK_Read As OleDb.OleDbDataReader
    '
    Dim LVD_sub As New ListViewItem
    ''' <summary>
    ''' Row counter shared by pr_Read_HT, LV_UK__pop, pr_Read_HTotm, the unmark loops and OK; each
    ''' loop resets it first, so its value between calls carries no meaning.
    ''' </summary>
    Dim i_URow As Integer
    ''' <summary>
    ''' True only while Load runs, so the checkbox handlers ignore the CheckedChanged events that
    ''' Zagol_POP raises when it sets the saved values.
    ''' </summary>
    Dim b_First_L As Boolean
    '
    Dim i_SEL_in As Integer
    ''' <summary>
    ''' i_SEL_str is the selected row index, which is the same in c_LV_UK and in ht_UKsp; i_SEL_in
    ''' is the m_in value of that row, which survives a reload and is used to find the row again.
    ''' </summary>
    Dim i_SEL_str As Integer
    '
    Public ht_UKsp As New Hashtable
    ''' <summary>
    ''' Result of the DB_exe call in the remove handler; the move and OK handlers declare their own
    ''' local b_ri.
    ''' </summary>
    Dim b_ri As Boolean
    Dim b_EX_SET As Boolean         ' Признак того, что нужно обновлять таблицы


    '===================================================================================
    ' ЗАГРУЗКА ФОРМЫ
    '===================================================================================
    Private Sub frm_Spr_uk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oo_ri As Object
        '
        b_First_L = True

        ' Контроль наличия переменных в режиме вызова /редактирования
        '=============================================================
        If ht_PUB_tmp.ContainsKey("MR_kod") Then
        Else
            ' MR_kod is needed to choose the tables and the Setting rows of this directory.
            MessageBox.Show("Не указан 'MR_kod'")
            Me.Close()
        End If
        '
        If ht_PUB_tmp.ContainsKey("MR_reg") Then
        Else
            MessageBox.Show("Не указан 'MR_reg'")
            Me.Close()
        End If
        '
        If ht_PUB_tmp("MR_reg") > 1 Or ht_PUB_tmp("MR_reg") < 0 Then
            ' MR_reg must be 0 (editing the directory) or 1 (marking entries for ed_in); any other
            ' value is rejected.
            MessageBox.Show("'MR_reg' = " & ht_PUB_tmp("MR_reg") & " - некорректное значение ")
            Me.Close()
        End If
        '
        If ht_PUB_tmp.ContainsKey("ed_in") Then
        Else
            ' ed_in is required in both modes, although only the mode 1 paths, pr_Read_HTotm and
            ' OK, read it; this check closes without a message.
            Me.Close()
        End If

        ' Указание таблиц
        '=============================================================
        oo_ri = ht_PUB_tmp("MR_kod")
        '
        If oo_ri = "EM1" Then
            ' МАРКЕР ЭЛЕМЕНТОВ 1
            c_lb_UK_0.Text = "МАРКЕР ЭЛЕМЕНТОВ 1"
            ' EM1 and EM2 share the element tables, and DM1 and DM2 share the detail tables; the
            ' entries of each code are kept apart by the m_un column, which pr_Read_HT filters on
            ' MR_kod.
            ht_PUB_tmp("MR_tabl") = "Marker_E"
            ht_PUB_tmp("OTM_tabl") = "Element_MR"
            '
        ElseIf oo_ri = "EM2" Then
            ' МАРКЕР ЭЛЕМЕНТОВ 2
            c_lb_UK_0.Text = "МАРКЕР ЭЛЕМЕНТОВ 2"
            ht_PUB_tmp("MR_tabl") = "Marker_E"
            ht_PUB_tmp("OTM_tabl") = "Element_MR"
            '
        ElseIf oo_ri = "DM1" Then
            ' МАРКЕР ДЕТАЛЕЙ 1
            c_lb_UK_0.Text = "МАРКЕР ДЕТАЛЕЙ 1"
            ht_PUB_tmp("MR_tabl") = "Marker_D"
            ht_PUB_tmp("OTM_tabl") = "Detal_MR"
            '
        ElseIf oo_ri = "DM2" Then
            ' МАРКЕР ДЕТАЛЕЙ 2
            c_lb_UK_0.Text = "МАРКЕР ДЕТАЛЕЙ 2"
            ht_PUB_tmp("MR_tabl") = "Marker_D"
            ht_PUB_tmp("OTM_tabl") = "Detal_MR"
            '
        Else
            '
            Me.Close()

        End If

        ' Чтение настроек в Hashtable
        '=============================================================
        db_UK_Com.Connection = o_DB_Connect
        ' Setting rows are named by the code plus a suffix, such as EM1_name, EM1_set and
        ' EM1_type, so LIKE with the code plus % picks every row of this directory.
        db_UK_Com.CommandText = "SELECT * FROM Setting WHERE Var_ LIKE ?"
        db_UK_Com.Parameters.Clear()
        db_UK_Com.Parameters.AddWithValue("?", ht_PUB_tmp("MR_kod") & "%")
        '
        db_UK_Read = db_UK_Com.ExecuteReader
        Do While db_UK_Read.Read
            ' Mid from position 5 drops the three-letter code and its underscore, so EM1_name is
            ' stored as ht_PUB_tmp("name"), the key that Zagol_POP, the Escape and LostFocus
            ' handlers and fn_Write_SETT depend on.
            ht_PUB_tmp(Mid(db_UK_Read("Var_"), 5)) = db_UK_Read("Value_")
        Loop
        db_UK_Read.Close()

        ' ЗАГОЛОВОК окна , SET , TYPE
        '=============================================================
        Zagol_POP()

        ' Установка заголовков в LV_UK
        '=============================================================
        LV_UK__set()

        ' Инициализация индикаторов строк LV_UK
        '=============================================================
        i_SEL_in = 0
        ' With i_SEL_in = 0, LV_UK__pop leaves i_SEL_str at 0 unless some entry has m_in 0.
        i_SEL_str = 0

        ' Настройка регимов работы
        '=============================================================
        REGIM_set()

        ' Чтение справочника в Hashtable
        '=============================================================
        pr_Read_HT()

        ' Заполнение LV_UK
        '=============================================================
        LV_UK__pop()

        ' Проверка наличия записей в таблице отметок
        '=============================================================
        pr_Read_HTotm()

        ' The order of the steps above matters: ht_UKsp must be filled before LV_UK__pop builds
        ' rows from it, and the rows must exist before pr_Read_HTotm writes marks into their V
        ' column. The flag is cleared only now, so the checkbox events raised during loading are
        ' not counted as edits.
        b_First_L = False
        ' Marks loaded from the database are not changes, so OK closes without writing unless the
        ' user has acted since.
        b_EX_SET = False

    End Sub


    '===================================================================================
    '===================================================================================
    '===================================================================================
    '  ПРОЦЕДУРЫ И ФУНКЦИИ
    '===================================================================================
    '===================================================================================
    '===================================================================================


    '=======================================================================
    ' ЗАГОЛОВОК окна , SET , TYPE
    '=======================================================================
    Private Sub Zagol_POP()

        '
        c_tb_UK_Name.Text = ht_PUB_tmp("name")

        ' Setting values are compared with "1"; any other value, or a missing row, leaves the box
        ' unchecked.
        If ht_PUB_tmp("set") = "1" Then
            c_cb_UK_set.Checked = True
        Else
            c_cb_UK_set.Checked = False
        End If

        ' type = 1 lets pr_OTM_exe keep several marks at once; any other value makes marking
        ' single choice.
        If ht_PUB_tmp("type") = "1" Then
            c_cb_UK_type.Checked = True
        Else
            c_cb_UK_type.Checked = False
        End If


    End Sub

    '=======================================================================
    ' Настройка регимов работы 
    '=======================================================================
    Private Sub REGIM_set()

        ' In mode 1 the form only marks entries: the directory cannot be reordered, extended or
        ' reconfigured, and Clear is offered to drop all marks.
        If ht_PUB_tmp("MR_reg") = 1 Then
            ' Монопольное использование
            '==========================================
            c_b_UP.Visible = False
            c_b_DOWN.Visible = False
            c_b_ADD.Visible = False
            c_b_REMOVE.Visible = False
            '
            c_cb_UK_set.Enabled = False
            c_cb_UK_type.Enabled = False
            '
            c_Bt_Clear.Visible = True
            c_bt_Cancel.Visible = True
            '
        Else
            ' Совместное использование
            '==========================================
            c_b_UP.Visible = True
            c_b_DOWN.Visible = True
            c_b_ADD.Visible = True
            c_b_REMOVE.Visible = True
            '
            c_cb_UK_set.Enabled = True
            c_cb_UK_type.Enabled = True
            '
            c_Bt_Clear.Visible = False
            c_bt_Cancel.Visible = True
            '
        End If
        '
        ' Контролы в любом случае
        '==========================================
        c_tb_UK_Name.ReadOnly = True
        ' The name stays read-only and grey until a double-click in mode 0 opens it for editing.
        c_tb_UK_Name.BackColor = Color.WhiteSmoke
        '
    End Sub

    '=======================================================================
    ' Чтение справочника
    '=======================================================================
    Private Sub pr_Read_HT()
        '
        ht_UKsp.Clear()
        ' The table name comes from the MR_kod switch in Load and is joined into the SQL, while
        ' the code value is passed as a parameter; ORDER BY m_pr gives the display order that the
        ' up and down buttons change.
        db_UK_Com.CommandText = "SELECT * FROM " & ht_PUB_tmp("MR_tabl") & _
                                           " WHERE m_un = ? ORDER BY m_pr"
        db_UK_Com.Parameters.Clear()
        ' Joining with "" makes the parameter a string.
        db_UK_Com.Parameters.AddWithValue("?", "" & ht_PUB_tmp("MR_kod"))
        db_UK_Read = db_UK_Com.ExecuteReader
        ' -------------
        i_URow = 0
        Do While db_UK_Read.Read

            ' Each row r is flattened into the keys r_in, r_km, r_tx, r_pr and r_v, plus the
            ' reverse key Ri_<m_in> pointing back to r, so a mark read by m_in finds its row. For
            ' example, a second row with m_in 57 gives 1_in = 57 and Ri_57 = 1. Hashtable.Add
            ' throws on a duplicate key, so two rows with the same m_in stop the read here.
            ht_UKsp.Add(i_URow.ToString & "_in", db_UK_Read("m_in"))
            ht_UKsp.Add("Ri_" & db_UK_Read("m_in").ToString, i_URow)
            ht_UKsp.Add(i_URow.ToString & "_km", db_UK_Read("m_km"))
            ht_UKsp.Add(i_URow.ToString & "_tx", db_UK_Read("m_txt"))
            ht_UKsp.Add(i_URow.ToString & "_pr", db_UK_Read("m_pr"))
            ' Every entry starts unmarked; in mode 1 pr_Read_HTotm then sets the stored marks.
            ht_UKsp.Add(i_URow.ToString & "_v", False)
            '
            i_URow = i_URow + 1
            '
        Loop
        '
        ' -------------
        ht_UKsp.Add("Count_U", i_URow)
        ' Count_U is the row count that bounds every later loop over ht_UKsp; the table was
        ' cleared first, so it holds only this read.
        db_UK_Read.Close()

    End Sub


    '=======================================================================
    ' Установка заголовков в LV_UK
    '=======================================================================
    Private Sub LV_UK__set()

        With c_LV_UK

            .Clear()
            .FullRowSelect = True        ' полное выделение
            .GridLines = True            ' разделяющие линии
            .MultiSelect = False         ' выделять только по одному элементу
            .View = View.Details         ' вывод в режиме таблицы
            '
            '
            .Columns.Add("in", 0)
            ' The first column has width 0 and holds m_in, which the event handlers read back from
            ' SubItems(0); V shows the mark; the last column, also width 0, holds m_pr.
            .Columns.Add("V", 25)
            .Columns.Add("МЕТКА", 100)
            .Columns.Add("ОПИСАНИЕ", 260)
            .Columns.Add("P", 0)

        End With

    End Sub


    '=======================================================================
    ' Заполнение LV_UK
    '=======================================================================
    Private Sub LV_UK__pop()

        c_LV_UK.Items.Clear()
        '
        i_SEL_str = 0
        i_URow = 0
        '
        Do While i_URow < ht_UKsp("Count_U")

            ' The item text is m_in, which becomes SubItems(0); the empty subitem is the V column
            ' that pr_1_SetUK fills. Items are added in ht_UKsp row order, so an item index equals
            ' its ht_UKsp row.
            LVD_sub = c_LV_UK.Items.Add(ht_UKsp(i_URow.ToString & "_in"))
            LVD_sub.SubItems.Add("")
            LVD_sub.SubItems.Add(ht_UKsp(i_URow.ToString & "_km"))
            LVD_sub.SubItems.Add(ht_UKsp(i_URow.ToString & "_tx"))
            LVD_sub.SubItems.Add(ht_UKsp(i_URow.ToString & "_pr"))

            ' Finds the row of the remembered entry after a reload, so the selection follows an
            ' entry that moved or one whose m_in came back from the edit dialog in u_in.
            If ht_UKsp(i_URow.ToString & "_in") = i_SEL_in Then
                i_SEL_str = i_URow
            End If

            i_URow = i_URow + 1

        Loop

    End Sub

    '=======================================================================
    ' Проверка наличия записей в таблице отметок
    '=======================================================================
    Private Sub pr_Read_HTotm()
        Dim lo_In As Long
        '
        If ht_PUB_tmp("MR_reg") = 1 Then
            ' Монопольное использование
            '==========================================
            db_UK_Com.CommandText = "SELECT * FROM " & ht_PUB_tmp("OTM_tabl") & _
                                                " WHERE ed_in = " & ht_PUB_tmp("ed_in")
            ' This query takes no parameters, so any left over from pr_Read_HT are cleared before
            ' it runs.
            db_UK_Com.Parameters.Clear()
            db_UK_Read = db_UK_Com.ExecuteReader
            ' -------------
            Do While db_UK_Read.Read

                ' mr_in holds the m_in of a directory entry that is marked for this ed_in.
                lo_In = db_UK_Read("mr_in")
                '
                If ht_UKsp.ContainsKey("Ri_" & lo_In.ToString) Then
                    i_URow = ht_UKsp("Ri_" & lo_In.ToString)
                    ' Marks whose mr_in has no Ri_ key are skipped; the rest set both the stored
                    ' flag and the V cell.
                    ht_UKsp(i_URow.ToString & "_v") = True
                    '
                    pr_1_SetUK(i_URow)
                    '
                End If
                '
            Loop
            '
            ' -------------
            db_UK_Read.Close()
            '
        End If

    End Sub


    '=======================================================================
    ' Установка  маркера в  LV_UK
    '=======================================================================
    Private Sub pr_1_SetUK(ByVal i_RLV As Integer)
        '
        If ht_UKsp.ContainsKey(i_RLV.ToString & "_v") Then
            ' Writes " *" for a marked row and a blank otherwise; an index with no _v key, such as
            ' one at or past Count_U, changes nothing.
            If ht_UKsp(i_RLV.ToString & "_v") Then
                c_LV_UK.Items(i_RLV).SubItems(1).Text = " *"
            Else
                c_LV_UK.Items(i_RLV).SubItems(1).Text = " "
            End If
        End If
        '
    End Sub


    '=======================================================================
    ' Процедура отмечает ОТМЕТКИ
    '=======================================================================
    Private Sub pr_OTM_exe()

        ' Изменение ОТМЕТКИ
        '==========================================
        If ht_PUB_tmp("type") = 1 Then
            '          
            ht_UKsp(i_SEL_str.ToString & "_v") = Not ht_UKsp(i_SEL_str.ToString & "_v")
        Else
            '          Только одно
            ' Снятие всех
            '==========================================
            i_URow = 0
            ' Single-choice mode: every row is unmarked and redrawn before the selected one is
            ' marked, so at most one mark remains.
            Do While i_URow < ht_UKsp("Count_U")
                ht_UKsp(i_URow.ToString & "_v") = False
                pr_1_SetUK(i_URow)
                i_URow = i_URow + 1
            Loop
            '
            ' Установка на ОТМЕТКЕ
            '==========================================
            ht_UKsp(i_SEL_str.ToString & "_v") = True
            '
        End If
        ' Redraws the selected row in both branches; in multi mode a second click on the same row
        ' clears its mark again.
        pr_1_SetUK(i_SEL_str)

        b_EX_SET = True     ' Обновление таблицы

    End Sub


    '===================================================================================
    '===================================================================================
    '===================================================================================
    '  СОБЫТИЯ в элементах управления
    '===================================================================================
    '===================================================================================
    '===================================================================================


    '===================================================================================
    '  ОДИНОЧНЫЙ щелчек на строке 
    '===================================================================================
    Private Sub c_LV_UK_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c_LV_UK.MouseClick
        '
        i_SEL_str = c_LV_UK.FocusedItem.Index
        ' FocusedItem is the row just clicked; SubItems(0) is the hidden m_in column, converted to
        ' Integer on assignment.
        i_SEL_in = c_LV_UK.FocusedItem.SubItems(0).Text
        '
        If ht_PUB_tmp("MR_reg") = 1 Then
            ' Монопольное использование
            pr_OTM_exe()
        End If
        '
    End Sub

    '===================================================================================
    '  Щелчек на строке  + ПРОБЕЛ
    '===================================================================================
    Private Sub c_LV_UK_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_UK.KeyUp
        '
        If c_LV_UK.FocusedItem Is Nothing Then Exit Sub
        '
        i_SEL_str = c_LV_UK.FocusedItem.Index
        ' Focus also moves with the arrow keys, so any key release updates the selection, but only
        ' Space toggles a mark.
        i_SEL_in = c_LV_UK.FocusedItem.SubItems(0).Text
        '
        If e.KeyCode = Keys.Space Then
            ' Пробел
            If ht_PUB_tmp("MR_reg") = 1 Then
                ' Монопольное использование
                pr_OTM_exe()
            End If

        End If
        '
    End Sub

    '===================================================================================
    '  ДвойнойЩелчек на строке 
    '===================================================================================
    Private Sub c_LV_UK_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_LV_UK.DoubleClick
        '
        i_SEL_str = c_LV_UK.FocusedItem.Index
        i_SEL_in = c_LV_UK.FocusedItem.SubItems(0).Text
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Совместное использование - редактирование
            '
            i_SEL_in = c_LV_UK.FocusedItem.SubItems(0).Text
            '
            ' Подготовка 
            ht_PUB_tmp("u_in") = i_SEL_in
            '
            ' Запуск  СПР
            frm_Spr_UK_edit.ShowDialog()
            '
            '
            ' Обновление справочника
            pr_Read_HT()
            '
            ' Перерисовка LV_UK
            LV_UK__pop()
            '
            If i_SEL_str > 0 Then
                ' LV_UK__pop recalculated i_SEL_str from i_SEL_in, so the same entry is
                ' highlighted after the dialog and the reload.
                c_LV_UK.Items(i_SEL_str).Selected = True
                c_LV_UK.Focus()
            End If
        End If
        '
    End Sub

    '===================================================================================
    '  +
    '===================================================================================
    Private Sub c_b_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_ADD.Click
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Совместное использование - ДОБАВЛЕНИЕ
            '
            ' Подготовка 
            ht_PUB_tmp("u_in") = 0
            '
            ' Запуск  СПР
            frm_Spr_UK_edit.ShowDialog()
            '
            i_SEL_in = ht_PUB_tmp("u_in")
            '
            ' Обновление справочника
            pr_Read_HT()
            '
            ' Перерисовка LV_UK
            LV_UK__pop()
            '
            If i_SEL_str > 0 Then
                ' Setting u_in = 0 before the dialog asks it for a new entry; the value left in
                ' u_in becomes i_SEL_in, so LV_UK__pop selects the row with that m_in, for example
                ' 61.
                c_LV_UK.Items(i_SEL_str).Selected = True
                c_LV_UK.Focus()
            End If

        End If
        '
    End Sub

    '===================================================================================
    '  -
    '===================================================================================
    Private Sub c_b_REMOVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_b_REMOVE.Click
        '
        If c_LV_UK.Items.Count > 0 AndAlso c_LV_UK.FocusedItem IsNot Nothing Then
            '
            If MsgBox("УДАЛИТЬ ?!  Будут удалены все отметки для данного указателя в элементах\деталях.", MsgBoxStyle.YesNo, "ВНИМАНИЕ ! ") = MsgBoxResult.Yes Then
                '
                ' Подготовка в бд
                ' --------------------------------------
                i_SEL_in = c_LV_UK.FocusedItem.SubItems(0).Text
                ' --------------------------------------
                ht_PUB_EX.Clear()
                ' DBpr__MR_SPR_DELETE takes the directory table, entry id and code from these
                ' keys, and ht_PUB_EX was just cleared, so no keys from an earlier call remain.
                ht_PUB_EX("MR_SPR_TABL") = ht_PUB_tmp("MR_tabl")
                ' MR_IN is passed as a string here, while the move handlers pass the Integer.
                ht_PUB_EX("MR_IN") = i_SEL_in.ToString
                ht_PUB_EX("MR_UN") = ht_PUB_tmp("MR_kod")
                '
                '
                ' Запуск выполнения в бд
                ' --------------------------------------
                b_ri = DB_exe.DBpr__MR_SPR_DELETE(0)
                '
                If b_ri Then
                Else
                    ' On failure the text comes from ERR_COMENT; in both cases the list is reread
                    ' below.
                    MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                End If
                '
                ' ОБНОВЛЯЕМ  !!!  
                i_SEL_in = 0
                ' i_SEL_in is reset to 0 so the removed id is not searched for, and the selection
                ' index falls back to row 0.
                pr_Read_HT()
                LV_UK__pop()

            End If
        End If
        '
    End Sub

    '===================================================================================
    '  CHECKBOX  SET
    '===================================================================================
    Private Sub c_cb_UK_set_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_UK_set.CheckedChanged

        ' НАЖАТИЕ НАЧАЛЬНУЮ ЗАГОТОВКУ   !!!!! 
        ' Избегаем СЕБЯ обновлять в начале
        If b_First_L Then Exit Sub
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Совместное использование - редактирование
            '
            c_cb_UK_set.Enabled = False
            ' In mode 0 only b_EX_SET records the change, and OK saves it through fn_Write_SETT.
            ' The box is disabled and DoEvents lets it repaint before the 600 ms sleep blocks the
            ' UI thread; the box is enabled again afterwards.
            b_EX_SET = True     ' обновления тип данного справочника
            Application.DoEvents()
            System.Threading.Thread.Sleep(600)
            c_cb_UK_set.Enabled = True
            '
        Else
            ' отключаем реакции на действия в полах
            c_cb_UK_set.Enabled = False
        End If
        '
    End Sub


    '===================================================================================
    '  CHECKBOX  type
    '===================================================================================
    Private Sub c_cb_UK_type_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_UK_type.CheckedChanged

        ' НАЖАТИЕ НАЧАЛЬНУЮ ЗАГОТОВКУ   !!!!! 
        ' Избегаем СЕБЯ обновлять в начале
        If b_First_L Then Exit Sub
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Совместное использование - редактирование
            '
            c_cb_UK_type.Enabled = False
            ' Same pattern as the set box: the change is saved only by OK through fn_Write_SETT.
            b_EX_SET = True     ' обновления тип данного справочника
            Application.DoEvents()
            System.Threading.Thread.Sleep(600)
            c_cb_UK_type.Enabled = True
            '
        Else
            ' отключаем реакции на действия в полах
            c_cb_UK_type.Enabled = False
        End If
        '
    End Sub

    '===================================================================================
    '  Вверх  
    '===================================================================================
    Private Sub c_b_UP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_UP.Click
        ' Local result that hides the b_ri field.
        Dim b_ri As Boolean
        Dim i_x As Integer

        ' Reordering needs at least two rows, and row 0 is not moved up.
        If c_LV_UK.Items.Count < 2 Then
            Exit Sub
        End If
        '
        ' Первая строка не буксим
        If i_SEL_str = 0 Then Exit Sub
        '
        i_x = i_SEL_str
        '
        ' ПОДГОТОВКА ПАРАМЕТРОВ
        '------------------------
        ht_PUB_EX.Clear()
        ' DBpr__MR_SPR_UP takes the table, entry id and code from these keys; after success the
        ' handler rereads the directory sorted by m_pr and expects the entry to be one row higher.
        ht_PUB_EX("MR_SPR_TABL") = ht_PUB_tmp("MR_tabl")
        ht_PUB_EX("MR_IN") = i_SEL_in
        ht_PUB_EX("MR_UN") = ht_PUB_tmp("MR_kod")
        '
        ' ВЫПОЛНЕНИЕ ВНЕСЕНИЯ В БД
        '------------------------
        b_ri = DB_exe.DBpr__MR_SPR_UP(0)
        If b_ri Then
            '
            ' ОБНОВЛЯЕМ ЗАПИСЬ 
            pr_Read_HT()
            '
            ' ОБНОВЛЯЕМ СТРОКИ
            LV_UK__pop()
            '
            i_SEL_str = i_x - 1
            ' i_x kept the old row index because LV_UK__pop resets i_SEL_str; moving row 3 up, for
            ' example, selects row 2 and reads its m_in from the hidden column.
            i_SEL_in = c_LV_UK.Items(i_SEL_str).SubItems(0).Text

            ' ВЫДЕЛЯЕМ ТЕКУЩУЮ СТОКУ
            c_LV_UK.Items(i_SEL_str).Selected = True
            '
        End If
        '
        'ВИДИМОСТЬ
        c_LV_UK.EnsureVisible(i_SEL_str)
        ' These run even when the call fails, keeping the current row in view and the focus on the
        ' list.
        c_LV_UK.Select()
        '
    End Sub


    '===================================================================================
    '  Вниз  
    '===================================================================================
    Private Sub c_b_DOWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_DOWN.Click
        Dim b_ri As Boolean
        Dim i_x As Integer
        '
        If c_LV_UK.Items.Count < 2 Then Exit Sub
        '
        ' Последнюю строку не буксим
        If i_SEL_str >= ht_UKsp("Count_U") - 1 Then Exit Sub
        ' The last row, index Count_U - 1, cannot move down; with 5 rows, row 4 exits before any
        ' call.
        i_x = i_SEL_str
        '
        ' ПОДГОТОВКА ПАРАМЕТРОВ
        '------------------------
        ht_PUB_EX.Clear()
        ht_PUB_EX("MR_SPR_TABL") = ht_PUB_tmp("MR_tabl")
        ht_PUB_EX("MR_IN") = i_SEL_in
        ht_PUB_EX("MR_UN") = ht_PUB_tmp("MR_kod")
        '
        ' ВЫПОЛНЕНИЕ ВНЕСЕНИЯ В БД
        '------------------------
        b_ri = DB_exe.DBpr__MR_SPR_DOWN(0)
        If b_ri Then
            '
            ' ОБНОВЛЯЕМ ЗАПИСЬ 
            pr_Read_HT()
            '
            ' ОБНОВЛЯЕМ СТРОКИ
            LV_UK__pop()
            '
            i_SEL_str = i_x + 1
            ' Mirror of the up case: moving row 1 down selects row 2.
            i_SEL_in = c_LV_UK.Items(i_SEL_str).SubItems(0).Text
            '
            ' ВЫДЕЛЯЕМ ТЕКУЩУЮ СТОКУ
            c_LV_UK.Items(i_SEL_str).Selected = True
            '
        End If
        '
        ' ВИДИМОСТЬ
        c_LV_UK.EnsureVisible(i_SEL_str)
        c_LV_UK.Select()
        '
    End Sub


    '===================================================================================
    '  TEXTBOX  DOUBLClICK
    '===================================================================================
    Private Sub c_tb_UK_Name_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_UK_Name.DoubleClick
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Only mode 0 allows renaming; green shows the box is editable, and the change flag is
            ' set before any typing.
            c_tb_UK_Name.ReadOnly = False
            c_tb_UK_Name.BackColor = Color.LightGreen
            b_EX_SET = True     ' обновления тип данного справочника
        Else
            c_tb_UK_Name.ReadOnly = True
            c_tb_UK_Name.BackColor = Color.WhiteSmoke
        End If
        '
    End Sub

    '===================================================================================
    '  TEXTBOX  ENTER ESCAPE
    '===================================================================================
    Private Sub c_tb_UK_Name_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_UK_Name.KeyDown
        Dim io_Obj As Keys
        '
        If c_tb_UK_Name.ReadOnly Then Exit Sub
        '
        io_Obj = e.KeyData
        ' KeyData includes modifier keys, so Shift+Enter or Ctrl+Escape match neither branch.
        If io_Obj = Keys.Enter Then
            ' ENTER
            '========================
            c_tb_UK_Name.ReadOnly = True
            c_tb_UK_Name.BackColor = Color.WhiteSmoke
            b_EX_SET = True     ' обновления тип данного справочника
            '
        ElseIf io_Obj = Keys.Escape Then
            ' Esc
            c_tb_UK_Name.ReadOnly = True
            ' Escape puts back the name loaded from Setting, but a b_EX_SET set earlier by the
            ' double-click stays set.
            c_tb_UK_Name.BackColor = Color.WhiteSmoke
            '
            c_tb_UK_Name.Text = ht_PUB_tmp("name")
            '
        End If
        '
    End Sub

    '===================================================================================
    '  TEXTBOX  LostFocus
    '===================================================================================
    Private Sub c_tb_UK_Name_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_UK_Name.LostFocus
        '
        If c_tb_UK_Name.ReadOnly Then Exit Sub
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            ' Leaving the box in mode 0 keeps the typed text as the pending name; in mode 1 the
            ' saved name is put back.
            b_EX_SET = True     ' обновления тип данного справочника
            c_tb_UK_Name.ReadOnly = True
            c_tb_UK_Name.BackColor = Color.WhiteSmoke
        Else
            c_tb_UK_Name.ReadOnly = True
            c_tb_UK_Name.BackColor = Color.WhiteSmoke
            c_tb_UK_Name.Text = ht_PUB_tmp("name")
        End If
        '
    End Sub


    '===================================================================================
    '  OK
    '===================================================================================
    Private Sub c_Bt_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_Bt_OK.Click
        Dim b_ri As Boolean
        Dim s_Param As String
        '
        If ht_PUB_tmp("MR_reg") = 0 Then
            '
            If b_EX_SET Then
                ' Обновление 
                b_ri = fn_Write_SETT()
                ' fn_Write_SETT returns False only for a blank name, and then the form stays open
                ' with the name box ready for input.
                If b_ri Then
                    Me.Close()
                End If
            Else
                ' Закрытие
                Me.Close()
            End If

        Else
            '          
            If b_EX_SET Then
                '   
                ' Подготовка 
                '-------------------------
                ht_PUB_EX.Clear()
                ' Mode 1 sends the marked entries as a numbered list for the current ed_in:
                ' MR_Count plus MR_n_IN and MR_n_KM for n counting from 1. For example, with rows
                ' 0 and 2 marked, MR_Count = 2, MR_1_IN holds 0_in and MR_2_IN holds 2_in.
                ht_PUB_EX("MR_VAL_TABL") = ht_PUB_tmp("OTM_tabl")
                ht_PUB_EX("MR_ED_IN") = ht_PUB_tmp("ed_in")
                ht_PUB_EX("MR_SPR_TABL") = ht_PUB_tmp("MR_tabl")
                ht_PUB_EX("MR_UN") = ht_PUB_tmp("MR_kod")
                '
                i_URow = 0
                ' MR_Count stays 0 when nothing is marked, as after Clear, and the call still runs
                ' with that empty list.
                ht_PUB_EX("MR_Count") = 0
                '
                Do While i_URow < ht_UKsp("Count_U")
                    '
                    If ht_UKsp(i_URow.ToString & "_v") Then
                        '
                        ' Добавляем запись
                        '
                        ht_PUB_EX("MR_Count") = ht_PUB_EX("MR_Count") + 1
                        '
                        s_Param = "MR_" & ht_PUB_EX("MR_Count").ToString & "_IN"
                        ht_PUB_EX(s_Param) = ht_UKsp(i_URow.ToString & "_in")
                        '
                        s_Param = "MR_" & ht_PUB_EX("MR_Count").ToString & "_KM"
                        ht_PUB_EX(s_Param) = ht_UKsp(i_URow.ToString & "_km")
                        '
                    End If
                    '
                    i_URow = i_URow + 1
                    '
                Loop
                '

                ' ВЫПОЛНЕНИЕ ВНЕСЕНИЯ В БД
                '-------------------------
                b_ri = DB_exe.DBpr__MR_SPR_SELECT(0)
                ' The form closes only when DBpr__MR_SPR_SELECT succeeds; otherwise ERR_COMENT is
                ' shown and the marks stay for another try.
                If b_ri Then
                    Me.Close()

                Else
                    MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                End If

            Else
                ' Nothing changed since loading, so nothing is written.
                Me.Close()
            End If

        End If

    End Sub

    '===================================================================================
    ' Запись в SETTIND 
    '===================================================================================
    Private Function fn_Write_SETT() As Boolean
        Dim b_ri As Boolean
        Dim s_Param As String
        '
        fn_Write_SETT = True
        '
        ' Отработка NAME
        '------------------------
        s_Param = Trim(c_tb_UK_Name.Text)
        ' The trimmed text is written back so the box shows exactly what will be saved.
        c_tb_UK_Name.Text = s_Param
        '
        If s_Param = "" Then
            ' Наименование не указано
            '
            fn_Write_SETT = False
            '
            c_tb_UK_Name.ReadOnly = False
            ' A blank name reopens the box for editing and keeps the form open through the False
            ' result.
            c_tb_UK_Name.BackColor = Color.LightGreen
            MessageBox.Show("Нужно указать наименование указателя!", "ОШИБКА !", MessageBoxButtons.OK)
            c_tb_UK_Name.Focus()
            '
        Else
            '
            ' Запись в SETTIND 
            '------------------------
            b_ri = DB_exe.DBpr__MR_SET_VALUE_edit(ht_PUB_tmp("MR_kod") & "_name", s_Param)
            ' The keys are MR_kod plus a suffix, matching the Setting rows that Load read, such as
            ' EM1_name. Each of the three writes runs even if an earlier one failed, and only a
            ' blank name makes the result False.
            If b_ri Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If

            ' Отработка SET
            '------------------------
            If c_cb_UK_set.Checked Then
                ' Checkbox states are stored as "1" or "0", the values Zagol_POP compares with.
                s_Param = "1"
            Else
                s_Param = "0"
            End If
            '
            ' Запись в SETTIND 
            '------------------------
            b_ri = DB_exe.DBpr__MR_SET_VALUE_edit(ht_PUB_tmp("MR_kod") & "_set", s_Param)
            If b_ri Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If

            ' Отработка TYPE
            '------------------------
            If c_cb_UK_type.Checked Then
                s_Param = "1"
            Else
                s_Param = "0"
            End If
            '
            ' Запись в SETTIND 
            '------------------------
            b_ri = DB_exe.DBpr__MR_SET_VALUE_edit(ht_PUB_tmp("MR_kod") & "_type", s_Param)
            If b_ri Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
            '
        End If
        '
    End Function


    '===================================================================================
    '  СБРОС
    '===================================================================================
    Private Sub c_Bt_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_Bt_Clear.Click
        '
        i_URow = 0
        ' Clear is visible only in mode 1; it unmarks and redraws every row, and the database
        ' changes only when OK then sends an empty list.
        Do While i_URow < ht_UKsp("Count_U")
            ht_UKsp(i_URow.ToString & "_v") = False
            pr_1_SetUK(i_URow)
            i_URow = i_URow + 1
        Loop
        b_EX_SET = True     ' Обновление таблицы
        '
    End Sub


    '===================================================================================
    '  ОТМЕНА
    '===================================================================================
    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Cancel.Click
        ' Closes without writing anything; FormClosed then empties ht_UKsp.
        Me.Close()
    End Sub


    '===================================================================================
    '  ЗАКРЫТИЕ ФОРМЫ
    '===================================================================================
    Private Sub frm_Spr_uk_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '
        ht_UKsp.Clear()
        '
    End Sub

End Class
