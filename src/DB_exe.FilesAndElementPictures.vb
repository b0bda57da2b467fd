' Manages the files, web links and pictures attached to elements. It works on rows in
' Element_files (type F for a stored file, W for a link) and Element_SH (pictures), and on the
' matching files in s_DB_FILES_path and s_DB_E_pic_path. Every function reads its inputs from the
' shared ht_PUB_EX table and puts its error text in ht_PUB_EX ERR_COMENT. All of them run SQL
' through the one shared EX_command_1 and use the module variables i_new_IN and i_Rec_cnt, so
' calls must not overlap. Each returns True on success and False on failure, and most write an
' opening log entry with code 1 and a closing one with 9 on success or 8 on failure.
Imports System.IO

Partial Module DB_exe

#Region "DB_files  DBpr__FILE_..."
    ''' <summary>
    ''' Links a file already in s_DB_FILES_path to element EL_IN as a type F row of Element_files
    ''' with an empty note. The same element and file name may be linked only once. sh_EXP1 is not
    ''' read.
    ''' </summary>
    Public Function DBpr__FILE_EL_SEL(ByVal sh_EXP1 As Short) As Boolean
        DBpr__FILE_EL_SEL = True
        ' ERR_COMENT is cleared at the start so a message left by an earlier call is not read as
        ' this call's reason.
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        DB__LOG_FILE_WriteText(1, "ELEMENT.FILE. SEL  ", "", "")
        'проверки
        If HT_KEY_inspect("EL_IN") = False Then
            ' These early exits come before Try, so they write the failure log code 8 themselves;
            ' the Finally block below does not cover them.
            DBpr__FILE_EL_SEL = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        ' A_FILE_PATH is set to the files folder before the name check; this function does not
        ' read it back.
        ht_PUB_EX.Item("A_FILE_PATH") = s_DB_FILES_path
        If HT_KEY_inspect("A_FILE_NAME") = False Then
            DBpr__FILE_EL_SEL = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        Try
            ' EL_IN is joined into the SQL text, while the file name goes through the ? parameter.
            ' Example: if element 5 is already linked to a.pdf, the count is 1 and the ERR-009
            ' branch is taken.
            EX_command_1.CommandText = "SELECT Count(*) FROM Element_files WHERE ef_el_in = " & ht_PUB_EX.Item("EL_IN") & " AND ef_file = ?"
            EX_command_1.Parameters.Clear()
            ' Appending "" turns a missing (Nothing) name into an empty string, so the parameter
            ' is never given Nothing.
            EX_command_1.Parameters.AddWithValue("@ef_file", ht_PUB_EX.Item("A_FILE_NAME") & "")
            i_Rec_cnt = EX_command_1.ExecuteScalar
            If i_Rec_cnt > 0 Then
                DBpr__FILE_EL_SEL = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. Эта картинка уже используется с этим элементом."
            Else
                ' i_new_IN is reset to 0 first so that, if fn_New_IN throws, the shared variable
                ' does not keep a key from an earlier call. Any result of 0 or below is treated as
                ' no key and reported as ERR-008.
                i_new_IN = 0
                i_new_IN = fn_New_IN("Element_files", "ef_in")
                If i_new_IN > 0 Then
                    ' ef_type 'F' marks a stored file; DBpr__FILE_EL_DELETE reads this column to
                    ' decide whether a file on disk may be removed.
                    EX_SQLtxt = "INSERT INTO Element_files (ef_in, ef_el_in, ef_note, ef_file, ef_type) VALUES ( " & i_new_IN.ToString & ", " & ht_PUB_EX.Item("EL_IN").ToString & ", '', ?, 'F') "
                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@ef_file", ht_PUB_EX.Item("A_FILE_NAME") & "")
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery
                    ' ExecuteNonQuery returns the number of rows inserted; 0 is reported as
                    ' ERR-011 rather than thrown.
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Element_FILES", "NEW RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(5, "ef_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "ef_el_in", ht_PUB_EX.Item("EL_IN"), s_EL_Name)
                        DB__LOG_FILE_WriteText(5, "ef_file", ht_PUB_EX.Item("A_FILE_NAME"), "")
                        DB__LOG_FILE_WriteText(5, "ef_type", "F", "")
                    Else
                        DBpr__FILE_EL_SEL = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                    End If
                Else
                    DBpr__FILE_EL_SEL = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                End If
            End If
            ' Exit Function inside Try still runs the Finally block, which clears the parameters
            ' and writes the closing log entry.
            Exit Function
        Catch ExA As Exception
            DBpr__FILE_EL_SEL = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__FILE_EL_SEL \" & ExA.Message
        Finally
            ' Parameters are cleared on every path so the next function that reuses EX_command_1
            ' starts without a leftover ? value.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__FILE_EL_SEL = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Adds a web link (type W) for element EL_IN, storing the address in ef_file and TXT_NOTE in
    ''' ef_note. A_FILE_NAME is checked only by length, not by HT_KEY_inspect. No duplicate check is
    ''' made, so the same link can be added twice.
    ''' </summary>
    Public Function DBpr__FILE_EL_WWW(ByVal sh_EXP1 As Short) As Boolean
        DBpr__FILE_EL_WWW = True
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        DB__LOG_FILE_WriteText(1, "ELEMENT.FILE. ADD url  ", "", "")
        'проверки
        If HT_KEY_inspect("EL_IN") = False Then
            DBpr__FILE_EL_WWW = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        If HT_KEY_inspect("TXT_NOTE") = False Then
            DBpr__FILE_EL_WWW = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try
            ' Len of a missing item (Nothing) is 0, so an absent name fails here too. Example:
            ' "abc" has length 3 and is refused with ERR-007, while "a.ru" has length 4 and
            ' passes.
            If Len(ht_PUB_EX.Item("A_FILE_NAME")) < 4 Then
                DBpr__FILE_EL_WWW = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-007 - Ошибочное значение. Короткая строка "
            Else
                i_new_IN = 0
                i_new_IN = fn_New_IN("Element_files", "ef_in")
                If i_new_IN > 0 Then
                    ' The two ? marks are filled in the order the parameters are added, ef_file
                    ' then ef_note, so that order must follow the column list.
                    EX_SQLtxt = "INSERT INTO Element_files (ef_in, ef_file, ef_note, ef_type, ef_el_in) VALUES (" & i_new_IN.ToString & ", ?, ?, 'W', " & ht_PUB_EX.Item("EL_IN") & " ) "
                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@ef_file", ht_PUB_EX.Item("A_FILE_NAME") & "")
                    EX_command_1.Parameters.AddWithValue("@ef_note", ht_PUB_EX.Item("TXT_NOTE") & "")
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Element_files", "NEW RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(5, "ef_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "ef_el_in", ht_PUB_EX.Item("EL_IN"), s_EL_Name)
                        DB__LOG_FILE_WriteText(5, "ef_file", ht_PUB_EX.Item("A_FILE_NAME"), "")
                        DB__LOG_FILE_WriteText(5, "ef_type", "W", "")
                    Else
                        DBpr__FILE_EL_WWW = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                    End If
                Else
                    DBpr__FILE_EL_WWW = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                End If
            End If
            Exit Function
        Catch ExA As Exception
            DBpr__FILE_EL_WWW = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__FILE_EL_WWW \" & ExA.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__FILE_EL_WWW = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Replaces the note of the one Element_files row chosen by FILE_IN. A_FILE_NAME is taken from
    ''' s_INSP_T1 after the FILE_IN check and is used only in the log line.
    ''' </summary>
    Public Function DBpr__FILE_EL_NOTE(ByVal sh_EXP1 As Short) As Boolean
        DBpr__FILE_EL_NOTE = True
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        DB__LOG_FILE_WriteText(1, "ELEMENT.FILE. EDIT  ", "", "")
        'проверки
        If HT_KEY_inspect("FILE_IN") = False Then
            DBpr__FILE_EL_NOTE = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        ht_PUB_EX.Item("A_FILE_NAME") = s_INSP_T1

        If HT_KEY_inspect("TXT_NOTE") = False Then
            DBpr__FILE_EL_NOTE = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        Try
            'UPDATE 
            EX_SQLtxt = "UPDATE Element_files SET ef_note = ? WHERE ef_in = " & ht_PUB_EX.Item("FILE_IN")

            EX_command_1.CommandText = EX_SQLtxt
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@ef_note", ht_PUB_EX.Item("TXT_NOTE") & "")
            ' A FILE_IN that matches no row updates 0 rows and ends as ERR-011, not as an
            ' exception.
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            If i_Rec_cnt > 0 Then
                DB__LOG_FILE_WriteText(3, "Element_files", "EDIT RECORD", i_Rec_cnt.ToString)
                DB__LOG_FILE_WriteText(4, "ef_in", ht_PUB_EX.Item("FILE_IN"), ht_PUB_EX.Item("A_FILE_NAME"))
                DB__LOG_FILE_WriteText(7, "ef_note", ht_PUB_EX.Item("TXT_NOTE"), "")

            Else
                DBpr__FILE_EL_NOTE = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
            End If
            Exit Function
        Catch ExA As Exception
            DBpr__FILE_EL_NOTE = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__FILE_EL_NOTE \" & ExA.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__FILE_EL_NOTE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function
    Public Function DBpr__FILE_EL_DELETE(ByVal sh_EXP1 As Short) As Boolean
        DBpr__FILE_EL_DELETE = True
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        Dim s_ef_type As String
        If sh_EXP1 = 0 Then DB__LOG_FILE_WriteText(1, "ELEMENT.FILE. DELETE  ", "", "")
        'проверки
        If HT_KEY_inspect("FILE_IN") = False Then
            DBpr__FILE_EL_DELETE = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        ' The file name comes from s_INSP_T1, not from the row's ef_file. It names both the file
        ' to delete and the value counted for other elements.
        ht_PUB_EX.Item("A_FILE_NAME") = s_INSP_T1
        Dim b_Fakt_delete_f As Boolean
        Try
            'проверка
            EX_command_1.CommandText = "SELECT * FROM Element_files WHERE ef_in = " & ht_PUB_EX.Item("FILE_IN")
            ' No parameter is added for this query, so it relies on the Parameters list being
            ' empty, which the Finally block of each function here ensures.
            EX_Reader_1 = EX_command_1.ExecuteReader
            If EX_Reader_1.Read Then
                s_ef_type = EX_Reader_1.Item("ef_type")
                ' EL_IN is overwritten with the row's own element, so the later count excludes
                ' exactly that element, whatever the caller passed.
                ht_PUB_EX.Item("EL_IN") = EX_Reader_1.Item("ef_el_in")
                ' The reader is closed on both branches before EX_command_1 runs again, because a
                ' command cannot execute while a reader is still open on its connection.
                EX_Reader_1.Close()
            Else
                EX_Reader_1.Close()
                DBpr__FILE_EL_DELETE = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись. Ef_in = " & ht_PUB_EX.Item("FILE_IN")
                Exit Function
            End If
            ' A link row (W) has no file on disk, so it goes straight to the row delete.
            If s_ef_type = "W" Then
                b_Fakt_delete_f = True
            Else
                '-проверка наличия дублей файлов 
                EX_command_1.CommandText = "SELECT Count(*) FROM Element_files WHERE ef_file = ? AND ef_el_in <> " & ht_PUB_EX.Item("EL_IN")
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@ef_file", ht_PUB_EX.Item("A_FILE_NAME") & "")
                i_Rec_cnt = EX_command_1.ExecuteScalar
                EX_command_1.Parameters.Clear()
                ' Only rows of other elements with the same name are counted. Example: a.pdf is
                ' linked to elements 5 and 7. Deleting element 5's row counts 1, so the file stays
                ' and only the row goes. Deleting the last link counts 0, so the file is removed.
                If i_Rec_cnt = 0 Then
                    ' File.Delete does not throw when the file is already gone, so the File.Exists
                    ' check after it decides success. If the file still exists, the row is kept
                    ' and False is returned without an ERR_COMENT text.
                    File.Delete(s_DB_FILES_path & ht_PUB_EX.Item("A_FILE_NAME"))
                    If File.Exists(s_DB_FILES_path & ht_PUB_EX.Item("A_FILE_NAME")) = True Then
                        b_Fakt_delete_f = False
                        DB__LOG_FILE_WriteText(2, "NOT Delete file: {" & ht_PUB_EX.Item("A_FILE_NAME") & "}", "", "")
                        DBpr__FILE_EL_DELETE = False
                    Else
                        b_Fakt_delete_f = True
                        DB__LOG_FILE_WriteText(2, "File deleted: {" & ht_PUB_EX.Item("A_FILE_NAME") & "}", "", "")
                    End If
                Else
                    b_Fakt_delete_f = True
                End If

            End If
            ' b_Fakt_delete_f is True on every path except a file that survived File.Delete. The
            ' row is therefore removed only once the file is gone or is still needed by another
            ' element.
            If b_Fakt_delete_f = True Then
                EX_command_1.CommandText = "DELETE FROM Element_files WHERE ef_in = " & ht_PUB_EX.Item("FILE_IN")
                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                If i_Rec_cnt = 0 Then
                    DBpr__FILE_EL_DELETE = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
                Else
                    DB__LOG_FILE_WriteText(3, "Element_files", "DELETE RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Ef_in", ht_PUB_EX.Item("FILE_IN"), "")
                End If
            Else
            End If

            Exit Function
        Catch ExA As Exception
            DBpr__FILE_EL_DELETE = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__FILE_EL_DELETE \" & ExA.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__FILE_EL_DELETE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                If sh_EXP1 = 0 Then DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function
#End Region

#Region "DB_element_picture  DBpr__PIC_EL_..."
    ''' <summary>
    ''' Copies a picture from A_FILE_PATH &amp; A_FILE_NAME into s_DB_E_pic_path under a new name
    ''' and records it as an Element_SH row numbered PIC_EN for element EL_IN. The key is obtained
    ''' before the copy, so a key failure leaves the disk untouched.
    ''' </summary>
    Public Function DBpr__PIC_EL_ADD(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_EL_ADD = True
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        DB__LOG_FILE_WriteText(1, "ELEMENT.PICTURE. ADD  ", "", "")
        'проверки
        If HT_KEY_inspect("EL_IN") = False Then
            DBpr__PIC_EL_ADD = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        If HT_KEY_inspect("A_FILE_PATH") = False Then
            DBpr__PIC_EL_ADD = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        If HT_KEY_inspect("A_FILE_NAME") = False Then
            DBpr__PIC_EL_ADD = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        If HT_KEY_inspect("PIC_EN") = False Then
            DBpr__PIC_EL_ADD = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        'INSERT
        Dim s_file_name_new As String = ""
        Dim s_ext As String

        Try
            i_new_IN = 0
            i_new_IN = fn_New_IN("Element_SH", "ish_in")
            If i_new_IN > 0 Then
                ' Example: s_EL_Name "Valve 3/4", EL_IN 12 and PIC_EN 2 with source photo.jpg give
                ' "Valve 3_4_E12_n2.jpg" after the replacements and the extension below. s_EL_Name
                ' is read from module state, not from ht_PUB_EX.
                s_file_name_new = s_EL_Name + "_E" + ht_PUB_EX.Item("EL_IN").ToString + "_n" & ht_PUB_EX.Item("PIC_EN")

                ' The characters \ / : < > ? * | " are replaced with "_". Without this, the element name
                ' could not be used as part of a file name.
                s_file_name_new = Replace(s_file_name_new, "\", "_")
                s_file_name_new = Replace(s_file_name_new, "/", "_")
                s_file_name_new = Replace(s_file_name_new, ":", "_")
                s_file_name_new = Replace(s_file_name_new, "<", "_")
                s_file_name_new = Replace(s_file_name_new, ">", "_")
                s_file_name_new = Replace(s_file_name_new, "?", "_")
                s_file_name_new = Replace(s_file_name_new, "*", "_")
                s_file_name_new = Replace(s_file_name_new, "|", "_")
                s_file_name_new = Replace(s_file_name_new, """", "_")

                ' Extension includes the leading dot and is empty when the source name has none,
                ' in which case the new name also has no extension.
                s_ext = FileIO.FileSystem.GetFileInfo(ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME")).Extension

                s_file_name_new = s_file_name_new + s_ext

                ' The copy runs before the row is inserted. File.Copy without overwrite throws if
                ' the target name already exists. The Catch then returns False with ERR-100,
                ' and no Element_SH row is written.
                File.Copy(ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME"), s_DB_E_pic_path + s_file_name_new)
                DB__LOG_FILE_WriteText(2, "Copy file: {" & ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME") & "} --> {" & s_DB_E_pic_path & s_file_name_new & "}", "", "")

                ' PIC_EN goes into the SQL text unquoted as ish_nom, so it must be a plain number.
                ' ish_files stores only the new name, without the folder.
                EX_SQLtxt = "INSERT INTO Element_SH (ish_in, ish_el_in, ish_nom, ish_note, ish_files) VALUES (" & i_new_IN.ToString & ", " & ht_PUB_EX.Item("EL_IN").ToString & ", " & ht_PUB_EX.Item("PIC_EN") & ", '', ?) "
                EX_command_1.CommandText = EX_SQLtxt
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@ish_files", s_file_name_new)
                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "Element_SH", "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(5, "ish_in", i_new_IN, "")
                    DB__LOG_FILE_WriteText(5, "ish_el_in", ht_PUB_EX.Item("EL_IN"), s_EL_Name)
                    DB__LOG_FILE_WriteText(5, "ish_nom", ht_PUB_EX.Item("PIC_EN"), "")
                    DB__LOG_FILE_WriteText(5, "ish_files", s_file_name_new, "")
                Else
                    DBpr__PIC_EL_ADD = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                End If
            Else
                DBpr__PIC_EL_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
            End If
            Exit Function
        Catch ExA As Exception
            DBpr__PIC_EL_ADD = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_EL_ADD \" & ExA.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_EL_ADD = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Links a picture already in s_DB_E_pic_path to element EL_IN as an Element_SH row numbered
    ''' PIC_EN, without copying anything. The same element and file name may be linked only once
    ''' (ERR-009). The same PIC_EN may be used again, since only the file name is checked.
    ''' </summary>
    Public Function DBpr__PIC_EL_SEL(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_EL_SEL = True
        ht_PUB_EX.Item("ERR_COMENT") = "" 'обнуление
        DB__LOG_FILE_WriteText(1, "ELEMENT.PICTURE. ADD (sel.)  ", "", "")
        'проверки
        If HT_KEY_inspect("EL_IN") = False Then
            DBpr__PIC_EL_SEL = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        ' A_FILE_PATH is set to the pictures folder rather than checked; only A_FILE_NAME is
        ' stored, in ish_files.
        ht_PUB_EX.Item("A_FILE_PATH") = s_DB_E_pic_path
        If HT_KEY_inspect("A_FILE_NAME") = False Then
            DBpr__PIC_EL_SEL = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        If HT_KEY_inspect("PIC_EN") = False Then
            DBpr__PIC_EL_SEL = False : DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If
        Try
            EX_command_1.CommandText = "SELECT Count(*) FROM Element_SH WHERE ish_el_in = " & ht_PUB_EX.Item("EL_IN") & " AND ish_files = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@ish_files", ht_PUB_EX.Item("A_FILE_NAME") & "")
            i_Rec_cnt = EX_command_1.ExecuteScalar
            If i_Rec_cnt > 0 Then
                DBpr__PIC_EL_SEL = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. Эта картинка уже используется с этим элементом."
            Else
                i_new_IN = 0
                i_new_IN = fn_New_IN("Element_SH", "ish_in")
                If i_new_IN > 0 Then
                    ' This is the same insert as in DBpr__PIC_EL_ADD, except that ish_files holds
                    ' A_FILE_NAME as given, with no renaming.
                    EX_SQLtxt = "INSERT INTO Element_SH (ish_in, ish_el_in, ish_nom, ish_note, ish_files) VALUES (" & i_new_IN.ToString & ", " & ht_PUB_EX.Item("EL_IN").ToString & ", " & ht_PUB_EX.Item("PIC_EN") & ", '', ?) "
                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@ish_files", ht_PUB_EX.Item("A_FILE_NAME") & "")
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Element_SH", "NEW RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(5, "ish_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "ish_el_in", ht_PUB_EX.Item("EL_IN"), s_EL_Name)
                        DB__LOG_FILE_WriteText(5, "ish_nom", ht_PUB_EX.Item("PIC_EN"), "")
                        DB__LOG_FILE_WriteText(5, "ish_files", ht_PUB_EX.Item("A_FILE_NAME"), "")
                    Else
                        DBpr__PIC_EL_SEL = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                    End If
                Else
                    DBpr__PIC_EL_SEL = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                End If
            End If
            Exit Function
        Catch ExA As Exception
            DBpr__PIC_EL_SEL = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_EL_SEL \" & ExA.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_EL_SEL = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function


#End Region
End Module
