''' <summary>
''' Keeps the program's shared state (folder paths, connection strings, two OleDb connections and
''' one command object) together with helpers that query through it or work on files. Every query
''' reuses db_M1_command and one private reader, so the command needs an open connection before any
''' method runs, and each method closes the reader before the next query. Key allocation reads
''' whatever table it is given, while the subtree walks read Tree and Tree2 and leave their results
''' in the module's public lists and counters for other code. File helpers pick a free versioned
''' name, or delete a file after releasing a PictureBox's image. sub_MR_read fills ht_MR with
''' normalized marker settings and passes defaults back through DB_exe.
''' </summary>
Module Module1
    Public s_PRG_path As String
    Public s_DB_Connect_String As String
    Public s_KRP_Connect_String As String
    Public s_DB_path As String '             это путь к разделу \+s_Program_Name +\DB\
    Public s_DB_name As String 'avto.mdb  '  это имя файла 
    Public s_DB_E_pic_path As String ' путь к разделу элементов ИЗОБРАЖЕНИЙ 
    Public s_DB_D_pic_path As String  '      путь к узлам и  деталям
    Public s_DB_FILES_path As String ' путь к файлам основой БД -
    Public s_PRG_set_path As String  ' путь к  Restore NEW    - папка НАСТРОЕК
    Public s_KRP_DB_path As String  ' путь к  Restore NEW    - папка БД- КУРКУЛЯТОРА
    Public s_KRP_PIC_path As String
    Public s_KRP_DB_name As String 'avto.krp  '  это имя файла 

    Public o_DB_Connect As New OleDb.OleDbConnection
    Public o_KRP_Connect As New OleDb.OleDbConnection
    Public i_PUB_1_tmp As Int32
    Public s_PUB_1_tmp As String
    Public s_PUB_2_tmp As String
    Public ht_PUB_tmp As New Hashtable
    ''' <summary>
    ''' Filled by Set_Node1_sColl: the chosen Tree node first, then its descendants level by level.
    ''' i_N1_niz_count holds the length produced by the last non-empty call, and col_Node2_niz with
    ''' i_N2_niz_count work the same way for Tree2.
    ''' </summary>
    Public col_Node1_niz As New ArrayList
    Public col_Node2_niz As New ArrayList
    ''' <summary>
    ''' Marker settings keyed by Var_; after sub_MR_read the *_set entries hold Booleans while
    ''' *_name and *_type stay strings.
    ''' </summary>
    Public ht_MR As New Hashtable
    Public i_N1_niz_count As Int32
    Public i_N2_niz_count As Int32
    ''' <summary>
    ''' Every query below overwrites this command's CommandText, so it must have an open connection
    ''' assigned before any of these methods is called.
    ''' </summary>
    Public db_M1_command As New OleDb.OleDbCommand
    ''' <summary>
    ''' Shared by all methods; each one closes it before the command is reused for another query.
    ''' </summary>
    Private db_M1_Reader As OleDb.OleDbDataReader
    Private s_M1_txt As String

    ''' <summary>
    ''' Returns a new integer key for column s_ni_Index of s_ni_Table, or 0 when none is given: the
    ''' table is over the limit, the count equals 2147483640 exactly, or any exception occurs. Table
    ''' and column names are pasted into the SQL text as given.
    ''' </summary>
    Function fn_New_IN(ByVal s_ni_Table As String, ByVal s_ni_Index As String) As Integer
        Dim i_ni_Count As Int32
        fn_New_IN = 0
        Try
            db_M1_command.CommandText = "SELECT Count(*) FROM " + s_ni_Table
            ' The row count picks the branch; the 2147483640 bound sits just under Int32.MaxValue
            ' so that a key plus one still fits CInt.
            i_ni_Count = CInt(db_M1_command.ExecuteScalar)        '  Число записей в таблице tree
            'ВСТАВКА новой записи с присвоением нового заначения  IN
            Select Case i_ni_Count
                Case 0 'nullable -- пусто
                    fn_New_IN = 1
                Case Is < 2147483640
                    'Дело в том, что тип Empty *всегда * вернет ноль, 
                    'если он применяется к столбцу, состоящему не только из чисел, 
                    'например строки или объекты.
                    'попробуем определить 
                    db_M1_command.CommandText = "SELECT Max(" + s_ni_Index + ") FROM " + s_ni_Table
                    ' Usual case is max + 1, e.g. keys 1, 2, 5 give count 3 and max 5, so the
                    ' result is 6; gaps below the maximum are not reused here.
                    Dim dc_ni_Count As Decimal = db_M1_command.ExecuteScalar

                    ' Near the Int32 limit, max + 1 would overflow, so the keys are scanned in
                    ' ascending order for the lowest one missing, counting from 1.
                    If dc_ni_Count > 2147483640 Then
                        db_M1_command.CommandText = "SELECT " + s_ni_Index + " As in_II FROM " + s_ni_Table + " ORDER BY " + s_ni_Index
                        db_M1_Reader = db_M1_command.ExecuteReader
                        Dim dc_Rez As Decimal = 1
                        Try
                            db_M1_Reader.Read()
                            ' Stops at the first key that differs from the counter: with keys 1,
                            ' 2, 4 the counter matches 1 and 2, then 3 meets 4 and 3 is returned.
                            ' Reading past the last row makes Item throw; the Finally closes the
                            ' reader and the outer Catch turns that into 0.
                            While dc_Rez = db_M1_Reader.Item("in_II")
                                dc_Rez = dc_Rez + 1
                                db_M1_Reader.Read()
                            End While
                        Finally
                            db_M1_Reader.Close()
                        End Try
                        fn_New_IN = CInt(dc_Rez)
                    Else
                        fn_New_IN = CInt(dc_ni_Count + 1)
                    End If
                ' Only the message is shown; the result stays 0.
                Case Is > 2147483640
                    MessageBox.Show("Таблица " + s_ni_Table + " полная ! Нет возможности добавить запись !", "ОШИБКА !", MessageBoxButtons.OK)
            End Select
        Catch ex As Exception
            fn_New_IN = 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a name from s__fn that is free in folder s_PATH_fn. Backslash, slash, dot and star
    ''' become underscores, then "_v", the lowest free counter from 0, and s_rsh are appended: "a.b"
    ''' with ".png" gives "a_b_v0.png", or "a_b_v1.png" if that exists. s_PATH_fn is joined without
    ''' a separator, so it must end with one, and s_rsh must carry its own dot; only the name is
    ''' returned.
    ''' </summary>
    Public Function f_File_New_Name(ByVal s_PATH_fn As String, ByVal s__fn As String, ByVal s_rsh As String) As String
        ' сервисная функция - проверяет точки входа  , и начинает пермиенование файла 
        'для предотвращения ошибок записи в базу
        Dim i__count As Int32 = 0

        f_File_New_Name = s__fn
        f_File_New_Name = Replace(f_File_New_Name, "\", "_", , , CompareMethod.Binary)
        f_File_New_Name = Replace(f_File_New_Name, "/", "_", , , CompareMethod.Binary)
        f_File_New_Name = Replace(f_File_New_Name, ".", "_", , , CompareMethod.Binary)
        f_File_New_Name = Replace(f_File_New_Name, "*", "_", , , CompareMethod.Binary)
        ' Each pass checks the disk, so the name is free only at the moment of the check.
        While IO.File.Exists(s_PATH_fn + f_File_New_Name + "_v" + i__count.ToString + s_rsh)
            i__count = i__count + 1
        End While
        f_File_New_Name = f_File_New_Name + "_v" + i__count.ToString + s_rsh

    End Function
    ''' <summary>
    ''' Deletes s_File after freeing co_PIC's image, retrying while the file stays locked; the box
    ''' ends with no image.
    ''' </summary>
    Public Sub pP_PIC_DELETE(ByVal s_File As String, ByVal co_PIC As PictureBox)
        ' сервисная функция -  ОЧИСТКА ссылки и файла
        Dim Exr As IO.IOException
        ' An Image made by Image.FromFile keeps its file locked until disposed, so the current
        ' picture is released before deletion is attempted.
        If IsNothing(co_PIC.Image) Then
        Else
            co_PIC.Image.Dispose()
            co_PIC.Image = Nothing
        End If
        ' A placeholder from the settings folder is shown meanwhile, with backslashes swapped for
        ' the platform separator; this throws if that file is absent.
        co_PIC.Image = Image.FromFile((s_PRG_set_path + "PIC_NO1.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
        Application.DoEvents()
        ' Up to 30 attempts 200 ms apart, about 6 seconds in all; the warning appears just before
        ' the 30th try. Setting i5 to 104 after a successful delete ends the loop.
        Dim i5 As Int32 = 1
        While i5 < 31
            If i5 > 29 Then MessageBox.Show(" НЕМОГУ УДАЛИТЬ ! ", "-???-")
            Try
                IO.File.Delete((s_File))
                i5 = 104
            Catch Exr
                System.Threading.Thread.Sleep(200)
                i5 += 1
                Application.DoEvents()
            End Try
        End While
        Application.DoEvents()
        ' The placeholder is disposed too, which is why the box ends empty.
        If IsNothing(co_PIC.Image) Then
        Else
            co_PIC.Image.Dispose()
            co_PIC.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Collects s_Nsel and all its Tree descendants breadth-first. The list doubles as the queue:
    ''' i_tmp_i points at the next node to expand and i_tmp_count is the list length. With b_TTS
    ''' True only the node itself is kept (count 1). An empty s_Nsel clears the list but leaves
    ''' i_N1_niz_count unchanged, and non-numeric text makes CInt throw.
    ''' </summary>
    Public Sub Set_Node1_sColl(ByVal s_Nsel As String, ByVal b_TTS As Boolean)
        Dim i_tmp_count As Int32 = 1
        Dim i_tmp_i As Integer = 1
        col_Node1_niz.Clear()                                                             '1
        If s_Nsel = "" Then Exit Sub                                                      '1
        col_Node1_niz.Add(CInt(s_Nsel))                                                   '1
        If b_TTS Then
        Else
            ' Example: node 5 has children 7 and 8, and 9 sits under 7. Pass 1 adds 7 and 8 (count
            ' 3), pass 2 adds 9 (count 4), passes 3 and 4 find nothing, so the list is 5, 7, 8, 9.
            While i_tmp_i <= i_tmp_count                                                  '2 массив ! + вычитание
                db_M1_command.CommandText = "SELECT tr_in FROM Tree WHERE tr_in_parent = " + CStr(col_Node1_niz.Item(i_tmp_i - 1)) '3
                db_M1_Reader = db_M1_command.ExecuteReader
                While db_M1_Reader.Read                                                   '4
                    col_Node1_niz.Add(db_M1_Reader.Item("tr_in"))                         '5
                    i_tmp_count = i_tmp_count + 1                                         '6 увеличение 
                End While                                                                 '4
                ' Closing here is required because the same command runs the next child query.
                db_M1_Reader.Close()
                i_tmp_i = i_tmp_i + 1
            End While                                                                     '2 массив !
        End If
        i_N1_niz_count = i_tmp_count
    End Sub
    ''' <summary>
    ''' Same walk as Set_Node1_sColl, but over table Tree2, filling col_Node2_niz and
    ''' i_N2_niz_count.
    ''' </summary>
    Public Sub Set_Node2_sColl(ByVal s_Nsel As String, ByVal b_TTS As Boolean)
        Dim i_tmp_count As Int32 = 1
        Dim i_tmp_i As Integer = 1
        col_Node2_niz.Clear()                                                             '1
        If s_Nsel = "" Then Exit Sub                                                      '1
        col_Node2_niz.Add(CInt(s_Nsel))                                                   '1
        If b_TTS Then
        Else
            While i_tmp_i <= i_tmp_count                                                  '2 массив ! + вычитание
                db_M1_command.CommandText = "SELECT tr_in FROM Tree2 WHERE tr_in_parent = " + CStr(col_Node2_niz.Item(i_tmp_i - 1)) '3
                db_M1_Reader = db_M1_command.ExecuteReader
                While db_M1_Reader.Read                                                   '4
                    col_Node2_niz.Add(db_M1_Reader.Item("tr_in"))                         '5
                    i_tmp_count = i_tmp_count + 1                                         '6 увеличение 
                End While                                                                 '4
                db_M1_Reader.Close()
                i_tmp_i = i_tmp_i + 1
            End While                                                                     '2 массив !
        End If
        i_N2_niz_count = i_tmp_count
    End Sub

    ''' <summary>
    ''' Loads each Setting row whose Var_ starts with EM1_, EM2_, DM1_ or DM2_ into ht_MR. For each
    ''' prefix it then makes sure _name, _set and _type exist, passing the defaults "-?-", "0" and
    ''' "0" to DB_exe.DBpr__MR_SET_add and storing them in ht_MR.
    ''' </summary>
    Public Sub sub_MR_read()
        db_M1_command.CommandText = "SELECT * FROM Setting WHERE Var_ LIKE 'EM1_%' OR Var_ LIKE 'EM2_%' OR Var_ LIKE 'DM1_%' OR Var_ LIKE 'DM2_%' "
        db_M1_Reader = db_M1_command.ExecuteReader
        While db_M1_Reader.Read
            ht_MR.Item(db_M1_Reader.Item("Var_")) = db_M1_Reader.Item("Value_")
        End While
        db_M1_Reader.Close()

        If ht_MR.ContainsKey("EM1_name") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM1_name", "-?-", "Элементы - Маркер 1 -  наименование")
            ht_MR.Item("EM1_name") = "-?-"
        End If
        If ht_MR.ContainsKey("EM1_set") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM1_set", "0", "Элементы - Маркер 1 -  использавание")
            ht_MR.Item("EM1_set") = "0"
        End If
        If ht_MR.ContainsKey("EM1_type") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM1_type", "0", "Элементы - Маркер 1 - ТИП  1=множ.выбор")
            ht_MR.Item("EM1_type") = "0"
        End If
        '                                                       Применение созданных данных
        Dim s_setup As String
        ' The "0"/"1" text becomes a Boolean. Any other value becomes False and "0" is sent
        ' through DBpr__MR_SET_VAR_edit, so later code reads _set as True/False rather than text.
        s_setup = ht_MR.Item("EM1_set")
        ht_MR.Remove("EM1_set")
        'изменения  ________________________      Тип 1  ___________ 
        Select Case s_setup
            Case "0" : ht_MR.Item("EM1_set") = False
            Case "1" : ht_MR.Item("EM1_set") = True
            Case Else : ht_MR.Item("EM1_set") = False : DB_exe.DBpr__MR_SET_VAR_edit("EM1_set", "0", "Элементы - Маркер 1 -  использавание")
        End Select

        ' The type stays a string but is limited to "0" or "1"; anything else is reset to "0" in
        ' ht_MR and through DBpr__MR_SET_VAR_edit.
        If (ht_MR.Item("EM1_type") = "0") Or (ht_MR.Item("EM1_type") = "1") Then
        Else
            DB_exe.DBpr__MR_SET_VAR_edit("EM1_type", "0", "Элементы - Маркер 1 - ТИП  1=множ.выбор")
            ht_MR.Item("EM1_type") = "0"
        End If


        ' The same three checks and the two normalizations repeat for EM2, then for DM1 and DM2,
        ' each prefix handled on its own.
        If ht_MR.ContainsKey("EM2_name") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM2_name", "-?-", "Элементы - Маркер 2 -  наименование")
            ht_MR.Item("EM2_name") = "-?-"
        End If
        If ht_MR.ContainsKey("EM2_set") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM2_set", "0", "Элементы - Маркер 2 -  использавание")
            ht_MR.Item("EM2_set") = "0"
        End If
        If ht_MR.ContainsKey("EM2_type") Then
        Else
            DB_exe.DBpr__MR_SET_add("EM2_type", "0", "Элементы - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("EM2_type") = "0"
        End If

        s_setup = ht_MR.Item("EM2_set")
        ht_MR.Remove("EM2_set")
        Select Case s_setup
            Case "0" : ht_MR.Item("EM2_set") = False
            Case "1" : ht_MR.Item("EM2_set") = True
            Case Else : ht_MR.Item("EM2_set") = False : DB_exe.DBpr__MR_SET_VAR_edit("EM2_set", "0", "Элементы - Маркер 2 -  использавание")
        End Select

        If (ht_MR.Item("EM2_type") = "0") Or (ht_MR.Item("EM2_type") = "1") Then
        Else
            DB_exe.DBpr__MR_SET_VAR_edit("EM2_type", "0", "Элементы - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("EM2_type") = "0"
        End If

        If ht_MR.ContainsKey("DM1_name") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM1_name", "-?-", "деталь - Маркер 2 -  наименование")
            ht_MR.Item("DM1_name") = "-?-"
        End If
        If ht_MR.ContainsKey("DM1_set") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM1_set", "0", "деталь - Маркер 2 -  использавание")
            ht_MR.Item("DM1_set") = "0"
        End If
        If ht_MR.ContainsKey("DM1_type") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM1_type", "0", "деталь - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("DM1_type") = "0"
        End If
        s_setup = ht_MR.Item("DM1_set")
        ht_MR.Remove("DM1_set")
        Select Case s_setup
            Case "0" : ht_MR.Item("DM1_set") = False
            Case "1" : ht_MR.Item("DM1_set") = True
            Case Else : ht_MR.Item("DM1_set") = False : DB_exe.DBpr__MR_SET_VAR_edit("DM1_set", "0", "деталь - Маркер 2 -  использавание")
        End Select

        If (ht_MR.Item("DM1_type") = "0") Or (ht_MR.Item("DM1_type") = "1") Then
        Else
            DB_exe.DBpr__MR_SET_VAR_edit("DM1_type", "0", "деталь - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("DM1_type") = "0"
        End If

        If ht_MR.ContainsKey("DM2_name") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM2_name", "-?-", "деталь - Маркер 2 -  наименование")
            ht_MR.Item("DM2_name") = "-?-"
        End If
        If ht_MR.ContainsKey("DM2_set") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM2_set", "0", "деталь - Маркер 2 -  использавание")
            ht_MR.Item("DM2_set") = "0"
        End If
        If ht_MR.ContainsKey("DM2_type") Then
        Else
            DB_exe.DBpr__MR_SET_add("DM2_type", "0", "деталь - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("DM2_type") = "0"
        End If
        '                                                       Применение созданных данных
        s_setup = ht_MR.Item("DM2_set")
        ht_MR.Remove("DM2_set")
        Select Case s_setup
            Case "0" : ht_MR.Item("DM2_set") = False
            Case "1" : ht_MR.Item("DM2_set") = True
            Case Else : ht_MR.Item("DM2_set") = False : DB_exe.DBpr__MR_SET_VAR_edit("DM2_set", "0", "деталь - Маркер 2 -  использавание")
        End Select

        ' After this last check all four prefixes have a _name, a Boolean _set and a _type of "0"
        ' or "1" in ht_MR.
        If (ht_MR.Item("DM2_type") = "0") Or (ht_MR.Item("DM2_type") = "1") Then
        Else
            DB_exe.DBpr__MR_SET_VAR_edit("DM2_type", "0", "деталь - Маркер 2 - ТИП  1=множ.выбор")
            ht_MR.Item("DM2_type") = "0"
        End If
    End Sub

End Module
