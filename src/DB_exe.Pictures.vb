' Maintains picture records for elements in table Element_SH and for parts in table Detal_SH,
' keeping the image files in the folders s_DB_E_pic_path and s_DB_D_pic_path in step with the
' rows. Every function reads its inputs from the shared hashtable ht_PUB_EX, clears its ERR_COMENT
' entry and fills it on failure, and returns True or False. All SQL runs through the shared
' command EX_command_1, and the delete functions also use the shared reader EX_Reader_1. Each
' function writes log code 1 at its start, and code 9 on success or 8 on failure at its end; the
' delete functions skip code 1 and the closing 8 when sh_EXP1 is not 0. The deletes remove picture
' files before rows, while the part add copies the file before inserting its row.
Imports System.Data.OleDb
Imports System.IO
Partial Module DB_exe


    ''' <summary>
    ''' Sets the note TXT_NOTE on every Element_SH row whose element is EL_IN and whose picture
    ''' number is PIC_EN. sh_EXP1 is not read here. The function returns False with ERR-011 in
    ''' ERR_COMENT when no row matched, and with ERR-100 plus the exception message when the update
    ''' throws.
    ''' </summary>
    Public Function DBpr__PIC_EL_NOTE(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_EL_NOTE = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        Call DB__LOG_FILE_WriteText(1, "ELEMENT.PICTURE. TEXT  ", "", "")
        ' If HT_KEY_inspect returns False for any required key, the function ends at once with log
        ' code 8, before any SQL runs.
        If (Not HT_KEY_inspect("EL_IN")) Then
            DBpr__PIC_EL_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("PIC_EN")) Then
            DBpr__PIC_EL_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("TXT_NOTE")) Then
            DBpr__PIC_EL_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If


        Try
            '--------------------------------------------
            '--- Element_SH
            EX_command_1.Parameters.Clear()
            ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls below
            ' must stay in the order note, element, picture number.
            EX_command_1.CommandText = "UPDATE Element_SH" _
                                         & " SET ish_note = ?" _
                                         & " WHERE ish_el_in = ?" _
                                         & " AND ish_nom = ?"
            ' Concatenating with an empty string turns a Nothing note into an empty string instead
            ' of passing a null parameter.
            EX_command_1.Parameters.AddWithValue("@ish_note", ht_PUB_EX.Item("TXT_NOTE") & "")
            EX_command_1.Parameters.AddWithValue("@ish_el_in", ht_PUB_EX.Item("EL_IN"))
            EX_command_1.Parameters.AddWithValue("@ish_nom", ht_PUB_EX.Item("PIC_EN"))
            ' ExecuteNonQuery returns the number of rows updated; if several rows share this
            ' element and picture number, all of them get the note.
            i_Rec_cnt = (EX_command_1.ExecuteNonQuery)
            If (i_Rec_cnt = 0) Then
                DBpr__PIC_EL_NOTE = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
            Else
                Call DB__LOG_FILE_WriteText(3, "Element_SH", "EDIT RECORD", i_Rec_cnt.ToString)
                Call DB__LOG_FILE_WriteText(4, "ish_el_in", (ht_PUB_EX.Item("EL_IN")), s_EL_Name)
                Call DB__LOG_FILE_WriteText(7, "ish_note", (ht_PUB_EX.Item("TXT_NOTE")), "")
            End If
        Catch ex As Exception
            DBpr__PIC_EL_NOTE = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_EL_NOTE \" + ex.Message
        Finally
            ' Parameters are also cleared here, so an exception does not leave stale values on the
            ' shared command for the next caller.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_EL_NOTE Then
                Call DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                Call DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

    End Function


    ''' <summary>
    ''' Removes all Element_SH rows for element EL_IN and picture number PIC_EN. A row's image file
    ''' in s_DB_E_pic_path is deleted only when no other Element_SH row, of any element, still names
    ''' that file. When sh_EXP1 is not 0, the opening log line and the closing failure line are
    ''' skipped so the caller can run this inside its own log block; the success code 9 is still
    ''' written.
    ''' </summary>
    Public Function DBpr__PIC_EL_DEL(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_EL_DEL = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        If sh_EXP1 = 0 Then Call DB__LOG_FILE_WriteText(1, "ELEMENT.PICTURE. DELETE  ", "", "")
        ' These early exits write log code 8 even when sh_EXP1 is not 0.
        If (Not HT_KEY_inspect("EL_IN")) Then
            DBpr__PIC_EL_DEL = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("PIC_EN")) Then
            DBpr__PIC_EL_DEL = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        Dim sh_cnt_rec As Short
        Dim i_Ar_id() As Integer
        Dim s_Ar_f() As String
        Dim sh_cntR As Short
        Dim sh_i As Short
        Try
            '--------------------------------------------
            '--- Element_SH
            EX_command_1.Parameters.Clear()
            EX_command_1.CommandText = "SELECT Count(*) FROM Element_SH" _
                                         & " WHERE ish_el_in = ?" _
                                         & " AND ish_nom = ?"
            EX_command_1.Parameters.AddWithValue("@ish_el_in", ht_PUB_EX.Item("EL_IN"))
            EX_command_1.Parameters.AddWithValue("@ish_nom", ht_PUB_EX.Item("PIC_EN"))
            ' The row count is fetched first so the id and file arrays can be sized before
            ' reading; a count of zero ends the function with ERR-004.
            sh_cnt_rec = (EX_command_1.ExecuteScalar)
            If (sh_cnt_rec > 0) Then
                EX_command_1.CommandText = "SELECT * FROM Element_SH" _
                                             & " WHERE ish_el_in = ?" _
                                             & " AND ish_nom = ?"
                ' The count query's parameters are reused, since only the command text changes.
                EX_Reader_1 = EX_command_1.ExecuteReader
                ' ReDim takes an upper bound, so each array holds sh_cnt_rec + 1 slots, and only
                ' indexes 0 to sh_cnt_rec - 1 are filled.
                ReDim i_Ar_id(sh_cnt_rec) : ReDim s_Ar_f(sh_cnt_rec)
                sh_cntR = 0
                Do While EX_Reader_1.Read
                    i_Ar_id(sh_cntR) = CInt(EX_Reader_1.Item("ish_in"))
                    s_Ar_f(sh_cntR) = CStr(EX_Reader_1.Item("ish_files"))
                    sh_cntR = sh_cntR + 1
                Loop
                ' The reader has to be closed before EX_command_1 runs again, because an OleDb
                ' connection cannot execute another command while a data reader is open on it.
                EX_Reader_1.Close()

                '--- сепарировать картинку..!!!
                For sh_i = 0 To sh_cnt_rec - 1
                    EX_command_1.Parameters.Clear()
                    ' Counts other rows, of any element, that point to the same file. The ish_in
                    ' value goes into the SQL as an integer literal, while the file name is a
                    ' parameter. Example: rows 10 and 11 share x.jpg. For row 10 the count is 1,
                    ' so the file stays and only row 10 is deleted. For row 11, row 10 is already
                    ' gone, the count is 0, and x.jpg is removed. This works because each row is
                    ' deleted in the same pass, before the next row is checked.
                    EX_command_1.CommandText = "SELECT Count(*) FROM Element_SH" _
                                             & " WHERE ish_files = ?" _
                                             & " AND ish_in <> " & i_Ar_id(sh_i)
                    EX_command_1.Parameters.AddWithValue("@ish_files", s_Ar_f(sh_i))
                    i_Rec_cnt = (EX_command_1.ExecuteScalar)
                    EX_command_1.Parameters.Clear()
                    If (i_Rec_cnt = 0) Then
                        ' The picture control is stored in ht_PUB_EX and passed to pP_PIC_DELETE
                        ' with the full path. Success is judged afterwards only by whether the
                        ' file still exists.
                        ht_PUB_EX.Item("PIC_V_CONTROL") = frm1.c_Pic_SH
                        Call pP_PIC_DELETE(s_DB_E_pic_path & s_Ar_f(sh_i), ht_PUB_EX.Item("PIC_V_CONTROL"))
                        ' The folder is joined to the file name by plain concatenation, so
                        ' s_DB_E_pic_path has to end with a path separator.
                        If File.Exists(s_DB_E_pic_path & s_Ar_f(sh_i)) Then
                            Call DB__LOG_FILE_WriteText(2, "NOT Delete picture-file: {" & s_Ar_f(sh_i) & "}", "", "")
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-013 - Не удалось удалить файл: " & s_DB_E_pic_path & s_Ar_f(sh_i)
                            DBpr__PIC_EL_DEL = False
                            ' Setting the counter to the upper bound makes Next end the loop after
                            ' this pass. Because the result is now False, the row below is not
                            ' deleted and keeps pointing at the surviving file.
                            sh_i = sh_cnt_rec
                        Else
                            Call DB__LOG_FILE_WriteText(2, "Picture-file delete: {" & s_Ar_f(sh_i) & "}", "", "")
                        End If
                    End If

                    ' A row is deleted only while no file removal has failed.
                    If DBpr__PIC_EL_DEL Then
                        EX_command_1.CommandText = "DELETE FROM Element_SH" _
                                             & " WHERE ish_in = " & (i_Ar_id(sh_i))
                        i_Rec_cnt = (EX_command_1.ExecuteNonQuery)
                        ' A row that is already gone is only logged and is not treated as a
                        ' failure.
                        If (i_Rec_cnt = 0) Then
                            Call DB__LOG_FILE_WriteText(2, "NOT Delete record: ish_in = {" & (i_Ar_id(sh_i)) & "}", "", "")
                        Else
                            Call DB__LOG_FILE_WriteText(3, "Element_SH", "DELETE RECORD", i_Rec_cnt.ToString)
                            Call DB__LOG_FILE_WriteText(4, "ish_in", (i_Ar_id(sh_i)), "")
                        End If
                    End If
                Next

            Else
                EX_Reader_1.Close()
                ' ERR-004 names only the element key, not the picture number.
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись ish_el_in = " & (ht_PUB_EX.Item("EL_IN"))
                DBpr__PIC_EL_DEL = False
            End If


        Catch ex As Exception
            DBpr__PIC_EL_DEL = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_EL_DEL \" + ex.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_EL_DEL Then
                Call DB__LOG_FILE_WriteText(9, "", "", "")
            ElseIf sh_EXP1 = 0 Then
                Call DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

    End Function


    ''' <summary>
    ''' Adds picture PIC_DN to part DET_IN. It copies A_FILE_PATH
    ''' &amp; A_FILE_NAME into the part picture folder under a generated name, then inserts a Detal_SH row.
    ''' </summary>
    Public Function DBpr__PIC_DET_ADD(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_DET_ADD = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        Call DB__LOG_FILE_WriteText(1, "DETAL.PICTURE. ADD  ", "", "")
        ' DET_IN, A_FILE_PATH, A_FILE_NAME and PIC_DN are all required. A_FILE_PATH is joined to
        ' A_FILE_NAME by plain concatenation, so it must end with a path separator.
        If (Not HT_KEY_inspect("DET_IN")) Then
            DBpr__PIC_DET_ADD = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("A_FILE_PATH")) Then
            DBpr__PIC_DET_ADD = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("A_FILE_NAME")) Then
            DBpr__PIC_DET_ADD = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("PIC_DN")) Then
            DBpr__PIC_DET_ADD = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If


        Dim s_file_ext As String
        Dim s_file_new_name As String = ""
        Try
            EX_command_1.Parameters.Clear()
            ' Finds the element that owns the part and writes it back into ht_PUB_EX as EL_IN,
            ' replacing any value the caller put there.
            EX_command_1.CommandText = "SELECT det_el_in FROM Detal WHERE det_in = ?"
            EX_command_1.Parameters.AddWithValue("@det_in", ht_PUB_EX.Item("DET_IN"))
            ht_PUB_EX.Item("EL_IN") = (EX_command_1.ExecuteScalar)
            EX_command_1.Parameters.Clear()

            EX_command_1.CommandText = "SELECT El_name FROM Element WHERE El_in = ?"
            EX_command_1.Parameters.AddWithValue("@El_in", ht_PUB_EX.Item("EL_IN"))
            ' The element name goes into the shared s_EL_Name and becomes the start of the new
            ' file name.
            s_EL_Name = (EX_command_1.ExecuteScalar)
            EX_command_1.Parameters.Clear()

            ' fn_New_IN supplies the next dsh_in key. A result of 0 or less stops the add with
            ' ERR-008 before any file is copied.
            i_new_IN = 0 : i_new_IN = fn_New_IN("Detal_SH", "dsh_in")
            If (i_new_IN > 0) Then
                ' Example: element "A/B", DET_IN 12, PIC_DN 3 and source ".jpg" give
                ' "A_B_D12_n3.jpg". The characters \ / : < > ? * | " are replaced.
                s_file_new_name = (s_EL_Name & "_D" + (ht_PUB_EX.Item("DET_IN")).ToString & "_n" & (ht_PUB_EX.Item("PIC_DN")))
                s_file_new_name = Replace(s_file_new_name, "\", "_")
                s_file_new_name = Replace(s_file_new_name, "/", "_")
                s_file_new_name = Replace(s_file_new_name, ":", "_")
                s_file_new_name = Replace(s_file_new_name, "<", "_")
                s_file_new_name = Replace(s_file_new_name, ">", "_")
                s_file_new_name = Replace(s_file_new_name, "?", "_")
                s_file_new_name = Replace(s_file_new_name, "*", "_")
                s_file_new_name = Replace(s_file_new_name, "|", "_")
                s_file_new_name = Replace(s_file_new_name, """", "_")
                '--- better: use ext file
                s_file_ext = My.Computer.FileSystem.GetFileInfo(ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME")).Extension

                s_file_new_name = s_file_new_name & s_file_ext

                '-- COPY FILE..!!!!
                ' The copy runs before the row is inserted, so a failed copy leaves no Detal_SH row.
                System.IO.File.Copy(ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME"), s_DB_D_pic_path & s_file_new_name)
                Call DB__LOG_FILE_WriteText(2, "Copy file: {" & ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME") & "} --> {" & s_DB_D_pic_path & s_file_new_name & "}", "", "")

                ' The new key is written into the SQL as a number literal. The other values are
                ' positional parameters added below in column order, and the note starts as an
                ' empty string.
                EX_SQLtxt = "INSERT INTO Detal_SH" _
                                                & " (dsh_in, dsh_det_in, dsh_nom, dsh_note, dsh_files)" _
                                                & " VALUES (" + i_new_IN.ToString() & ", ?" _
                                                & ", ?" _
                                                & ", '', ?) "

                EX_command_1.Parameters.Clear()
                EX_command_1.CommandText = EX_SQLtxt
                EX_command_1.Parameters.AddWithValue("@dsh_det_in", ht_PUB_EX.Item("DET_IN"))
                EX_command_1.Parameters.AddWithValue("@dsh_nom", ht_PUB_EX.Item("PIC_DN"))
                EX_command_1.Parameters.AddWithValue("@dsh_files", s_file_new_name)
                i_Rec_cnt = (EX_command_1.ExecuteNonQuery)
                EX_command_1.Parameters.Clear()
                ' On success, the new key, part, number and stored file name are each logged with
                ' code 5.
                If (i_Rec_cnt > 0) Then
                    Call DB__LOG_FILE_WriteText(3, "Detal_SH", "NEW RECORD", i_Rec_cnt.ToString)
                    Call DB__LOG_FILE_WriteText(5, "dsh_in", (i_new_IN), "")
                    Call DB__LOG_FILE_WriteText(5, "dsh_det_in", (ht_PUB_EX.Item("DET_IN")), s_DET_NameF)
                    Call DB__LOG_FILE_WriteText(5, "dsh_nom", (ht_PUB_EX.Item("PIC_DN")), "")
                    Call DB__LOG_FILE_WriteText(5, "dsh_files", (s_file_new_name), "")


                Else
                    DBpr__PIC_DET_ADD = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                End If
            Else
                DBpr__PIC_DET_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
            End If

        Catch ex As Exception
            DBpr__PIC_DET_ADD = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_DET_ADD \" + ex.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_DET_ADD Then
                Call DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                Call DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Does the same for Detal_SH as the element note update: it sets TXT_NOTE on the rows matching
    ''' part DET_IN and picture number PIC_DN, and returns False with ERR-011 when none matched.
    ''' sh_EXP1 is not read.
    ''' </summary>
    Public Function DBpr__PIC_DET_NOTE(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_DET_NOTE = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        Call DB__LOG_FILE_WriteText(1, "DETAL.PICTURE. TEXT  ", "", "")
        If (Not HT_KEY_inspect("DET_IN")) Then
            DBpr__PIC_DET_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("PIC_DN")) Then
            DBpr__PIC_DET_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("TXT_NOTE")) Then
            DBpr__PIC_DET_NOTE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If


        Try
            '--------------------------------------------
            '--- Detal_SH
            EX_command_1.Parameters.Clear()
            EX_command_1.CommandText = "UPDATE Detal_SH" _
                                         & " SET dsh_note = ?" _
                                         & " WHERE dsh_det_in = ?" _
                                         & " AND dsh_nom = ?"
            ' A Nothing note becomes an empty string here. The parameter order must match the ?
            ' order: note, part, number.
            EX_command_1.Parameters.AddWithValue("@dsh_note", ht_PUB_EX.Item("TXT_NOTE") & "")
            EX_command_1.Parameters.AddWithValue("@dsh_det_in", ht_PUB_EX.Item("DET_IN"))
            EX_command_1.Parameters.AddWithValue("@dsh_nom", ht_PUB_EX.Item("PIC_DN"))
            i_Rec_cnt = (EX_command_1.ExecuteNonQuery)
            If (i_Rec_cnt = 0) Then
                DBpr__PIC_DET_NOTE = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
            Else
                Call DB__LOG_FILE_WriteText(3, "Detal_SH", "EDIT RECORD", i_Rec_cnt.ToString)
                Call DB__LOG_FILE_WriteText(4, "dsh_det_in", (ht_PUB_EX.Item("DET_IN")), s_DET_NameF)
                Call DB__LOG_FILE_WriteText(7, "dsh_note", (ht_PUB_EX.Item("TXT_NOTE")), "")
            End If
        Catch ex As Exception
            DBpr__PIC_DET_NOTE = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_DET_NOTE \" + ex.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_DET_NOTE Then
                Call DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                Call DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Deletes every picture file named by the Detal_SH rows for part DET_IN and number PIC_DN,
    ''' then deletes those rows in one statement. Unlike the element delete, it does not check
    ''' whether other rows share a file. A failed file removal does not stop the loop: every file is
    ''' tried, but the rows are deleted only if all of the files are gone. sh_EXP1 controls logging
    ''' as in DBpr__PIC_EL_DEL.
    ''' </summary>
    Public Function DBpr__PIC_DET_DELETE(ByVal sh_EXP1 As Short) As Boolean
        DBpr__PIC_DET_DELETE = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        If sh_EXP1 = 0 Then Call DB__LOG_FILE_WriteText(1, "DETAL.PICTURE. DELETE  ", "", "")
        If (Not HT_KEY_inspect("DET_IN")) Then
            DBpr__PIC_DET_DELETE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If (Not HT_KEY_inspect("PIC_DN")) Then
            DBpr__PIC_DET_DELETE = False
            Call DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If


        Try
            ' The shared WHERE text keeps the SELECT and the DELETE on exactly the same rows.
            EX_SQLtxt = " WHERE dsh_det_in = ?" _
                                         & " AND dsh_nom = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.CommandText = "SELECT * FROM Detal_SH" & EX_SQLtxt
            EX_command_1.Parameters.AddWithValue("@dsh_det_in", ht_PUB_EX.Item("DET_IN"))
            EX_command_1.Parameters.AddWithValue("@dsh_nom", ht_PUB_EX.Item("PIC_DN"))
            EX_Reader_1 = EX_command_1.ExecuteReader
            Do While EX_Reader_1.Read
                ' A_FILE_NAME in ht_PUB_EX is overwritten for each row, so it holds the last file
                ' name when the function returns.
                ht_PUB_EX.Item("A_FILE_NAME") = (EX_Reader_1.Item("dsh_files"))
                ht_PUB_EX.Item("PIC_V_CONTROL") = frm1.c_Pic_DF
                Call pP_PIC_DELETE(s_DB_D_pic_path & ht_PUB_EX.Item("A_FILE_NAME"), ht_PUB_EX.Item("PIC_V_CONTROL"))
                If File.Exists(s_DB_D_pic_path & ht_PUB_EX.Item("A_FILE_NAME")) Then
                    Call DB__LOG_FILE_WriteText(2, "NOT Delete picture-file: {" & ht_PUB_EX.Item("A_FILE_NAME") & "}", "", "")
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-013 - Не удалось удалить файл: " & ht_PUB_EX.Item("A_FILE_NAME")
                    DBpr__PIC_DET_DELETE = False
                Else
                    Call DB__LOG_FILE_WriteText(2, "Picture-file deleted: {" & ht_PUB_EX.Item("A_FILE_NAME") & "}", "", "")
                End If
            Loop
            EX_Reader_1.Close()

            ' If any file is still on disk, all the rows are kept and go on pointing at their
            ' files.
            If DBpr__PIC_DET_DELETE Then
                EX_command_1.Parameters.Clear()
                EX_command_1.CommandText = "DELETE FROM Detal_SH " & EX_SQLtxt
                EX_command_1.Parameters.AddWithValue("@dsh_det_in", ht_PUB_EX.Item("DET_IN"))
                EX_command_1.Parameters.AddWithValue("@dsh_nom", ht_PUB_EX.Item("PIC_DN"))
                i_Rec_cnt = (EX_command_1.ExecuteNonQuery)
                ' When no rows matched, the read loop does nothing and the DELETE affects 0 rows,
                ' so a missing picture returns False with ERR-011.
                If (i_Rec_cnt = 0) Then
                    DBpr__PIC_DET_DELETE = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                Else
                    Call DB__LOG_FILE_WriteText(3, "Detal_SH", "DELETE RECORD", i_Rec_cnt.ToString)
                    Call DB__LOG_FILE_WriteText(4, "dsh_det_in", ht_PUB_EX.Item("DET_IN"), "")
                    Call DB__LOG_FILE_WriteText(4, "dsh_nom", ht_PUB_EX.Item("PIC_DN"), "")
                End If
            End If


        Catch ex As Exception
            DBpr__PIC_DET_DELETE = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_DET_DELETE \" + ex.Message
        Finally
            ' Closing the reader here covers an exception thrown while reading, which would skip
            ' the Close inside the Try.
            If EX_Reader_1 IsNot Nothing Then EX_Reader_1.Close()
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__PIC_DET_DELETE Then
                Call DB__LOG_FILE_WriteText(9, "", "", "")
            ElseIf sh_EXP1 = 0 Then
                Call DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

    End Function

End Module
