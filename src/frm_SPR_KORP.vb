''' <summary>
''' Maintains the Korp table, where each row holds a name, a note and optional small and big picture
''' file names, through a ListView, two text boxes and two picture boxes over the connection
''' o_KRP_Connect. On load the mode in i_RegSpr is taken from i_PUB_1_tmp, c_sLV_KORP_POPULATE fills
''' the list, and frm_REG_set enables the controls for that mode. Clicking a row stores its id in
''' i_SK_in_SEL, and KOR_POPULATE loads that row's text and pictures. All queries reuse SK_Command_1
''' and SK_Reader_1, and each method that opens the reader closes it before the command is reused.
''' The edit button moves between modes 1, 2 and 3 and saves through Save_KORP_name or
''' ADD_KORP_name; the picture buttons copy or delete files under s_KRP_PIC_path, first counting the
''' other rows that share a file name.
''' </summary>
Public Class frm_SPR_korp
    Private i_RegSpr As Integer
    ' i_RegSpr            режим работы формы
    '                     0 --- просмотр
    '                     1 --- правка существующих документов
    '                     2 --- изменение REC-а
    '                     3 --- добавление нов. REC-а
    '                     5 --- запрет управления

    ' ====================

    Dim SK_Command_1 As New System.Data.OleDb.OleDbCommand

    ''' <summary>
    ''' Shared by every SELECT in the form; whichever method calls ExecuteReader must close it
    ''' before SK_Command_1 runs another statement.
    ''' </summary>
    Dim SK_Reader_1 As OleDb.OleDbDataReader

    ' ====================

    Dim i_SK_in_SEL As Integer
    ' i_SK_in_SEL         00 - нет выбора в ListView
    ' 00 <>               00 <> - тек. выбранный document 

    Dim s_SK_n_SEL As String
    ' s_SK_n_SEL          00 - нет выбора в ListView
    ' 00 <>               00 <> - тек. выбранное наименование

    Dim s_PIC__s As String               ' путь положения и имя file малой IMG
    Dim s_PIC__b As String               ' путь положения и имя file большой IMG
    ''' <summary>
    ''' Holds either "" or " WHERE krp_name LIKE ? "; c_sLV_KORP_POPULATE inserts it between the
    ''' table name and ORDER BY.
    ''' </summary>
    Dim s_SQL_filter_1 As String
    ''' <summary>
    ''' Bound as the single positional parameter only while s_SQL_filter_1 is not empty.
    ''' </summary>
    Dim s_SQL_par_1 As String            ' образец поиска для фильтра

    ''' <summary>
    ''' Holds a 1-based position, so 0 means no row is to be highlighted after the list is refilled.
    ''' </summary>
    Dim i_NS As Integer
    ' i_NS                -- номер строки на позиционирование в ListView

    Private Sub frm_SPR_korp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The command is bound to the connection once here, and every later statement in the form
        ' reuses it.
        SK_Command_1.Connection = o_KRP_Connect

        ' The caller puts the starting mode into the shared i_PUB_1_tmp before showing the form; a
        ' value of 0 opens the form as a read-only picker with the select button visible.
        i_RegSpr = i_PUB_1_tmp
        s_SQL_filter_1 = "" : c_tb_SEARCH.Text = ""
        ' Lets the form receive Escape in KeyUp even when a child control has the focus.
        Me.KeyPreview = True

        ' The order matters: the columns must exist before rows are added, and frm_REG_set runs
        ' last because it checks whether the list is empty.
        c_sLV_KORP_SET()                          ' предустановка кол-ты столбцов в c_sLV_KORP
        c_sLV_KORP_POPULATE()                     ' заполнение  c_sLV_KORP REC-ми 
        frm_REG_set()
    End Sub

    Private Sub frm_SPR_korp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            ' In mode 2, Escape drops the unsaved edits by reloading the text boxes from the
            ' database. In every other mode, including add mode 3, it closes the form.
            If i_RegSpr = 2 Then               ' отмена режима изменения REC-а
                i_RegSpr = 1
                frm_REG_set()
                KOR_POPULATE()
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' First sets the controls for the current mode, then overrides them when the list is empty, so
    ''' the empty-list rules win in every mode.
    ''' </summary>
    Private Sub frm_REG_set()                ' процедура установки режимов
        Select Case i_RegSpr
            Case 0                           ' ----- режим просмотра 
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_del.Enabled = False
                c_bt_sNEW.Enabled = False
                c_bt_sSPR.Enabled = False
                c_bt_bNEW.Enabled = False
                c_bt_bSPR.Enabled = False

                c_bt_EN.Enabled = False
                c_bt_EN.Visible = False
                c_sLV_KORP.Enabled = True
                GroupBox4.BackColor = Color.NavajoWhite

                c_tb_SK_name.ReadOnly = True
                c_tb_SH_note.ReadOnly = True

                ' Only mode 0 shows the select button and only mode 1 hides it; modes 2, 3 and 5
                ' leave its visibility as it was.
                c_bt_SK_sel.Visible = True

            Case 1                           ' ----- правка существующих REC-ов 
                c_bt_KRP_new.Enabled = True
                c_bt_KRP_del.Enabled = True
                c_bt_sNEW.Enabled = True
                c_bt_sSPR.Enabled = True
                c_bt_bNEW.Enabled = True
                c_bt_bSPR.Enabled = True

                c_bt_EN.Enabled = True
                c_bt_EN.Visible = True
                c_bt_EN.Text = "Изменить"
                c_sLV_KORP.Enabled = True
                GroupBox4.BackColor = Color.NavajoWhite

                c_tb_SK_name.ReadOnly = True
                c_tb_SH_note.ReadOnly = True

                c_bt_SK_sel.Visible = False
            ' Mode 2 locks the list and the picture buttons so that i_SK_in_SEL cannot change
            ' while the name and note are being edited.
            Case 2                           ' ----- изменение существующего REC-а 
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_del.Enabled = False
                c_bt_sNEW.Enabled = False
                c_bt_sSPR.Enabled = False
                c_bt_bNEW.Enabled = False
                c_bt_bSPR.Enabled = False

                c_bt_EN.Enabled = True
                c_bt_EN.Visible = True
                c_bt_EN.Text = "Сохранить"
                c_sLV_KORP.Enabled = False
                GroupBox4.BackColor = Color.LightCoral

                c_tb_SK_name.ReadOnly = False
                c_tb_SH_note.ReadOnly = False
        
            Case 3                           ' ----- добавление нов. REC-а  
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_del.Enabled = False
                c_bt_sNEW.Enabled = False
                c_bt_sSPR.Enabled = False
                c_bt_bNEW.Enabled = False
                c_bt_bSPR.Enabled = False

                c_bt_EN.Enabled = True
                c_bt_EN.Visible = True
                c_bt_EN.Text = "Сохранить"
                c_sLV_KORP.Enabled = False
                GroupBox4.BackColor = Color.LightCoral

                c_tb_SK_name.ReadOnly = False
                c_tb_SH_note.ReadOnly = False
                ' Code 2 blanks the small box. Code 3 with an empty name loads the PIC_none
                ' placeholder into the big box instead of blanking it.
                p_PIC_VIS("", 2)
                p_PIC_VIS("", 3)
         
            ' Mode 5 is set by p_PIC_DELETE to lock the list and the buttons while a file is being
            ' deleted; that method restores the previous mode afterwards.
            Case 5                           ' ----- запрет ???
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_del.Enabled = False
                c_bt_sNEW.Enabled = False
                c_bt_sSPR.Enabled = False
                c_bt_bNEW.Enabled = False
                c_bt_bSPR.Enabled = False

                c_bt_EN.Enabled = False
                c_bt_EN.Visible = False
                c_sLV_KORP.Enabled = False
                GroupBox4.BackColor = Color.NavajoWhite

                c_tb_SK_name.ReadOnly = True
                c_tb_SH_note.ReadOnly = True
        End Select

        ' With no rows, adding is the only action left. The detail fields and pictures are cleared
        ' and the selection is reset to 0 and "".
        If c_sLV_KORP.Items.Count = 0 Then                      ' нет записей в ListView
            c_bt_KRP_new.Enabled = True
            c_bt_KRP_del.Enabled = False
            c_bt_sNEW.Enabled = False
            c_bt_sSPR.Enabled = False
            c_bt_bNEW.Enabled = False
            c_bt_bSPR.Enabled = False
            c_tb_SK_name.Text = ""
            c_tb_SH_note.Text = ""

            p_PIC_VIS("", 2)
            p_PIC_VIS("", 4)
            i_SK_in_SEL = 0 : s_SK_n_SEL = ""

            ' In add mode the save button must stay enabled, otherwise the first record could
            ' never be saved into an empty table.
            If i_RegSpr = 3 Then
                c_bt_EN.Enabled = True
            Else
                c_bt_EN.Enabled = False
            End If


        End If
    End Sub

    Private Sub c_sLV_KORP_SET()
        ' ---------------       пресетим ListView под sel-out Korp-s
        With c_sLV_KORP

            ' Clear removes the columns as well as the items, so this method must run before
            ' c_sLV_KORP_POPULATE.
            .Clear()                  '  очистим ListView
            .FullRowSelect = True    ' выбор всех сабItem-ов                    
            .GridLines = True        ' показать линии разграничения
            .MultiSelect = False     ' запрет на выбор нескольких строк
            .View = View.Details     ' детальное

            ' ------  add колонки в ListView
            .Columns.Add("in", 0)                  ' служ.
            ' Column 0 ("in") has width 0 and holds the hidden krp_in id that the click handler,
            ' the search handler and Reread_LV read back.
            .Columns.Add("Корпус", 150)            ' наим Корп-а
            .Columns.Add("Описание", 260)          ' примечание

        End With
    End Sub

    ''' <summary>
    ''' Refills the list from Korp, filtered when a search is active and sorted by name, and
    ''' highlights the row whose id equals i_SK_in_SEL if it is still listed.
    ''' </summary>
    Private Sub c_sLV_KORP_POPULATE()
        ' заполнение списка c_sLV_KORP
        Dim LVitem As New System.Windows.Forms.ListViewItem             ' не затирать

        c_sLV_KORP.Items.Clear()                     ' стираем строки в ListView
        i_NS = 0
        ' "Korp " ends with a space, so the text stays valid when the filter is empty: "SELECT *
        ' FROM Korp ORDER BY krp_name".
        SK_Command_1.CommandText = "SELECT * FROM Korp " & s_SQL_filter_1 & "ORDER BY krp_name"
        SK_Command_1.Parameters.Clear()
        ' OleDb parameters are positional, so the single "?" in the filter takes this value; with
        ' no filter the collection stays empty.
        If s_SQL_filter_1 <> "" Then SK_Command_1.Parameters.AddWithValue("?", s_SQL_par_1)
        SK_Reader_1 = SK_Command_1.ExecuteReader

        While SK_Reader_1.Read                                              ' построчно загоняем эл-ты
            ' The id goes into the hidden first column; the name and the note become sub-items 1
            ' and 2.
            LVitem = c_sLV_KORP.Items.Add(SK_Reader_1("krp_in"))
            LVitem.SubItems.Add(SK_Reader_1("krp_name"))

            Dim z_notes As String
            ' A NULL note is shown as an empty string.
            If IsDBNull(SK_Reader_1("krp_note")) Then
                z_notes = ""
            Else
                z_notes = SK_Reader_1("krp_note")
            End If
            LVitem.SubItems.Add(z_notes)

            ' Items.Count right after the add is the row's 1-based position. If the matching row
            ' is the third one read, i_NS = 3 and Items(2) is highlighted below. Only Selected is
            ' set, so the detail fields are not reloaded here.
            If i_SK_in_SEL > 0 Then           			            ' есть sel-out  
                If i_SK_in_SEL = SK_Reader_1("krp_in") Then           ' sel-out  -  Korp-s
                    i_NS = c_sLV_KORP.Items.Count
                End If
            End If

        End While
        SK_Reader_1.Close()
        If i_NS > 0 Then
            c_sLV_KORP.Items(i_NS - 1).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Reads the hidden id text of the focused row, which is converted implicitly to Integer, and
    ''' then loads that record.
    ''' </summary>
    Private Sub c_sLV_KORP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_sLV_KORP.Click
        ' ---------------       после щелчка на строке - заполняем окно справки 

        i_SK_in_SEL = c_sLV_KORP.FocusedItem.SubItems(0).Text               ' определяем sel. эл. после щелчка
        KOR_POPULATE()
    End Sub

    ''' <summary>
    ''' Loads the single row with id i_SK_in_SEL into the text boxes and picture boxes. If no row
    ''' matches, for example when the id is 0 or was just deleted, both pictures fall back to the
    ''' placeholder.
    ''' </summary>
    Private Sub KOR_POPULATE()

        ' The id is put into the text as an integer literal, so no parameter is bound.
        SK_Command_1.CommandText = "SELECT * FROM Korp WHERE krp_in = " & i_SK_in_SEL.ToString() & " ORDER BY krp_name"
        SK_Command_1.Parameters.Clear()
        SK_Reader_1 = SK_Command_1.ExecuteReader

        If SK_Reader_1.Read Then                'sel.-out REC 
            ' The name is kept for two uses: it is the base for new picture file names, and it is
            ' the value handed back to the caller by the select button.
            s_SK_n_SEL = SK_Reader_1("krp_name")
            c_tb_SK_name.Text = s_SK_n_SEL

            If IsDBNull(SK_Reader_1("krp_note")) Then
                c_tb_SH_note.Text = ""
            Else
                c_tb_SH_note.Text = SK_Reader_1("krp_note")
            End If
            '' =================  PICTURE малая
            If IsDBNull(SK_Reader_1("krp_IMG_small")) Then                  ' проверка на пустоту поля картинки
                s_PIC__s = ""
            Else
                s_PIC__s = SK_Reader_1("krp_IMG_small")
            End If
            ' Code 1 shows the small picture and code 3 shows the big one; a NULL column becomes
            ' "" and gets the "нет" placeholder.
            p_PIC_VIS(s_PIC__s, 1)                                   ' проверка на наличие в директории

            '' =================  PICTURE большая
            If IsDBNull(SK_Reader_1("krp_IMG_big")) Then                  ' проверка на пустоту поля картинки
                s_PIC__b = ""
            Else
                s_PIC__b = SK_Reader_1("krp_IMG_big")
            End If
            p_PIC_VIS(s_PIC__b, 3)

        Else
            ' No matching row: both picture names are reset so that the delete and replace
            ' handlers treat this as having no files.
            s_PIC__s = ""
            s_PIC__b = ""
            p_PIC_VIS(s_PIC__s, 1)                                   ' проверка на наличие в директории
            p_PIC_VIS(s_PIC__b, 3)
        End If
        ' Reapplies the mode so the delete-button states set by p_PIC_VIS and the empty-list
        ' override are brought in line.
        frm_REG_set()
        SK_Reader_1.Close()

    End Sub

    ' работа с KORP-ом

    Private Sub c_bt_EN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_EN.Click
        ' Drives the mode changes: 1→2 unlocks the fields, 2→1 saves an edit, and 3→1 inserts a
        ' new row.
        Select Case i_RegSpr
            Case 1                  ' --- правка + изменение эл-ов группы
                i_RegSpr = 2
                frm_REG_set()

            Case 2                  ' --- сохранение изменений в REC-е
                ' If the save fails (duplicate name or no row updated), the form stays in mode 2
                ' so the user can correct the name.
                If Save_KORP_name() = True Then
                    i_RegSpr = 1
                    ' Only the edited row is refreshed in place instead of refilling the whole
                    ' list.
                    Reread_LV()
                    frm_REG_set()
                Else
                End If

            Case 3                  ' --- добавление в Korp нового REC-а
                ' ADD_KORP_name leaves the new id in i_SK_in_SEL, so the refill highlights the new
                ' row and KOR_POPULATE loads its fields with no pictures.
                If ADD_KORP_name() = True Then
                    i_RegSpr = 1
                    c_sLV_KORP_POPULATE()
                    frm_REG_set()
                    KOR_POPULATE()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Deletes the selected record. Each picture file is released and removed only if no other row
    ''' refers to it, and then the row itself is deleted.
    ''' </summary>
    Private Sub c_bt_KRP_del_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_KRP_del.Click
        ' удаление корпуса
        Dim s_Rec As String
        ' удаляем small PICT
        p_PIC_VIS("", 2)       ' срочно закрываем картинку

        If s_PIC__s = "" Then
            'картинки нет 
        Else
            SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_small = ? "
            SK_Command_1.Parameters.Clear()
            SK_Command_1.Parameters.AddWithValue("?", s_PIC__s)
            ' The count includes the current row. When two rows use "a__s.png" the count is 2 and
            ' the file is kept; when the count is 1 the file is deleted.
            s_Rec = SK_Command_1.ExecuteScalar
            If s_Rec > 1 Then
                'много можества
            Else
                p_PIC_DELETE(s_PIC__s, 1)
            End If
        End If

        ' удаляем big PICT
        p_PIC_VIS("", 4)       ' срочно закрываем картинку

        If s_PIC__b = "" Then
            'картинки нет 
        Else
            SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_big = ? "
            SK_Command_1.Parameters.Clear()
            SK_Command_1.Parameters.AddWithValue("?", s_PIC__b)
            s_Rec = SK_Command_1.ExecuteScalar
            If s_Rec > 1 Then
                'много можества
            Else
                p_PIC_DELETE(s_PIC__b, 2)
            End If
        End If

        ' самоликвидация REC-а
        SK_Command_1.CommandText = "DELETE FROM Korp WHERE krp_in = " & i_SK_in_SEL.ToString
        SK_Command_1.Parameters.Clear()
        SK_Command_1.ExecuteNonQuery()

        ' i_SK_in_SEL still holds the deleted id, so the refill finds no match and no row is
        ' highlighted.
        c_sLV_KORP_POPULATE()
        frm_REG_set()
    End Sub

    ''' <summary>
    ''' Clearing the search box triggers TextChanged when it held text, which refills the list and
    ''' loads the first row; the name and note boxes are cleared after that so they start empty in
    ''' mode 3.
    ''' </summary>
    Private Sub c_bt_KRP_new_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_KRP_new.Click
        ' добавление корпуса

        s_SQL_filter_1 = "" : c_tb_SEARCH.Text = ""
        c_tb_SK_name.Text = ""
        c_tb_SH_note.Text = ""
        i_RegSpr = 3
        frm_REG_set()

    End Sub

    ''' <summary>
    ''' Hands the picture directory to frm_OPEN_IMG through s_PUB_2_tmp, with i_PUB_1_tmp = 0.
    ''' Whatever s_PUB_2_tmp holds after the dialog closes is stored as this row's small picture
    ''' name.
    ''' </summary>
    Private Sub c_bt_sSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_sSPR.Click
        ' ---------------       --------------            cutIMG - изменение
        s_PUB_2_tmp = s_KRP_PIC_path

        i_PUB_1_tmp = 0                 ' это кнопка +S+ маленькой картинки (меняем существующую)
        frm_OPEN_IMG.ShowDialog()

        SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_small = ? WHERE krp_in = " & i_SK_in_SEL.ToString
        SK_Command_1.Parameters.Clear()
        SK_Command_1.Parameters.AddWithValue("?", s_PUB_2_tmp)
        ' A row count of 0 means no row has the id i_SK_in_SEL.
        Dim intRowCount As Integer = SK_Command_1.ExecuteNonQuery
        If intRowCount = 0 Then
            MessageBox.Show("Упс! Не обновилось !", "ОШИБКА !", MessageBoxButtons.OK)
        End If

    End Sub

    ''' <summary>
    ''' Adds or replaces the small picture file. After the dialog, s_PUB_1_tmp &amp; s_PUB_2_tmp
    ''' form the chosen file's full path, and an empty s_PUB_2_tmp means nothing was chosen.
    ''' </summary>
    Private Sub c_bt_sNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_sNEW.Click
        ' ---------------       --------------            SMALL-IMG - new 
        Dim s_Rc As String
        Dim s_NEW_snm As String
        ht_PUB_tmp.Clear()

        ht_PUB_tmp("Reg_img") = 1                   ' это кнопка +F+ маленькой картинки (новый файл) 1=small, 0=big
        frm_OPEN_IMG.ShowDialog()

        If s_PUB_2_tmp = "" Then                  ' файл не выбран

        Else
            If s_PIC__s = "" Then                   '   не было файла
                ' The new name is built from the record name, "__s" and the source file's
                ' extension: a record "A" with a ".jpg" source gives the base "A__s" and ".jpg",
                ' which are passed to f_File_New_Name along with the picture directory.
                s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__s", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 0)
            Else
                SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_small = ? "
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_PIC__s)
                ' The row count is read while the old picture is still displayed; only the file
                ' lock is released next.
                s_Rc = SK_Command_1.ExecuteScalar

                p_PIC_VIS("", 2)                         ' закрыть Pict, чтобы файл была

                ' If the old file is shared, Yes overwrites it under the same name so every row
                ' that refers to it shows the new image; No copies the file under a new name for
                ' this row only and leaves the old file for the others.
                If s_Rc > 1 Then           ' много id тычется - выбор
                    If MessageBox.Show(" Старая картинка используется другими записями. Для изменения картинки для всех записей нажмите YES. Для Изменения картинки только для текущей записи нажмите NO", "-!!!-", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' The old file is deleted first because f_Copy_REC uses File.Copy without
                        ' overwrite, which throws if the target already exists.
                        p_PIC_DELETE(s_PIC__s, 1)

                        f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_PIC__s, 0)
                    Else
                        s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__s", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                        f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 0)
                    End If
                Else
                    ' The file is used only by this row: the code pauses two seconds after
                    ' releasing the image, deletes the old file directly and copies the new one
                    ' under a fresh name.
                    System.Threading.Thread.Sleep(2000)
                    System.IO.File.Delete(s_KRP_PIC_path & s_PIC__s)

                    s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__s", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                    f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, the small file is deleted only if this row alone refers to it, and this
    ''' row's column is cleared in either case.
    ''' </summary>
    Private Sub c_bt_sDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_sDEL.Click
        ' удаление малой картинки small П-шка
        Dim s_Rec As Integer

        If MessageBox.Show(" УДАЛИТЬ ? ", "-???-", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            p_PIC_VIS("", 2)       ' срочно закрываем картинку

            Application.DoEvents()

            If s_PIC__s = "" Then
                'картинки нет 
            Else
                ' Code 1 with an empty name loads the PIC_none placeholder and disables the delete
                ' button.
                p_PIC_VIS("", 1)                         ' закрыть Pict, чтобы файл был

                Application.DoEvents()

                SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_small = ? "
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_PIC__s)
                s_Rec = SK_Command_1.ExecuteScalar

                If s_Rec > 1 Then
                    'много можества
                Else
                    p_PIC_DELETE(s_PIC__s, 1)
                End If

                ' The column is set to '' rather than NULL; KOR_POPULATE treats both as no
                ' picture.
                SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_small = '' WHERE krp_in = " & i_SK_in_SEL.ToString
                SK_Command_1.Parameters.Clear()
                SK_Command_1.ExecuteNonQuery()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the small-picture replace handler, writing the returned name to krp_IMG_big.
    ''' </summary>
    Private Sub c_bt_bSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_bSPR.Click
        ' ---------------       --------------            cutIMG - изменение
        s_PUB_2_tmp = s_KRP_PIC_path

        i_PUB_1_tmp = 0                 ' это кнопка +S+ большой картинки (меняем существующую)
        frm_OPEN_IMG.ShowDialog()

        SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_big = ? WHERE krp_in = " & i_SK_in_SEL.ToString
        SK_Command_1.Parameters.Clear()
        SK_Command_1.Parameters.AddWithValue("?", s_PUB_2_tmp)
        Dim intRowCount As Integer = SK_Command_1.ExecuteNonQuery
        If intRowCount = 0 Then
            MessageBox.Show("Упс! Не обновилось !", "ОШИБКА !", MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Big-picture counterpart of c_bt_sNEW_Click. It signals the big picture with i_PUB_1_tmp = 1,
    ''' uses the "__b" suffix and passes 1 to f_Copy_REC.
    ''' </summary>
    Private Sub c_bt_bNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_bNEW.Click
        ' ---------------       --------------            BIG-IMG - new 
  
        Dim s_Rc As String
        Dim s_NEW_snm As String
        i_PUB_1_tmp = 1                ' это кнопка +F+ большой картинки (новый файл)
        frm_OPEN_IMG.ShowDialog()

        If s_PUB_2_tmp = "" Then                  ' файл не выбран

        Else
            If s_PIC__b = "" Then                   '   не было файла
                s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__b", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 1)
            Else
                SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_big = ? "
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_PIC__b)
                s_Rc = SK_Command_1.ExecuteScalar

                p_PIC_VIS("", 4)                         ' закрыть Pict, чтобы файл был
                If s_Rc > 1 Then           ' много id тычется - выбор
                    If MessageBox.Show(" Старая картинка используется другими записями. Для изменения картинки для всех записей нажмите YES. Для Изменения картинки только для текущей записи нажмите NO", "-!!!-", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' Shared file, Yes: the old file is removed with retries and the new one
                        ' is copied under the same name, so every row that refers to it is
                        ' updated.
                        p_PIC_DELETE(s_PIC__b, 2)

                        f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_PIC__b, 1)
                    Else
                        s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__b", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                        f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 1)
                    End If
                Else
                    ' The file is used only by this row: it is deleted through p_PIC_DELETE, which
                    ' retries while the file is locked, before the copy under a new name.
                    p_PIC_DELETE(s_PIC__b, 2)

                    s_NEW_snm = f_File_New_Name(s_KRP_PIC_path, s_SK_n_SEL & "__b", FileIO.FileSystem.GetFileInfo(s_PUB_1_tmp & s_PUB_2_tmp).Extension)

                    f_Copy_REC(s_PUB_1_tmp & s_PUB_2_tmp, s_NEW_snm, 1)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of c_bt_sDEL_Click for the big picture. The file is deleted only when its reference
    ''' count is 1, and krp_IMG_big is then cleared for this row.
    ''' </summary>
    Private Sub c_bt_bDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_bDEL.Click
        ' удаление большой картинки big П-шка
        Dim s_Rec As Integer

        If MessageBox.Show(" УДАЛИТЬ ? ", "-???-", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            p_PIC_VIS("", 4)       ' срочно закрываем картинку
            Application.DoEvents()

            If s_PIC__b = "" Then
                'картинки нет 
            Else
                SK_Command_1.CommandText = "SELECT count(*) FROM Korp WHERE krp_IMG_big = ? "
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_PIC__b)
                s_Rec = SK_Command_1.ExecuteScalar

                If s_Rec > 1 Then
                    'много можества
                Else
                    p_PIC_DELETE(s_PIC__b, 2)
                End If

                SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_big = '' WHERE krp_in = " & i_SK_in_SEL.ToString
                SK_Command_1.Parameters.Clear()
                SK_Command_1.ExecuteNonQuery()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the source into the picture directory as s_fn, then writes s_fn into krp_IMG_small
    ''' (i_sb = 0) or krp_IMG_big (i_sb = 1) of the current row. Any other i_sb skips the update, so
    ''' i_TB_row stays 0 and the error message appears.
    ''' </summary>
    Private Sub f_Copy_REC(ByVal s_IsF As String, ByVal s_fn As String, ByVal i_sb As Integer)
        ' Копирование,  s_IsF --- сорс file (полный путь),  s_fn --- выходной файлнейм, i_sb--- small or big 0 or 1
        Dim i_TB_row As Integer
        ' File.Copy with two arguments does not overwrite, so callers must delete an existing
        ' target first.
        System.IO.File.Copy(s_IsF, s_KRP_PIC_path & s_fn)

        Select Case i_sb
            Case 0
                SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_small = ? WHERE krp_in = " & i_SK_in_SEL.ToString
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_fn)
                i_TB_row = SK_Command_1.ExecuteNonQuery          ' обновление таблицы
            Case 1
                SK_Command_1.CommandText = "UPDATE Korp SET krp_IMG_big = ? WHERE krp_in = " & i_SK_in_SEL.ToString
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", s_fn)
                i_TB_row = SK_Command_1.ExecuteNonQuery          ' обновление таблицы
        End Select

        If i_TB_row = 0 Then
            MessageBox.Show("Упс! Не обновилось !", "ОШИБКА !", MessageBoxButtons.OK)
        End If

    End Sub

    ''' <summary>
    ''' i_Exe selects the box and the action: 1 and 2 act on the small picture, 3 and 4 on the big
    ''' one; 1 and 3 display a file, 2 and 4 clear the box. For example, ("a.png", 3) loads
    ''' s_KRP_PIC_path &amp; "a.png" into c_Pic_b if that file exists.
    ''' </summary>
    Private Sub p_PIC_VIS(ByVal s_File As String, ByVal i_Exe As Integer)
        ' Визуализация картинки s_File --- name file pict +  рабочий каталог  i_Exe --- рег. 1=small  3=big  2,4=(-)  --катинки 

        Dim PIC_I As PictureBox
        Dim LB_INF As Label
        Dim bt_DL As Button
        
        If i_Exe = 1 Or i_Exe = 2 Then           ' начнем с малой
            PIC_I = c_Pic_s : LB_INF = c_lb_fs : bt_DL = c_bt_sDEL
        Else                                       ' а это большая
            PIC_I = c_Pic_b : LB_INF = c_lb_fb : bt_DL = c_bt_bDEL
        End If

        If i_Exe = 1 Or i_Exe = 3 Then                    ' net-kopki
            ' The previous image is disposed first so its file handle is released before the next
            ' one is loaded.
            If Not IsNothing(PIC_I.Image) Then PIC_I.Image.Dispose() : PIC_I.Image = Nothing
            If s_File = "" Then

                ' Backslashes are turned into the platform separator so the path also resolves
                ' where "\" is not the separator.
                PIC_I.Image = Image.FromFile((s_PRG_set_path & "PIC_none.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
                LB_INF.Text = "нет" : bt_DL.Enabled = False
            Else
                If System.IO.File.Exists(s_KRP_PIC_path & s_File) Then ' файл найден
                    PIC_I.Image = Image.FromFile((s_KRP_PIC_path & s_File).Replace("\"c, IO.Path.DirectorySeparatorChar))
                    LB_INF.Text = s_File : bt_DL.Enabled = True

                Else
                    ' When the named file is missing, the "не найден" placeholder is shown, but
                    ' the name is kept, so in mode 1 the column can still be cleared.
                    PIC_I.Image = Image.FromFile((s_PRG_set_path & "PIC_NO1.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
                    LB_INF.Text = "не найден"
                End If
                ' This check overrides the enable at 596: the delete button is usable only in mode
                ' 1, whether or not the file was found.
                If i_RegSpr = 1 Then
                    bt_DL.Enabled = True
                Else
                    bt_DL.Enabled = False
                End If

            End If
        End If

        ' Disposing here releases the file lock so the caller can delete or overwrite the file.
        If i_Exe = 2 Or i_Exe = 4 Then       ' razm - картинка 
            If IsNothing(PIC_I.Image) Then   ' была ли прописана
            Else
                PIC_I.Image.Dispose()

                PIC_I.Image = Nothing
            End If
            LB_INF.Text = "-"
            bt_DL.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes a picture file while the form is locked in mode 5. It retries every 200 ms while the
    ''' file is locked, then restores the previous mode.
    ''' </summary>
    Private Sub p_PIC_DELETE(ByVal s_File As String, ByVal i_Exe As Integer)
        ' Delete FILE s_File  --- имя удаляемого файла в каталоге картинок
        '                     i_Exe --- признак, откуда 1 - из малой, 2 - из большой
        Dim i_intCT As Integer
        Dim i_STD_FZ As Integer                              ' сохраняем прежний режим 
        Dim LB_INF As Label

        i_STD_FZ = i_RegSpr
        ' The current mode is saved because frm_REG_set with mode 5 disables the controls; it is
        ' restored at the end.
        i_RegSpr = 5 : frm_REG_set()        ' выключим управление представительством
        If i_Exe = 1 Then                   ' начнем с малой
            LB_INF = c_lb_fs
        Else                      ' а это большая
            LB_INF = c_lb_fb
        End If
        i_intCT = 0
        LB_INF.BackColor = Color.Coral : LB_INF.Text = "УДАЛЕНИЕ"
        Application.DoEvents()

        ' Allows up to 30 attempts, about six seconds in total. Success sets the counter to 104 to
        ' leave the loop, so after 30 failures the counter is exactly 30 and the message at the
        ' end is shown.
        While i_intCT < 30                                   ' делаем 30 попыток
            If i_intCT > 29 Then
                MessageBox.Show(" НЕМОГУ УДАЛИТЬ ! ", "-???-")
                i_RegSpr = i_STD_FZ
            End If
            Try
                System.IO.File.Delete(s_KRP_PIC_path & s_File)
                i_intCT = 104

            Catch ex As IO.IOException
                ' file был открыт - ждем освобождения
                System.Threading.Thread.Sleep(200)
                i_intCT = i_intCT + 1
                ' DoEvents lets the UI repaint between retries.
                Application.DoEvents()

            End Try
        End While
        If i_intCT = 30 Then MessageBox.Show(" НЕМОГУ УДАЛИТЬ ! ", "-???-")
        LB_INF.BackColor = Color.LightCyan : LB_INF.Text = ""
        i_RegSpr = i_STD_FZ : frm_REG_set()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Trimmed text of two or more characters becomes a LIKE filter: "ab" gives the pattern "%ab%".
    ''' One character or none removes the filter. The first listed row is then loaded into the
    ''' detail fields.
    ''' </summary>
    Private Sub c_tb_SEARCH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_tb_SEARCH.TextChanged
        ' поиск по наименованию
        Dim s_SRCH As String = Trim(c_tb_SEARCH.Text)

        If Len(s_SRCH) > 1 Then

            ' Resetting the selection means the filtered refill does not highlight a row from
            ' before the search.
            i_SK_in_SEL = 0

            s_SQL_filter_1 = " WHERE krp_name LIKE ? "
            s_SQL_par_1 = "%" & s_SRCH & "%"
 
        Else
            s_SQL_filter_1 = ""
        End If
       
        c_sLV_KORP_POPULATE()

        If c_sLV_KORP.Items.Count > 0 Then
            ' The details follow the first listed row; its hidden id text is converted implicitly
            ' to Integer.
            i_SK_in_SEL = c_sLV_KORP.Items(0).SubItems(0).Text
            KOR_POPULATE()
        Else
            ' With no match the id is 0, so KOR_POPULATE finds no row and shows the placeholders.
            i_SK_in_SEL = 0
            KOR_POPULATE()
        End If
    End Sub

    Private Sub c_bt_SK_sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_SK_sel.Click
        ' Hands the selected name back to the caller through the shared s_PUB_1_tmp; the exit
        ' button sets it to "" instead.
        s_PUB_1_tmp = s_SK_n_SEL

        Me.Close()
    End Sub

    Private Sub c_bt_SK_exit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_SK_exit.Click
        s_PUB_1_tmp = "" : Me.Close()       ' закрыть форму
    End Sub

    ''' <summary>
    ''' Rejects the save when another row already has the same trimmed name. Otherwise it updates
    ''' the name and note of row i_SK_in_SEL and returns True only if a row was changed.
    ''' </summary>
    Private Function Save_KORP_name() As Boolean
        Dim i_par_save As Integer
        ' "krp_in <> id" keeps the row from clashing with its own unchanged name.
        SK_Command_1.CommandText = "SELECT * FROM Korp WHERE krp_in <> " & i_SK_in_SEL.ToString & " AND krp_name = ?"
        SK_Command_1.Parameters.Clear()
        SK_Command_1.Parameters.AddWithValue("?", Trim(c_tb_SK_name.Text))
        SK_Reader_1 = SK_Command_1.ExecuteReader
        If SK_Reader_1.Read() Then                ' поиск таких корп-в
            Save_KORP_name = False
            MessageBox.Show("Такой корпус существует в справочнике !", "ОШИБКА !", MessageBoxButtons.OK)
            SK_Reader_1.Close()
        Else                                        ' обновляем запись
            SK_Reader_1.Close()
            SK_Command_1.CommandText = "UPDATE Korp SET krp_name = ?, krp_note = ? WHERE krp_in = " & i_SK_in_SEL.ToString
            SK_Command_1.Parameters.Clear()
            SK_Command_1.Parameters.AddWithValue("?", Trim(c_tb_SK_name.Text))
            ' Mid keeps the first 40 characters of the trimmed note, so a 55-character note is
            ' stored as its first 40.
            SK_Command_1.Parameters.AddWithValue("?", Mid(Trim(c_tb_SH_note.Text), 1, 40))

            i_par_save = SK_Command_1.ExecuteNonQuery

            If i_par_save > 0 Then
                Save_KORP_name = True          ' удача
            Else
                Save_KORP_name = False          ' не удача
                MessageBox.Show("Чё-то не сохранилось ?!", "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If

    End Function

    ''' <summary>
    ''' Inserts a row only if no existing row has the same trimmed name. It then reads the new id
    ''' back by name, which finds one row because names are kept unique here and in Save_KORP_name.
    ''' </summary>
    Private Function ADD_KORP_name() As Boolean             ' добавляем REC в Korp
        Dim i_par_save As Integer

        SK_Command_1.CommandText = "SELECT * FROM Korp WHERE krp_name = ?"
        SK_Command_1.Parameters.Clear()
        SK_Command_1.Parameters.AddWithValue("?", Trim(c_tb_SK_name.Text))
        SK_Reader_1 = SK_Command_1.ExecuteReader
        If SK_Reader_1.Read() Then                ' поиск таких корп-в
            ADD_KORP_name = False
            MessageBox.Show("Такой корпус существует в справочнике !", "ОШИБКА !", MessageBoxButtons.OK)
            SK_Reader_1.Close()
        Else                                        ' добавляем запись
            SK_Reader_1.Close()
            SK_Command_1.CommandText = "INSERT INTO Korp (krp_name, krp_note) VALUES (?, ?) "
            SK_Command_1.Parameters.Clear()
            SK_Command_1.Parameters.AddWithValue("?", Trim(c_tb_SK_name.Text))
            SK_Command_1.Parameters.AddWithValue("?", Mid(Trim(c_tb_SH_note.Text), 1, 40))
            i_par_save = SK_Command_1.ExecuteNonQuery
            If i_par_save > 0 Then
                SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE krp_name = ? "
                SK_Command_1.Parameters.Clear()
                SK_Command_1.Parameters.AddWithValue("?", Trim(c_tb_SK_name.Text))
                ' The new id is placed in i_SK_in_SEL so the refill and reload in the caller
                ' target the new row.
                i_SK_in_SEL = SK_Command_1.ExecuteScalar        ' фиксируем IN
                ADD_KORP_name = True                    ' удача
            Else
                ADD_KORP_name = False
                MessageBox.Show("Чё-то не сохранилось ?!", "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If

    End Function

    ''' <summary>
    ''' Copies the saved name and note from the database into the list row whose hidden id matches
    ''' i_SK_in_SEL.
    ''' </summary>
    Private Sub Reread_LV()                         ' перечитка строки ListView после правки name
        SK_Command_1.CommandText = "SELECT * FROM Korp WHERE krp_in = " & i_SK_in_SEL.ToString
        SK_Command_1.Parameters.Clear()
        SK_Reader_1 = SK_Command_1.ExecuteReader
        If SK_Reader_1.Read() Then
            ' The row holding the record's id is updated in place rather than reloaded, so the
            ' list keeps its position but is not re-sorted by the new name.
            For Each LVi As ListViewItem In c_sLV_KORP.Items
                ' The hidden column holds the id as text, so it is compared with
                ' i_SK_in_SEL.ToString.
                If LVi.SubItems(0).Text = i_SK_in_SEL.ToString Then
                    LVi.SubItems(1).Text = SK_Reader_1("krp_name")
                    LVi.SubItems(2).Text = SK_Reader_1("krp_note")
                End If
            Next
        End If
        SK_Reader_1.Close()
    End Sub

End Class
