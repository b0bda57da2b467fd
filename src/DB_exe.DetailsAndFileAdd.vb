' Edits and deletes one detail row in the Detal table, and attaches a file to an element by
' copying it into the database file folder and inserting an Element_files row. Callers pass inputs
' through the hash table ht_PUB_EX (keys such as DET_IN, EL_IN, A_FILE_PATH). The functions write
' back record values and, on failure, an ERR_COMENT text. Every query runs through the one shared
' command EX_command_1, prepared by EX_SetCommand with positional ? parameters, and the shared
' reader EX_Reader_1, which is closed before the command is prepared again. Each public function
' returns True on success and False otherwise, and writes an opening and a closing entry through
' DB__LOG_FILE_WriteText. The delete first removes the detail's Detal_SH entries, one
' DBpr__PIC_DET_DELETE call each, then its Detal_mr rows, and only then the Detal row.
Imports System.Security.Cryptography
Imports System.Data.OleDb
Partial Module DB_exe

    ''' <summary>
    ''' Prepares the shared command for the next Execute call, so every query in these functions
    ''' goes through here.
    ''' </summary>
    Private Sub EX_SetCommand(ByVal s_sql As String, ByVal ParamArray ar_val() As Object)
        ' The command is shared, so leftover parameters from an earlier query would otherwise
        ' shift every position of the new one.
        EX_command_1.Parameters.Clear()
        EX_command_1.CommandText = s_sql
        For Each o_val As Object In ar_val
            ' OleDb binds parameters by position, not by name, so the "?" name is ignored and the
            ' values must come in the same order as the ? marks in s_sql.
            EX_command_1.Parameters.AddWithValue("?", o_val)
        Next
    End Sub

    ''' <summary>
    ''' Compares the caller's values in ht_PUB_EX with the stored row and updates only the columns
    ''' that differ, using one UPDATE built from the changed columns. It returns False with
    ''' ERR_COMENT set when a key is missing, the row is not found, no row is updated or an
    ''' exception occurs.
    ''' </summary>
    Public Function DBpr__DETAL_EDIT(ByVal sh_EXP1 As Short) As Boolean
        Dim b_ret As Boolean = True
        Dim bb_sav As Boolean
        Dim ex_ORA As Exception
        Dim b_det_name2 As Boolean
        Dim b_det_tr2_in As Boolean
        Dim b_det_price As Boolean
        Dim b_det_count As Boolean
        Dim b_det_krp As Boolean
        Dim b_det_txt_note As Boolean
        Dim b_det_text As Boolean
        Dim ar_par As New System.Collections.ArrayList
        '=====================================================================

        '   Обнуляем глобальные переменные паблик
        ht_PUB_EX("ERR_COMENT") = ""
        ' Opening log entry. Every exit through the Finally below writes a matching closing entry.
        DB__LOG_FILE_WriteText(1, "DETAL. EDIT  ", "", "")
        '  
        '-----------------------------------------------------------------------
        '   проверка наличия ключевых полей в HT
        '-----------------------------------------------------------------------
        If HT_KEY_inspect("DET_IN") = False Then
            ' This exit happens before the Try, so the Finally does not run and the failure entry
            ' has to be written here.
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo DB_pr_EXT
        End If
        If HT_KEY_inspect("EL_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo DB_pr_EXT
        End If
        ' EL_NAME is filled from s_EL_Name as it stands after the key checks, for the caller and
        ' for the name built below.
        ht_PUB_EX("EL_NAME") = s_EL_Name
        Try

            ' The inner join with Tree2 fetches tr_name of the detail's tree node in the same
            ' read. A detail whose det_tr2_in matches no tr_in is therefore treated as not found.
            EX_SetCommand("SELECT * FROM Detal, Tree2 WHERE det_tr2_in = tr_in AND Det_in = ?", ht_PUB_EX("DET_IN"))
            EX_Reader_1 = EX_command_1.ExecuteReader()
            If EX_Reader_1.Read() Then

                ' The keys ending in _0 hold the stored values. The checks below compare them with
                ' the caller's keys of the same name without _0.
                ht_PUB_EX("DET_NAME2_0") = s_DET_Name2
                ht_PUB_EX("DET_NAME_F") = s_EL_Name & ht_PUB_EX("DET_NAME2")

                ht_PUB_EX("DET_PRICE_0") = EX_Reader_1.Item("Det_price")
                ' Concatenating "" turns the column value into a string before Trim.
                ht_PUB_EX("TXT_NOTE_0") = Trim(EX_Reader_1.Item("Det_note") & "")
                ht_PUB_EX("KRP_NAME_0") = EX_Reader_1.Item("Det_krp")
                ht_PUB_EX("TR2_IN_0") = EX_Reader_1.Item("Det_tr2_in")

                ht_PUB_EX("TR2_NAME_0") = Trim(EX_Reader_1.Item("tr_name") & "")
                ht_PUB_EX("DET_CNT_0") = EX_Reader_1.Item("Det_count")
                ' A null Det_text becomes "", so the later comparison with the caller's DET_TEXT
                ' string compares two strings.
                If IsDBNull(EX_Reader_1.Item("Det_text")) Then
                    ht_PUB_EX("DET_TEXT_0") = ""
                Else
                    ht_PUB_EX("DET_TEXT_0") = EX_Reader_1.Item("Det_text")
                End If

                ' The reader must be closed before the shared command is prepared again for the
                ' UPDATE.
                EX_Reader_1.Close()

                '------------------------------------------------------------------
                '   проверка наличие полей в hash-таблице 
                '------------------------------------------------------------------
                bb_sav = False

                ' These flags record which columns went into the SET list, so the log after the
                ' update lists only those.
                b_det_name2 = False
                b_det_tr2_in = False
                b_det_price = False
                b_det_count = False
                b_det_krp = False
                b_det_txt_note = False
                b_det_text = False

                ' The SET list is built from "column = ?," pieces. Each piece pushes its value
                ' onto ar_par at the same moment, which keeps the parameter order equal to the ?
                ' order.
                EX_SQLtxt = "UPDATE Detal SET"

                ' The same rule holds for each field: if the key is present and differs from the
                ' stored value, the column is updated. If the key is absent, the stored value is
                ' copied into it, so the hash table holds the full record after the call either
                ' way.
                If ht_PUB_EX.ContainsKey("DET_NAME2") Then
                    If ht_PUB_EX("DET_NAME2_0") <> ht_PUB_EX("DET_NAME2") Then
                        ht_PUB_EX("DET_NAME_F") = s_EL_Name & ht_PUB_EX("DET_NAME2")
                        ' The full name is stored as well, built as s_EL_Name followed by the new
                        ' DET_NAME2. This piece adds two parameters in that order.
                        EX_SQLtxt = EX_SQLtxt + " Det_name2 = ?, det_name_full = ?,"
                        ar_par.Add(ht_PUB_EX("DET_NAME2") & "")
                        ar_par.Add(ht_PUB_EX("DET_NAME_F") & "")
                        bb_sav = True
                        b_det_name2 = True
                    Else
                        ht_PUB_EX("DET_NAME_F") = s_EL_Name + s_DET_Name2
                    End If
                Else
                    ht_PUB_EX("DET_NAME2") = ht_PUB_EX("DET_NAME2_0")
                    ht_PUB_EX("DET_NAME_F") = s_EL_Name + s_DET_Name2
                End If

                If ht_PUB_EX.ContainsKey("TR2_IN") Then
                    If ht_PUB_EX("TR2_IN_0") <> ht_PUB_EX("TR2_IN") Then
                        ' The new tree node key is checked only when it actually changes. A
                        ' failure jumps to the exit from inside the Try, so the Finally still
                        ' runs.
                        If HT_KEY_inspect("TR2_IN") = False Then
                            b_ret = False
                            DB__LOG_FILE_WriteText(8, "", "", "")
                            GoTo DB_pr_EXT
                        End If
                        ' TR2_NAME is taken from s_TR2_Name as it stands after that check.
                        ht_PUB_EX("TR2_NAME") = s_TR2_Name
                        EX_SQLtxt = EX_SQLtxt + " det_tr2_in = ?,"
                        ar_par.Add(ht_PUB_EX("TR2_IN"))
                        bb_sav = True
                        b_det_tr2_in = True
                    End If
                Else
                    ht_PUB_EX("TR2_IN") = ht_PUB_EX("TR2_IN_0")
                    ht_PUB_EX("TR2_NAME") = ht_PUB_EX("TR2_NAME_0")
                End If

                If ht_PUB_EX.ContainsKey("DET_PRICE") Then
                    If ht_PUB_EX("DET_PRICE_0") <> ht_PUB_EX("DET_PRICE") Then
                        EX_SQLtxt = EX_SQLtxt + " det_price = ?,"
                        ar_par.Add(ht_PUB_EX("DET_PRICE"))
                        bb_sav = True
                        b_det_price = True
                    End If
                Else
                    ht_PUB_EX("DET_PRICE") = ht_PUB_EX("DET_PRICE_0")
                End If

                If ht_PUB_EX.ContainsKey("DET_CNT") Then
                    If ht_PUB_EX("DET_CNT_0") <> ht_PUB_EX("DET_CNT") Then
                        EX_SQLtxt = EX_SQLtxt + " det_count = ?,"
                        ar_par.Add(ht_PUB_EX("DET_CNT"))
                        bb_sav = True
                        b_det_count = True
                    End If
                Else
                    ht_PUB_EX("DET_CNT") = ht_PUB_EX("DET_CNT_0")
                End If

                If ht_PUB_EX.ContainsKey("KRP_NAME") Then
                    If ht_PUB_EX("KRP_NAME_0") <> ht_PUB_EX("KRP_NAME") Then
                        EX_SQLtxt = EX_SQLtxt + " det_krp = ?,"
                        ar_par.Add(ht_PUB_EX("KRP_NAME") & "")
                        bb_sav = True
                        b_det_krp = True
                    End If
                Else
                    ht_PUB_EX("KRP_NAME") = ht_PUB_EX("KRP_NAME_0")
                End If

                ' Unlike the fields above, TXT_NOTE and DET_TEXT are not filled from the stored
                ' values when the caller omits them.
                If ht_PUB_EX.ContainsKey("TXT_NOTE") Then
                    If ht_PUB_EX("TXT_NOTE_0") <> ht_PUB_EX("TXT_NOTE") Then
                        EX_SQLtxt = EX_SQLtxt + " det_note = ?,"
                        ar_par.Add(ht_PUB_EX("TXT_NOTE") & "")
                        bb_sav = True
                        b_det_txt_note = True
                    End If
                End If

                If ht_PUB_EX.ContainsKey("DET_TEXT") Then
                    If ht_PUB_EX("DET_TEXT_0") <> ht_PUB_EX("DET_TEXT") Then
                        EX_SQLtxt = EX_SQLtxt + " det_text = ?,"
                        ar_par.Add(ht_PUB_EX("DET_TEXT") & "")
                        bb_sav = True
                        b_det_text = True
                    End If
                End If

                ' When no field differs, no UPDATE is sent and b_ret stays True, so an edit with
                ' nothing to change counts as a success.
                If bb_sav = True Then
                    ' Removes the trailing comma. Example: with only the price changed, "UPDATE
                    ' Detal SET det_price = ?," becomes "UPDATE Detal SET det_price = ?", then "
                    ' WHERE det_in = ?" is added, with the parameters [DET_PRICE, DET_IN].
                    EX_SQLtxt = Mid(EX_SQLtxt, 1, Len(EX_SQLtxt) - 1)
                    EX_SQLtxt = EX_SQLtxt + " WHERE det_in = ?"
                    ' DET_IN is added last because its ? is the last one in the statement.
                    ar_par.Add(ht_PUB_EX("DET_IN"))

                    EX_SetCommand(EX_SQLtxt, ar_par.ToArray())
                    ' проверка состояния соединения 
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    ' Zero affected rows counts as a failure (ERR-011), even though the row was
                    ' found by the SELECT above.
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Detal", "EDIT RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "Det_el_in", ht_PUB_EX("EL_IN"), "")
                        DB__LOG_FILE_WriteText(4, "Det_in", ht_PUB_EX("DET_IN"), s_DET_NameF)
                        If b_det_name2 = True Then
                            ' Each changed field is logged with its new value next to the value
                            ' compared against: s_DET_Name2 or s_DET_NameF for the names, and the
                            ' _0 key for the others.
                            DB__LOG_FILE_WriteText(7, "Det_name2", ht_PUB_EX("DET_NAME2"), s_DET_Name2)
                            DB__LOG_FILE_WriteText(7, "Det_name_f", s_EL_Name & ht_PUB_EX("DET_NAME2"), s_DET_NameF)
                        End If
                        If b_det_tr2_in = True Then
                            DB__LOG_FILE_WriteText(7, "Det_tr2_in", ht_PUB_EX("TR2_IN"), ht_PUB_EX("TR2_IN_0"))
                        End If
                        If b_det_price = True Then
                            DB__LOG_FILE_WriteText(7, "Det_price", ht_PUB_EX("DET_PRICE"), ht_PUB_EX("DET_PRICE_0"))
                        End If
                        If b_det_count = True Then
                            DB__LOG_FILE_WriteText(7, "Det_count", ht_PUB_EX("DET_CNT"), ht_PUB_EX("DET_CNT_0"))
                        End If
                        If b_det_krp = True Then
                            DB__LOG_FILE_WriteText(7, "Det_krp", ht_PUB_EX("KRP_NAME"), ht_PUB_EX("KRP_NAME_0"))
                        End If
                        If b_det_txt_note = True Then
                            DB__LOG_FILE_WriteText(7, "Det_note", ht_PUB_EX("TXT_NOTE"), ht_PUB_EX("TXT_NOTE_0"))
                        End If
                        If b_det_text = True Then
                            ' Only the fact that the text changed is logged, not its content.
                            DB__LOG_FILE_WriteText(5, "Det_text", "Изменен текст", "")
                        End If
                    Else
                        b_ret = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                    End If
                End If

            Else
                ' No row matches DET_IN (ERR-004). The reader is still closed so the shared
                ' command can be reused.
                EX_Reader_1.Close()

                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись "
            End If

        Catch ex_ORA
            ' Any exception, from the database or from the comparisons, becomes ERR-100 followed
            ' by the exception message.
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__DETAL_EDIT \" + ex_ORA.Message
        Finally
            ' Runs on every path through the Try, including the jump out at the tree node check.
            ' It clears the parameters and writes the closing entry that matches b_ret.
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
DB_pr_EXT:
        ' True only if the row was found and either nothing differed or at least one row was
        ' updated.
        Return b_ret

    End Function
    '=====================================================================
    Public Function DBpr__DETAL_DELETE(ByVal sh_EXP1 As Short) As Boolean
        ' Deletes one detail and what depends on it: first each Detal_SH entry through
        ' DBpr__PIC_DET_DELETE, then its Detal_mr rows, then the Detal row. If any step fails, the
        ' steps after it are skipped. sh_EXP1 = 0 turns on the opening and failure log entries.
        ' Any other value suppresses them.
        Dim b_ret As Boolean
        Dim i_1, i_det_sh_cnt As Integer
        Dim ar_det_sh() As Integer       'массив номеров шкафов в статье расхода
        ' Keeps i_OPER_UROVEN as it was on entry, so the Finally can put it back however the
        ' function ends.
        Dim iM_Enter As Integer
        Dim ex_ORA As Exception
        '=====================================================================
        iM_Enter = i_OPER_UROVEN
        '   Обнуляем глобальные переменные паблик
        b_ret = True

        ht_PUB_EX("ERR_COMENT") = ""

        ' The opening entry is written only when sh_EXP1 is 0.
        If sh_EXP1 = 0 Then DB__LOG_FILE_WriteText(1, "DETAL. DELETE  ", "", "")
        '  
        '-----------------------------------------------------------------------
        '   проверка наличия ключевых полей в HT
        '-----------------------------------------------------------------------
        If HT_KEY_inspect("DET_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            ' This exit is before the Try, so i_OPER_UROVEN has not been changed yet and nothing
            ' needs restoring.
            GoTo DB_pr_EXT
        End If
        Try
            EX_SetCommand("SELECT * FROM Detal, Tree2 WHERE det_tr2_in = tr_in AND Det_in = ?", ht_PUB_EX("DET_IN"))
            EX_Reader_1 = EX_command_1.ExecuteReader()
            If EX_Reader_1.Read() Then

                ' The row is copied into the plain keys (without _0), so the caller and the log
                ' can see what was deleted.
                ht_PUB_EX("DET_NAME2") = s_DET_Name2
                ht_PUB_EX("DET_NAME_F") = EX_Reader_1.Item("Det_name_full")
                ht_PUB_EX("DET_PRICE") = EX_Reader_1.Item("Det_price")
                ht_PUB_EX("TXT_NOTE") = Trim(EX_Reader_1.Item("Det_note") & "")
                ht_PUB_EX("KRP_NAME") = EX_Reader_1.Item("Det_krp")
                ht_PUB_EX("TR2_IN") = EX_Reader_1.Item("Det_tr2_in")
                ht_PUB_EX("TR2_NAME") = Trim(EX_Reader_1.Item("tr_name") & "")
                ht_PUB_EX("DET_CNT") = EX_Reader_1.Item("Det_count")
                ' EL_IN is taken from the stored row rather than from the caller, and only then
                ' checked.
                ht_PUB_EX("EL_IN") = EX_Reader_1.Item("Det_el_in")
                EX_Reader_1.Close()

                If HT_KEY_inspect("EL_IN") = False Then
                    b_ret = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    ' Jumping out of the Try still runs the Finally, which restores i_OPER_UROVEN.
                    GoTo DB_pr_EXT
                End If

                ht_PUB_EX("EL_NAME") = s_EL_Name
                
                ' Raised here for the nested deletes below. The Finally resets it to the entry
                ' value in every case.
                i_OPER_UROVEN = i_OPER_UROVEN + 1           ' переход на следующий уровень рекурсии. 

                ' Удаляем список шкафов. 
                ' Проверка наличия шкафов в статье расхода 
                EX_SetCommand("SELECT Count(*) FROM Detal_SH WHERE dsh_det_in = ?", ht_PUB_EX("DET_IN"))
                ' The count only sizes the array. The scalar result is converted to Integer on
                ' assignment.
                i_det_sh_cnt = EX_command_1.ExecuteScalar()
                EX_command_1.Parameters.Clear()
                If i_det_sh_cnt > 0 Then
                    ' ReDim takes an upper bound, so a count of 3 gives slots 0 to 3. The read
                    ' loop fills slots 0 to 2, and the loop below reads only those.
                    ReDim ar_det_sh(i_det_sh_cnt)
                    EX_SetCommand("SELECT dsh_nom FROM Detal_SH WHERE dsh_det_in = ?", ht_PUB_EX("DET_IN"))
                    EX_Reader_1 = EX_command_1.ExecuteReader()
                    i_1 = 0
                    ' All numbers are read and the reader is closed before any delete starts, so
                    ' the shared command is free for the deletes.
                    Do While EX_Reader_1.Read()
                        ar_det_sh(i_1) = EX_Reader_1.Item("dsh_nom")
                        i_1 = i_1 + 1
                    Loop
                    EX_Reader_1.Close()
                    EX_command_1.Parameters.Clear()

                    For i_1 = 0 To i_det_sh_cnt - 1 Step 1
                        ' Each number is handed over through the PIC_DN key before the call.
                        ht_PUB_EX("PIC_DN") = ar_det_sh(i_1)

                        b_EX_sav = DBpr__PIC_DET_DELETE(1)
                        If b_EX_sav = True Then
                        Else
                            b_ret = False
                            ' Setting the counter to the count ends the loop. Example: with 3
                            ' entries and a failure at index 0, i_1 becomes 3, then Next raises it
                            ' to 4, which is past the bound of 2, so the remaining entries are
                            ' skipped.
                            i_1 = i_det_sh_cnt
                        End If
                    Next
                End If

                ' 5. удаляем  описание двигателя 
                If b_ret = True Then
                    ' Removes the Detal_mr rows whose ed_in equals the detail key. Finding none is
                    ' not an error.
                    EX_SetCommand("DELETE FROM Detal_mr WHERE ed_in = ?", ht_PUB_EX("DET_IN"))
                    '-----------------------------------------------------------------------
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Detal_MR", "DELETE RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(9, "", "", "")
                    End If

                    ' The level is lowered again before the detail's own row is deleted.
                    i_OPER_UROVEN = i_OPER_UROVEN - 1

                    '   --  удаляем саму запись 
                    EX_SetCommand("DELETE FROM Detal WHERE Det_in = ?", ht_PUB_EX("DET_IN"))

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    ' Zero deleted rows means failure (ERR-011), even though the SELECT found the
                    ' row, and the dependent rows are already gone by this point.
                    If i_Rec_cnt = 0 Then
                        b_ret = False                      ' неудачное удаление 
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                    Else
                        DB__LOG_FILE_WriteText(3, "Detal", "DELETE RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "dsh_det_in", ht_PUB_EX("DET_IN"), ht_PUB_EX("DET_NAME_F"))
                    End If
                End If

            Else
                ' No row matches DET_IN (ERR-004), so nothing is deleted.
                EX_Reader_1.Close()
                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись "
            End If

        Catch ex_ORA
            ' Any exception, including one from a nested delete, becomes ERR-100 followed by the
            ' exception message.
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__DETAL_EDIT \" + ex_ORA.Message
        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                ' The failure entry is written only when sh_EXP1 is 0. The success entry is
                ' written either way.
                If sh_EXP1 = 0 Then
                    DB__LOG_FILE_WriteText(8, "", "", "")
                End If
            End If
            ' Restores the entry level on every path, including exceptions, so a failed nested
            ' delete cannot leave i_OPER_UROVEN raised.
            i_OPER_UROVEN = iM_Enter
        End Try
DB_pr_EXT:

        Return b_ret

    End Function
    '=====================================================================
    Public Function DBpr__FILE_EL_ADD(ByVal sh_EXP1 As Short) As Boolean
        ' Copies the file A_FILE_PATH & A_FILE_NAME into s_DB_FILES_path under a name derived from
        ' a new ef_in key, then inserts the Element_files row that links it to EL_IN. Returns
        ' False with ERR_COMENT set when a key is missing, no key can be generated, the insert
        ' affects no row or an exception occurs.
        Dim b_ret As Boolean = True
        '=====================================================================

        '   Обнуляем глобальные переменные паблик
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "ELEMENT.FILE. ADD  ", "", "")
        '  
        '-----------------------------------------------------------------------
        '   проверка наличия ключевых полей в HT
        '-----------------------------------------------------------------------
        If HT_KEY_inspect("EL_IN") = False Then
            ' All three keys are required. Each failure exits before the Try, so the failure entry
            ' is written here.
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo DB_pr_EXT
        End If
        If HT_KEY_inspect("A_FILE_PATH") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo DB_pr_EXT
        End If
        If HT_KEY_inspect("A_FILE_NAME") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo DB_pr_EXT
        End If

        '-----------------------------------------------------------------------

        Dim s_file_ex As String     ' расширение файла 
        Dim s_new_file As String    ' новое имя файла 
        Dim ex_ORA As Exception

        s_new_file = ""
        Try

            '-----------------------------------------------------------------------
            ' 2. формируем запись 
            i_new_IN = 0
            ' The new key is fetched first because the file name depends on it. A result of 0 or
            ' less means no key was obtained.
            i_new_IN = Module1.fn_New_IN("Element_files", "ef_in")
            If i_new_IN > 0 Then
                ' The stored name is s_EL_Name + "_E" + the new key + the source extension, with
                ' the characters Windows refuses in file names replaced by "_". Example: for the
                ' key 57 and a source file "plan.pdf", the name ends in "_E57.pdf".
                s_new_file = s_EL_Name + "_E" + i_new_IN.ToString
                s_new_file = Replace(s_new_file, "\", "_")
                s_new_file = Replace(s_new_file, "/", "_")
                s_new_file = Replace(s_new_file, ":", "_")
                s_new_file = Replace(s_new_file, "<", "_")
                s_new_file = Replace(s_new_file, ">", "_")
                s_new_file = Replace(s_new_file, "?", "_")
                s_new_file = Replace(s_new_file, "*", "_")
                s_new_file = Replace(s_new_file, "|", "_")
                s_new_file = Replace(s_new_file, """", "_")
                ' The source path is formed by plain concatenation, so A_FILE_PATH must end with a
                ' separator. Extension includes the leading dot and is empty when the source name
                ' has none.
                s_file_ex = FileIO.FileSystem.GetFileInfo(ht_PUB_EX("A_FILE_PATH") & ht_PUB_EX("A_FILE_NAME")).Extension
                s_new_file = s_new_file + s_file_ex

                ' Any file already under the target name is removed first, so the copy always
                ' writes a new file under it. s_DB_FILES_path is also concatenated directly and
                ' needs a trailing separator.
                If System.IO.File.Exists(s_DB_FILES_path + s_new_file) Then
                    System.IO.File.Delete(s_DB_FILES_path + s_new_file)
                End If
                '---------------------------------------------
                ' Копируем файл. FileIO.FileSystem.CopyFile is what My.Computer.FileSystem.CopyFile
                ' hands on to; under Mono the latter, with a UIOption, copies a directory instead.
                FileIO.FileSystem.CopyFile(ht_PUB_EX("A_FILE_PATH") & ht_PUB_EX("A_FILE_NAME"), s_DB_FILES_path + s_new_file, Microsoft.VisualBasic.FileIO.UIOption.AllDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                ' Logs both full paths.
                DB__LOG_FILE_WriteText(2, "Copy file: {" & ht_PUB_EX("A_FILE_PATH") & ht_PUB_EX("A_FILE_NAME") & "} --> {" & s_DB_FILES_path & s_new_file & "}", "", "")
                ' The file is copied before the row is inserted, so a failed copy leaves no row.
                ' ef_note is always empty and ef_type is always 'F'.
                EX_SQLtxt = "INSERT INTO Element_files (ef_in, ef_file, ef_note, ef_type, ef_el_in) VALUES (?, ?, '', 'F', ? ) "
                ' The values follow the ? order: ef_in, ef_file, ef_el_in.
                EX_SetCommand(EX_SQLtxt, i_new_IN, s_new_file, ht_PUB_EX("EL_IN"))
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                ' Zero inserted rows means failure (ERR-011). The copied file stays in the folder.
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "Element_files", "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(5, "ef_in", i_new_IN, "")
                    DB__LOG_FILE_WriteText(5, "ef_el_in", ht_PUB_EX("EL_IN"), s_EL_Name)
                    DB__LOG_FILE_WriteText(5, "ef_file", s_new_file, "")
                    DB__LOG_FILE_WriteText(5, "ef_type", "F", "")
                Else
                    b_ret = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                End If
            Else
                ' Key generation failed (ERR-008). Nothing has been copied or inserted at this
                ' point.
                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
            End If
        Catch ex_ORA
            ' Any exception from the copy, the file checks or the insert becomes ERR-100 followed
            ' by the exception message.
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__PIC_EL_ADD \" + ex_ORA.Message
        Finally
            ' Clears the shared parameters and writes the closing entry that matches b_ret.
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If

        End Try

DB_pr_EXT:

        ' True only when a key was generated, the file was copied and one row was inserted.
        Return b_ret

    End Function

End Module
