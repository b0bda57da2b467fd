' Adds and edits rows in two tables of parent-keyed nodes, Tree and Tree2, and deletes Tree rows,
' reading inputs from the shared hashtable ht_PUB_EX and leaving any failure text there under
' ERR_COMENT. Each function returns True or False, writes a start log entry, and later writes
' entry 9 on success or 8 on failure. Once a function has entered its Try block, it calls
' DBpr__TR_RECONSTR for its table from Finally. All SQL runs through the shared EX_command_1,
' whose parameter list is cleared around each statement because its ? placeholders bind in the
' order parameters are added. Adds and edits refuse a name already used under the same parent, and
' the delete removes the Element rows of the key list from Set_Node1_sColl before it removes the
' Tree rows.
Partial Module DB_exe

    ''' <summary>
    ''' Inserts a Tree row named TR1_NAME under parent TR1_IN_PAR and returns True on success; the
    ''' new key is left in ht_PUB_EX under TR1_IN. sh_EXP1 is not read.
    ''' </summary>
    Public Function DBpr__TR1_ADD(ByVal sh_EXP1 As Int16) As Boolean
        ' The result starts True and each failure path sets it False; Finally reads it to choose
        ' between log entries 9 and 8.
        DBpr__TR1_ADD = True
        ' ERR_COMENT is cleared so that after a successful call the caller does not see a message
        ' left by an earlier call.
        ht_PUB_EX.Item("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE. ADD  ", "", "")

        ' If a required key fails HT_KEY_inspect, the function leaves before Try, so it logs
        ' failure without touching the database or calling DBpr__TR_RECONSTR.
        If HT_KEY_inspect("TR1_NAME") = False Then
            DBpr__TR1_ADD = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR1_IN_PAR") = False Then
            DBpr__TR1_ADD = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        ' s_INSP_T1 is read after the checks and kept as TR1_NAME_PAR, the text shown next to the
        ' parent key in the duplicate message and in the log.
        ht_PUB_EX.Item("TR1_NAME_PAR") = s_INSP_T1

        Try

            ' The ? placeholders bind by position, so the list is cleared first and @tr_name must
            ' be added before @tr_in_parent to match the order in the SQL.
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR1_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN_PAR")))
            EX_command_1.CommandText = "SELECT Count(*) FROM Tree WHERE tr_name = ? AND Tr_in_parent = ?"
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()

            ' A name must be unique among siblings: a second "Shelf" under parent 4 counts 1 and
            ' is refused with ERR-009, while "Shelf" under parent 5 counts 0 and is allowed. Exit
            ' Function here still runs Finally.
            If i_Rec_cnt > 0 Then
                DBpr__TR1_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. В '" & ht_PUB_EX.Item("TR1_NAME_PAR") & "': Место с наименованием '" & ht_PUB_EX.Item("TR1_NAME") & "' существует."
                Exit Function
            End If

            i_new_IN = 0
            ' fn_New_IN supplies the new key, and any value not above zero is treated as failure
            ' (ERR-008). The value is stored in TR1_IN even then.
            i_new_IN = fn_New_IN("Tree", "Tr_in")
            ht_PUB_EX.Item("TR1_IN") = i_new_IN
            If i_new_IN > 0 Then

                ' The key is an Integer, so it is written straight into the SQL text, while name
                ' and parent go through placeholders. New rows get an empty note and level 0.
                EX_SQLtxt = "INSERT INTO Tree (Tr_in, Tr_name, Tr_in_parent, Tr_note, Tr_level) VALUES (" + _
                            i_new_IN.ToString + _
                            ", ?, ?" & _
                            ", '', 0)"

                EX_command_1.CommandText = EX_SQLtxt
                EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR1_NAME")))
                EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN_PAR")))
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                EX_command_1.Parameters.Clear()
                ' ExecuteNonQuery returns the affected row count, so zero means nothing was
                ' inserted, which is reported as ERR-011.
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "TREE", "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(5, "Tr_in", i_new_IN, "")
                    DB__LOG_FILE_WriteText(5, "Tr_name", ht_PUB_EX.Item("TR1_NAME"), "")
                    DB__LOG_FILE_WriteText(5, "Tr_in_parent", ht_PUB_EX.Item("TR1_IN_PAR"), ht_PUB_EX.Item("TR1_NAME_PAR"))
                Else
                    DBpr__TR1_ADD = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                End If
            Else
                DBpr__TR1_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                Exit Function
            End If

        Catch ex As Exception
            ' Any exception from a conversion or from the SQL becomes ERR-100, which carries the
            ' exception message.
            DBpr__TR1_ADD = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__TR1_ADD \" + ex.Message
        Finally
            ' Clearing again in Finally leaves EX_command_1 without stale parameters even when an
            ' exception skipped the earlier Clear calls.
            EX_command_1.Parameters.Clear()

            If DBpr__TR1_ADD = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            ' This runs on every path that entered Try, including the duplicate and failed-insert
            ' cases.
            DBpr__TR_RECONSTR("Tree")
        End Try
    End Function



    ''' <summary>
    ''' Renames and/or moves Tree row TR1_IN to name TR1_NAME under parent TR1_IN_PAR, and returns
    ''' True on success.
    ''' </summary>
    Public Function DBpr__TR1_EDIT(ByVal sh_EXP1 As Int16) As Boolean
        DBpr__TR1_EDIT = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE. EDIT  ", "", "")

        ' All three keys are checked before any query runs; if one fails, the function logs
        ' failure and returns without calling DBpr__TR_RECONSTR.
        If HT_KEY_inspect("TR1_IN") = False Then
            DBpr__TR1_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR1_NAME") = False Then
            DBpr__TR1_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR1_IN_PAR") = False Then
            DBpr__TR1_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        ht_PUB_EX.Item("TR1_NAME_PAR") = s_INSP_T1

        Try


            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR1_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN_PAR")))
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN")))
            ' The Tr_in <> ? clause leaves out the row itself. Keeping row 7's own name under the
            ' same parent counts 0 and passes, while a sibling with that name counts 1 and gives
            ' ERR-009.
            EX_command_1.CommandText = "SELECT Count(*) FROM Tree WHERE tr_name = ?" & _
                                       " AND Tr_in_parent = ?" & _
                                       " AND Tr_in <> ?"
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()

            If i_Rec_cnt > 0 Then
                DBpr__TR1_EDIT = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. В '" & ht_PUB_EX.Item("TR1_NAME_PAR") & "': Место с наименованием '" & ht_PUB_EX.Item("TR1_NAME") & "' существует."
                Exit Function
            End If

            ' The current row is read before the update only so that old values can be logged
            ' beside the new ones.
            EX_command_1.CommandText = "SELECT * FROM Tree WHERE Tr_in = ?"
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN")))
            EX_Reader_1 = EX_command_1.ExecuteReader()
            EX_command_1.Parameters.Clear()

            ' If row TR1_IN is not found, the old name in the log falls back to the module value
            ' s_TR1_Name and the old parent to 0. The UPDATE then affects no rows, and ERR-011 is
            ' reported.
            Dim s_TR1_Name_ST As String = s_TR1_Name
            Dim i_TR1_INP_ST As Integer = 0
            If EX_Reader_1.Read() Then
                s_TR1_Name_ST = EX_Reader_1.Item("Tr_name")
                i_TR1_INP_ST = EX_Reader_1.Item("Tr_in_parent")
            End If
            ' The reader is closed before the UPDATE runs on the same command.
            EX_Reader_1.Close()

            ' Tr_level is reset to 0 on each edit, while Tr_note is left as it is.
            EX_SQLtxt = "UPDATE Tree SET Tr_name = ?, " & _
                               "Tr_in_parent = ?, Tr_level = 0" & _
                               " WHERE Tr_in = ?"

            EX_command_1.CommandText = EX_SQLtxt
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR1_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN_PAR")))
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR1_IN")))
            i_Rec_cnt = EX_command_1.ExecuteNonQuery()
            EX_command_1.Parameters.Clear()
            If i_Rec_cnt > 0 Then
                DB__LOG_FILE_WriteText(3, "TREE", "EDIT", i_Rec_cnt.ToString)
                DB__LOG_FILE_WriteText(4, "Tr_in", ht_PUB_EX.Item("TR1_IN"), "")
                ' Entry type 7 logs each edited field with the new value first, then the old
                ' value.
                DB__LOG_FILE_WriteText(7, "Tr_name", ht_PUB_EX.Item("TR1_NAME"), s_TR1_Name_ST)
                DB__LOG_FILE_WriteText(7, "Tr_in_parent", ht_PUB_EX.Item("TR1_IN_PAR"), i_TR1_INP_ST)
            Else
                DBpr__TR1_EDIT = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
            End If

        Catch ex As Exception
            DBpr__TR1_EDIT = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__TR1_EDIT \" + ex.Message
        Finally
            EX_command_1.Parameters.Clear()

            If DBpr__TR1_EDIT = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            DBpr__TR_RECONSTR("Tree")
        End Try
    End Function

    ''' <summary>
    ''' Deletes the Tree row TR1_IN together with the key list that Set_Node1_sColl gives for it.
    ''' Each Element filed under any of those keys is deleted first, one at a time through
    ''' DBpr__ELEMENT_DELETE.
    ''' </summary>
    Public Function DBpr__TR1_DEL(ByVal sh_EXP1 As Int16) As Boolean
        DBpr__TR1_DEL = True
        ' The entry value of i_OPER_UROVEN is kept so that Finally can restore it on any path.
        Dim i_OPER_UROVEN_EX As Integer = i_OPER_UROVEN
        ht_PUB_EX.Item("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE. DELETE  ", "", "")

        Try
            ' i_OPER_UROVEN stays one higher while the nested DBpr__ELEMENT_DELETE calls run.
            i_OPER_UROVEN = i_OPER_UROVEN + 1
            Call Set_Node1_sColl(ht_PUB_EX.Item("TR1_IN"), False)

            Dim s_Node1_niz As String = ""
            ' The key list is read from col_Node1_niz and i_N1_niz_count after Set_Node1_sColl
            ' runs for the node being deleted, so that call must come first.
            For i As Integer = 0 To i_N1_niz_count - 1
                s_Node1_niz = s_Node1_niz & ", " & col_Node1_niz(i)
            Next i

            ' The keys become an IN list. Keys 5, 12 and 13 build ", 5, 12, 13", and Mid from
            ' position 2 drops the leading comma to give " 5, 12, 13", so the result is " ( 5, 12,
            ' 13)". An empty list has length 0 and fails with ERR-011, and Finally still runs.
            If Len(s_Node1_niz) > 1 Then
                s_Node1_niz = " (" & Mid(s_Node1_niz, 2) & ")"
            Else
                DBpr__TR1_DEL = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
                Exit Function
            End If

            ' This count sizes the key array and bounds the delete loop.
            EX_command_1.CommandText = "SELECT Count(*) FROM Element WHERE el_kat IN" & s_Node1_niz
            Dim i_ElCNT As Integer = EX_command_1.ExecuteScalar

            If i_ElCNT > 0 Then

                Dim ARR_PUB_Allel_niz(i_ElCNT) As Integer

                ' All Element keys are read and the reader is closed before any delete runs, so
                ' DBpr__ELEMENT_DELETE never runs while this reader is open.
                EX_command_1.CommandText = "SELECT * FROM Element WHERE el_kat IN" & s_Node1_niz
                EX_Reader_1 = EX_command_1.ExecuteReader
                Dim iEL As Integer = 0
                Do While EX_Reader_1.Read
                    ARR_PUB_Allel_niz(iEL) = EX_Reader_1.Item("El_in")
                    iEL = iEL + 1
                Loop
                EX_Reader_1.Close()

                For i As Integer = 0 To i_ElCNT - 1

                    ' DBpr__ELEMENT_DELETE takes its key from EL_IN in ht_PUB_EX, not from an
                    ' argument.
                    ht_PUB_EX.Item("EL_IN") = ARR_PUB_Allel_niz(i)
                    b_EX_sav = DBpr__ELEMENT_DELETE(1)
                    If b_EX_sav = True Then

                    Else
                        DBpr__TR1_DEL = False
                        ' Setting i to i_ElCNT ends the loop at the first failed element. Elements
                        ' deleted before it stay deleted, and the Tree rows are then not deleted.
                        i = i_ElCNT
                    End If

                Next i

            End If

            ' This decrement happens only on the normal path; Finally restores the saved value on
            ' the others.
            i_OPER_UROVEN = i_OPER_UROVEN - 1
            If DBpr__TR1_DEL = True Then

                ' All Tree rows in the list are deleted in one statement, and zero rows affected
                ' counts as failure.
                EX_command_1.CommandText = "DELETE FROM Tree WHERE Tr_in IN" & s_Node1_niz
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                If i_Rec_cnt = 0 Then
                    DBpr__TR1_DEL = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
                Else
                    DB__LOG_FILE_WriteText(3, "Tree", "DELETE RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Tr_in", s_Node1_niz, "")
                End If
            End If

        Catch ex As Exception
            DBpr__TR1_DEL = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__TR1_DEL \" + ex.Message
        Finally

            If DBpr__TR1_DEL = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            ' The rebuild runs after successful and failed deletions alike, including the
            ' empty-list exit.
            DBpr__TR_RECONSTR("Tree")
            i_OPER_UROVEN = i_OPER_UROVEN_EX

        End Try

    End Function

    '####################################################################################
    '####################################################################################
    Public Function DBpr__TR2_ADD(ByVal sh_EXP1 As Int16) As Boolean
        ' Follows the same steps as DBpr__TR1_ADD but on table Tree2, with inputs and outputs
        ' under the TR2_ keys.
        DBpr__TR2_ADD = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE2. ADD  ", "", "")

        If HT_KEY_inspect("TR2_NAME") = False Then
            DBpr__TR2_ADD = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR2_IN_PAR") = False Then
            DBpr__TR2_ADD = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        ht_PUB_EX.Item("TR2_NAME_PAR") = s_INSP_T1

        Try

            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR2_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN_PAR")))
            ' Duplicate names are checked only among Tree2 rows under the same parent, so a
            ' matching name in Tree does not block the add.
            EX_command_1.CommandText = "SELECT Count(*) FROM Tree2 WHERE tr_name = ? AND Tr_in_parent = ?"
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()

            If i_Rec_cnt > 0 Then
                DBpr__TR2_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. В '" & ht_PUB_EX.Item("TR2_NAME_PAR") & "': Место с наименованием '" & ht_PUB_EX.Item("TR2_NAME") & "' существует."
                Exit Function
            End If

            i_new_IN = 0
            ' The new key is requested for table Tree2, column Tr_in, and a result of 0 or less
            ' gives ERR-008.
            i_new_IN = fn_New_IN("Tree2", "Tr_in")
            ht_PUB_EX.Item("TR2_IN") = i_new_IN
            If i_new_IN > 0 Then

                EX_SQLtxt = "INSERT INTO Tree2 (Tr_in, Tr_name, Tr_in_parent, Tr_note, Tr_level) VALUES (" + _
                            i_new_IN.ToString + _
                            ", ?, ?" & _
                            ", '', 0)"

                EX_command_1.CommandText = EX_SQLtxt
                EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR2_NAME")))
                EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN_PAR")))
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                EX_command_1.Parameters.Clear()
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "TREE2", "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(5, "Tr_in", i_new_IN, "")
                    DB__LOG_FILE_WriteText(5, "Tr_name", ht_PUB_EX.Item("TR2_NAME"), "")
                    DB__LOG_FILE_WriteText(5, "Tr_in_parent", ht_PUB_EX.Item("TR2_IN_PAR"), ht_PUB_EX.Item("TR2_NAME_PAR"))
                Else
                    DBpr__TR2_ADD = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                End If
            Else
                DBpr__TR2_ADD = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                Exit Function
            End If

        Catch ex As Exception
            DBpr__TR2_ADD = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__TR2_ADD \" + ex.Message
        Finally
            EX_command_1.Parameters.Clear()

            If DBpr__TR2_ADD = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            ' The rebuild targets Tree2, not Tree.
            DBpr__TR_RECONSTR("Tree2")
        End Try
    End Function

    ''' <summary>
    ''' Mirrors DBpr__TR1_EDIT on Tree2, using TR2_IN, TR2_NAME and TR2_IN_PAR.
    ''' </summary>
    Public Function DBpr__TR2_EDIT(ByVal sh_EXP1 As Int16) As Boolean
        DBpr__TR2_EDIT = True
        ht_PUB_EX.Item("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE2. EDIT  ", "", "")

        If HT_KEY_inspect("TR2_IN") = False Then
            DBpr__TR2_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR2_NAME") = False Then
            DBpr__TR2_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("TR2_IN_PAR") = False Then
            DBpr__TR2_EDIT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        ht_PUB_EX.Item("TR2_NAME_PAR") = s_INSP_T1

        Try


            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR2_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN_PAR")))
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN")))
            ' The row itself is left out of the count in the same way as in the Tree edit, here
            ' among Tree2 rows.
            EX_command_1.CommandText = "SELECT Count(*) FROM Tree2 WHERE tr_name = ?" & _
                                       " AND Tr_in_parent = ?" & _
                                       " AND Tr_in <> ?"
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()

            If i_Rec_cnt > 0 Then
                DBpr__TR2_EDIT = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-009 - Дубликат. В '" & ht_PUB_EX.Item("TR2_NAME_PAR") & "': Место с наименованием '" & ht_PUB_EX.Item("TR2_NAME") & "' существует."
                Exit Function
            End If

            EX_command_1.CommandText = "SELECT * FROM Tree2 WHERE Tr_in = ?"
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN")))
            EX_Reader_1 = EX_command_1.ExecuteReader()
            EX_command_1.Parameters.Clear()

            ' These hold the old values for the log; if the row is missing, they fall back to
            ' s_TR2_Name and parent 0.
            Dim s_TR2_Name_ST As String = s_TR2_Name
            Dim i_TR2_INP_ST As Integer = 0
            If EX_Reader_1.Read() Then
                s_TR2_Name_ST = EX_Reader_1.Item("Tr_name")
                i_TR2_INP_ST = EX_Reader_1.Item("Tr_in_parent")
            End If
            EX_Reader_1.Close()

            ' As in the Tree edit, the level is reset to 0 and Tr_note is kept.
            EX_SQLtxt = "UPDATE Tree2 SET Tr_name = ?, " & _
                               "Tr_in_parent = ?, Tr_level = 0" & _
                               " WHERE Tr_in = ?"

            EX_command_1.CommandText = EX_SQLtxt
            EX_command_1.Parameters.AddWithValue("@tr_name", Convert.ToString(ht_PUB_EX.Item("TR2_NAME")))
            EX_command_1.Parameters.AddWithValue("@tr_in_parent", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN_PAR")))
            EX_command_1.Parameters.AddWithValue("@tr_in", Convert.ToInt32(ht_PUB_EX.Item("TR2_IN")))
            i_Rec_cnt = EX_command_1.ExecuteNonQuery()
            EX_command_1.Parameters.Clear()
            If i_Rec_cnt > 0 Then
                DB__LOG_FILE_WriteText(3, "TREE2", "EDIT", i_Rec_cnt.ToString)
                DB__LOG_FILE_WriteText(4, "Tr_in", ht_PUB_EX.Item("TR2_IN"), "")
                DB__LOG_FILE_WriteText(7, "Tr_name", ht_PUB_EX.Item("TR2_NAME"), s_TR2_Name_ST)
                DB__LOG_FILE_WriteText(7, "Tr_in_parent", ht_PUB_EX.Item("TR2_IN_PAR"), i_TR2_INP_ST)
            Else
                DBpr__TR2_EDIT = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
            End If

        Catch ex As Exception
            DBpr__TR2_EDIT = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \  DBpr__TR2_EDIT \" + ex.Message
        Finally
            EX_command_1.Parameters.Clear()

            If DBpr__TR2_EDIT = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            ' This runs on every path inside Try and rebuilds only Tree2.
            DBpr__TR_RECONSTR("Tree2")
        End Try
    End Function

End Module
