' Deletes Tree2 nodes together with their Detal rows, rebuilds the tr_level hierarchy of a tree
' table, and adds or edits Element records. Every public routine reads its inputs from the shared
' ht_PUB_EX table and writes failures back to its ERR_COMENT key. It brackets its work with
' DB__LOG_FILE_WriteText entries: code 1 on entry, then 9 on success or 8 on failure. All SQL runs
' through the shared EX_command_1/EX_command_2 and EX_Reader_1 objects. Because those objects are
' shared, each reader is closed before the next command on EX_command_1 is executed. The Tree2
' deletion always finishes by calling DBpr__TR_RECONSTR, so levels are recomputed after every
' delete attempt.
Imports System.Data.OleDb


Partial Module DB_exe

    ''' <summary>
    ''' Deletes the Tree2 nodes identified from TR2_IN after first deleting every Detal row attached
    ''' to them. Each Detal row is removed through GUR_T8, and the nodes themselves go in one
    ''' DELETE. Returns False and sets ERR_COMENT when the node list is empty, a detail delete
    ''' fails, no Tree2 row is removed, or an exception occurs.
    ''' </summary>
    Public Function DBpr__TR2_DEL(ByVal sh_EXP1 As Int16) As Boolean   '  --------------------------------------------------------------------------------------------------

        Dim b_Resalt As Boolean = True
        ' The Finally block restores i_OPER_UROVEN from this saved value, so an early GoTo or an
        ' exception cannot leave the level raised.
        Dim i_PUB_OPER_UROVEN_sv As Integer = i_OPER_UROVEN
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "TREE2. DELETE  ", "", "")
        Try

            i_OPER_UROVEN = i_OPER_UROVEN + 1

            ' The loop below reads col_Node2_niz up to i_N2_niz_count after this call, so this
            ' call is expected to fill them with the keys to delete.
            Set_Node2_sColl(ht_PUB_EX("TR2_IN"), False)

            Dim i_Indx As Integer
            Dim s_n2_in As String = ""
            ' Builds the SQL IN list, e.g. keys 5 and 7 give ", 5, 7". The Mid below drops the
            ' leading comma to form " ( 5, 7)".
            For i_Indx = 0 To i_N2_niz_count - 1
                s_n2_in = s_n2_in & ", " & col_Node2_niz(i_Indx)
            Next

            ' With no keys the string stays empty, and nothing is deleted.
            If Len(s_n2_in) > 1 Then
                s_n2_in = " (" & Mid(s_n2_in, 2) & ")"
            Else
                b_Resalt = False
                ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."

                GoTo M99_Exit712
            End If

            EX_command_1.CommandText = "SELECT Count(*) FROM Detal WHERE det_tr2_in IN" & s_n2_in

            Dim i_N2_DETAL_count As Integer = EX_command_1.ExecuteScalar

            If i_N2_DETAL_count > 0 Then

                ' A VB array bound is the upper index, so this array holds count+1 slots, one more
                ' than the rows read.
                Dim i_N2_DETAL_niz(i_N2_DETAL_count) As Integer

                EX_command_1.CommandText = "SELECT * FROM Detal WHERE det_tr2_in IN" & s_n2_in

                EX_Reader_1 = EX_command_1.ExecuteReader

                i_Indx = 0
                While EX_Reader_1.Read = True
                    i_N2_DETAL_niz(i_Indx) = EX_Reader_1("Det_in")
                    i_Indx = i_Indx + 1
                End While

                ' All detail keys are buffered and the reader is closed before any GUR_T8 call
                ' runs.
                EX_Reader_1.Close()

                For i_Indx = 0 To i_N2_DETAL_count - 1

                    ht_PUB_EX("DET_IN") = i_N2_DETAL_niz(i_Indx)

                    ' GUR_T8 receives its key through DET_IN and reports failure only by leaving a
                    ' non-empty ERR_COMENT.
                    GUR_T8(1)  'Удаление строк таблицы Детали (Detal)

                    If ht_PUB_EX("ERR_COMENT") = "" Then
                        ' OK
                    Else
                        b_Resalt = False

                        ' Setting the index to the count ends the For loop at the next Next, so no
                        ' further details are deleted after the first failure.
                        i_Indx = i_N2_DETAL_count
                    End If

                Next
            End If

            i_OPER_UROVEN = i_OPER_UROVEN - 1

            ' The Tree2 rows are removed only if every detail delete succeeded. A delete affecting
            ' zero rows is treated as a failure.
            If b_Resalt = True Then
                EX_command_1.CommandText = "DELETE FROM Tree2 WHERE Tr_in IN" & s_n2_in

                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                If i_Rec_cnt = 0 Then

                    b_Resalt = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
                Else
                    DB__LOG_FILE_WriteText(3, "Tree2", "DELETE RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Tr_in", s_n2_in, "")
                End If

            End If

' Reached by GoTo when the key list is empty; the Finally block still logs and rebuilds the tree.
M99_Exit712:

        Catch ex As Exception
            b_Resalt = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__TR2_DEL \" & ex.Message
        Finally
            If b_Resalt = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
            ' The Tree2 levels are rebuilt on every exit path, including failures and exceptions.
            DBpr__TR_RECONSTR("Tree2")
            i_OPER_UROVEN = i_PUB_OPER_UROVEN_sv
        End Try

        Return b_Resalt

    End Function

    ''' <summary>
    ''' Recomputes tr_level for every row of the named tree table, starting from roots (tr_in_parent
    ''' = 0) at level 1. Rows that cannot be reached from a root are moved under a placeholder node
    ''' with tr_in = -1. That placeholder is inserted when needed and deleted when nothing hangs
    ''' under it. The table name is inserted into the SQL text as given.
    ''' </summary>
    Public Sub DBpr__TR_RECONSTR(ByVal s_TR_tab As String)
        DB__LOG_FILE_WriteText(1, s_TR_tab & ". RECONSTRUCTION  ", "", "")
        ' Level 0 marks a row as not yet placed; the passes below only assign levels to rows still
        ' at 0.
        EX_command_1.CommandText = "UPDATE " + s_TR_tab + " SET tr_level = 0  "
        Dim i_Count As Integer = EX_command_1.ExecuteNonQuery()
        EX_command_1.CommandText = "UPDATE " + s_TR_tab + " SET tr_level = 1  WHERE tr_in_parent = 0"
        Dim i_Count2 As Integer = EX_command_1.ExecuteNonQuery()

        Dim i_return As Integer

        ' An empty CommandText afterwards means no row with tr_in = 0 was found, so the key update
        ' is skipped.
        EX_command_2.CommandText = ""
        EX_command_1.CommandText = "SELECT * FROM " + s_TR_tab + " WHERE tr_in = 0"
        EX_Reader_1 = EX_command_1.ExecuteReader
        ' One new key is fetched per tr_in = 0 row, but only the last command text survives the
        ' loop. That single UPDATE runs after the reader is closed and gives the same key to every
        ' row still having tr_in = 0.
        While EX_Reader_1.Read = True
            i_return = fn_New_IN(s_TR_tab, "tr_in")
            EX_command_2.CommandText = "UPDATE " & s_TR_tab & " SET tr_in = " & i_return & " WHERE tr_in = 0"
        End While
        EX_Reader_1.Close()
        If EX_command_2.CommandText <> "" Then
            EX_command_2.ExecuteNonQuery()
        End If

        ' A row that is its own parent could never be reached from a root, so it is pointed at the
        ' placeholder -1 instead.
        EX_command_1.CommandText = "UPDATE " + s_TR_tab + " SET tr_in_parent = -1  WHERE tr_in_parent = tr_in"
        Dim i_Count3 As Integer = EX_command_1.ExecuteNonQuery()

        DBpr__TR_RECONSTR_2(s_TR_tab)

        Dim i_problem_erlier As Boolean = True

        ' Repeats until no row is left at level 0. A row at level 0 here is an orphan whose parent
        ' key does not exist, or a member of a parent cycle.
        While i_problem_erlier = True

            EX_command_1.CommandText = "SELECT Count(*) as ZCNT FROM " + s_TR_tab + " WHERE tr_level = 0 "
            Dim i_Count_problem As Integer = EX_command_1.ExecuteScalar

            If i_Count_problem > 0 Then
                ' Orphans are attached to the placeholder at level 2, one below its level 1.
                ' Rerunning the level pass then places their descendants. Example: C with missing
                ' parent 9 goes to level 2, and its child D then becomes level 3.
                EX_command_1.CommandText = "UPDATE " + s_TR_tab + " SET tr_in_parent = -1, tr_level = 2 WHERE tr_level = 0 AND tr_in_parent NOT IN (SELECT tr_in FROM " + s_TR_tab + " )"
                Dim i_Count4 As Integer = EX_command_1.ExecuteNonQuery()

                If i_Count4 > 0 Then
                    DBpr__TR_RECONSTR_2(s_TR_tab)
                Else

                    ' No orphan was found, so the remaining level 0 rows only point at each other
                    ' in a cycle. All of them are forced under the placeholder, and the next count
                    ' ends the loop.
                    EX_command_1.CommandText = "UPDATE " + s_TR_tab + " SET tr_in_parent = -1, tr_level = 2 WHERE tr_level = 0"
                    EX_command_1.ExecuteNonQuery()

                End If

            Else
                i_problem_erlier = False
            End If

        End While

        ' The placeholder is created only when some row points at -1. It is removed otherwise, so
        ' it exists only while it has children.
        EX_command_1.CommandText = "SELECT Count(*) as ZCNT FROM " + s_TR_tab + " WHERE tr_in_parent = -1"
        Dim i_Count5 As Integer = EX_command_1.ExecuteScalar

        If i_Count5 > 0 Then
            EX_command_1.CommandText = "SELECT Count(*) as ZCNT FROM " + s_TR_tab + " WHERE tr_in = -1"
            Dim i_Count6 As Integer = EX_command_1.ExecuteScalar
            If i_Count6 = 0 Then

                ' The placeholder is a root (parent 0, level 1), so later rebuilds place its
                ' children at level 2 through the normal pass.
                EX_command_1.CommandText = "INSERT INTO " + s_TR_tab + " (tr_in, tr_name, tr_in_parent, tr_note, tr_level) VALUES ( -1, 'НЕ УКАЗАНО', 0, 'ошибочные', 1)"
                EX_command_1.ExecuteNonQuery()

            End If
        Else
            EX_command_1.CommandText = "DELETE FROM " + s_TR_tab + " WHERE tr_in = -1"
            EX_command_1.ExecuteNonQuery()
        End If
        DB__LOG_FILE_WriteText(9, "", "", "")
    End Sub

    ''' <summary>
    ''' Breadth-first level assignment: rows at level L-1 are read, and their children still at
    ''' level 0 get level L. This starts with L = 2 and stops at the first level with no rows. Since
    ''' each row is updated only while at level 0, it is placed once, and a parent cycle cannot make
    ''' the loop run forever.
    ''' </summary>
    Private Sub DBpr__TR_RECONSTR_2(ByVal s_TR_t As String)

        Dim i_lavel As Integer = 2
        Dim X_flag As Boolean = True
        Dim s_SQLtxt As String
        Dim j As Long
        While X_flag = True

            s_SQLtxt = "SELECT * FROM " & s_TR_t & " WHERE tr_level = " & i_lavel - 1

            EX_command_1.CommandText = s_SQLtxt

            EX_Reader_1 = EX_command_1.ExecuteReader
            X_flag = False
            While EX_Reader_1.Read = True
                X_flag = True
                ' EX_command_2 runs the UPDATE while EX_Reader_1 is still open on EX_command_1,
                ' which is why a second command object is used.
                j = EX_Reader_1("tr_in")

                s_SQLtxt = "UPDATE " & s_TR_t & " SET tr_level = " & i_lavel & " WHERE tr_in_Parent = " & j & " AND tr_level = 0 "

                EX_command_2.CommandText = s_SQLtxt
                EX_command_2.ExecuteNonQuery()
            End While

            i_lavel = i_lavel + 1
            EX_Reader_1.Close()
        End While
        EX_Reader_1.Close()
    End Sub

    ' ----------------------------------------------------------------------------------
    Public Function DBpr__ELEMENT_ADD(ByVal sh_EXP1 As Int16) As Boolean   ' \\ 19_03_2017 ---------------------------------------------------------

        ' Adds one Element row named EL_NAME under category TR1_IN, with optional TXT_NOTE and
        ' EL_TEXT. El_count and El_cost start at 0. The new key is returned to the caller through
        ' EL_IN. A name already present gives ERR-009, and a key that is not positive gives
        ' ERR-008.
        Dim b_Resalt As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "ELEMENT. ADD  ", "", "")

        ' Both required keys are checked through HT_KEY_inspect. On failure no SQL runs and the
        ' function returns False.
        If HT_KEY_inspect("EL_NAME") = False Then
            b_Resalt = False
            DB__LOG_FILE_WriteText(8, "", "", "")

        ElseIf HT_KEY_inspect("TR1_IN") = False Then
            b_Resalt = False
            DB__LOG_FILE_WriteText(8, "", "", "")
        Else

            ' TR1_NAME is used only for the log entry of the category below.
            ht_PUB_EX("TR1_NAME") = s_TR1_Name

            ' Missing optional texts default to an empty string and present ones are trimmed, so
            ' the INSERT always has four string parameters.
            If ht_PUB_EX.ContainsKey("TXT_NOTE") = False Then
                ht_PUB_EX("TXT_NOTE") = ""
            Else
                ht_PUB_EX("TXT_NOTE") = Trim(ht_PUB_EX("TXT_NOTE"))
            End If

            If ht_PUB_EX.ContainsKey("EL_TEXT") = False Then
                ht_PUB_EX("EL_TEXT") = ""
            Else
                ht_PUB_EX("EL_TEXT") = Trim(ht_PUB_EX("EL_TEXT"))
            End If

            Try

                ' OleDb binds "?" placeholders by position, so the order of AddWithValue calls
                ' must match the order in the SQL. The parameter names are ignored.
                EX_command_1.CommandText = "SELECT Count(*) FROM Element WHERE el_name = ? "
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@El_name", Convert.ToString(ht_PUB_EX("EL_NAME")))
                i_Rec_cnt = EX_command_1.ExecuteScalar
                EX_command_1.Parameters.Clear()

                If i_Rec_cnt > 0 Then
                    b_Resalt = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Элемент с таким наименованием существует."
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo M99_Exit551
                End If


                i_new_IN = 0
                ' fn_New_IN supplies the next El_in key. A result of 0 or less is treated as a
                ' failure to generate one.
                i_new_IN = fn_New_IN("Element", "El_in")

                ht_PUB_EX("EL_IN") = i_new_IN

                If i_new_IN > 0 Then

                    ' The key is concatenated into the SQL text as an integer. The four "?" take
                    ' name, category, note and text in that order.
                    EX_SQLtxt = "INSERT INTO Element (El_in, El_name, El_kat, El_count, El_cost, El_note, El_text) VALUES (" & i_new_IN.ToString &
                                    ", ?, ?, 0, 0, ?, ? ) "

                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@El_name", Convert.ToString(ht_PUB_EX("EL_NAME")))
                    EX_command_1.Parameters.AddWithValue("@El_kat", ht_PUB_EX("TR1_IN"))
                    EX_command_1.Parameters.AddWithValue("@El_note", Convert.ToString(ht_PUB_EX("TXT_NOTE")))
                    EX_command_1.Parameters.AddWithValue("@El_text", Convert.ToString(ht_PUB_EX("EL_TEXT")))

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery
                    EX_command_1.Parameters.Clear()

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "ELEMENT", "NEW RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(5, "El_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "El_name", ht_PUB_EX("EL_NAME"), "")
                        DB__LOG_FILE_WriteText(5, "El_kat", ht_PUB_EX("TR1_IN"), ht_PUB_EX("TR1_NAME"))
                        DB__LOG_FILE_WriteText(5, "El_note", ht_PUB_EX("TXT_NOTE"), "")

                        DB__LOG_FILE_WriteText(5, "El_text", ht_PUB_EX("EL_TEXT"), "")
                    Else
                        b_Resalt = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                    End If

                Else
                    b_Resalt = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                End If

' The duplicate check jumps here. Finally then clears the parameters and writes the failure log
' entry.
M99_Exit551:

            Catch ex As Exception
                b_Resalt = False
                ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__ELEMENT_ADD \" & ex.Message
            Finally
                ' Parameters are cleared on every exit, so the shared command does not carry stale
                ' values into the next query.
                If EX_command_1 IsNot Nothing Then
                    EX_command_1.Parameters.Clear()
                End If

                If b_Resalt = True Then
                    DB__LOG_FILE_WriteText(9, "", "", "")
                Else
                    DB__LOG_FILE_WriteText(8, "", "", "")
                End If

            End Try
        End If

        Return b_Resalt

    End Function

    ''' <summary>
    ''' Updates only the Element columns whose supplied ht_PUB_EX value differs from the stored one,
    ''' then logs the old and new values of each changed column. Keys the caller omitted are filled
    ''' from the stored row. With no differences, no UPDATE runs and the result is True.
    ''' </summary>
    Public Function DBpr__ELEMENT_EDIT(ByVal sh_EXP1 As Int16) As Boolean   ' \\ 23_01_2015 ---------------------------------------------------------
        ' Flags: 1 note, 2 text, 3 count, 4 name, 5 cost, 6 category. Flag 7 is set when any of
        ' them changed.
        Dim i_Flag_Object_1 As Boolean
        Dim i_Flag_Object_2 As Boolean
        Dim i_Flag_Object_3 As Boolean
        Dim i_Flag_Object_4 As Boolean
        Dim i_Flag_Object_5 As Boolean
        Dim i_Flag_Object_6 As Boolean
        Dim i_Flag_Object_7 As Boolean
        ' Collects the UPDATE values in the same order as their "?" in the SET clause, with the
        ' key added last.
        Dim l_SQL_Param As New List(Of Object)

        Dim b_Resalt As Boolean = True
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "ELEMENT. EDIT  ", "", "")
        If HT_KEY_inspect("EL_IN") = False Then
            b_Resalt = False
            DB__LOG_FILE_WriteText(8, "", "", "")
        Else

            Try

                ' The duplicate check excludes the record itself, so keeping the current name is
                ' not a conflict.
                EX_command_1.CommandText = "SELECT Count(*) FROM Element WHERE el_name = ? AND El_in <> ?"
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@El_name", Convert.ToString(ht_PUB_EX("EL_NAME")))
                EX_command_1.Parameters.AddWithValue("@El_in", ht_PUB_EX("EL_IN"))
                i_Rec_cnt = EX_command_1.ExecuteScalar
                EX_command_1.Parameters.Clear()

                If i_Rec_cnt > 0 Then
                    b_Resalt = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Элемент с таким наименованием существует."
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo M99_Exit552
                End If


                ' The inner join with Tree means an element whose El_kat has no Tree row is
                ' reported as not found (ERR-004).
                EX_command_1.CommandText = "SELECT * FROM Element, Tree WHERE El_kat = Tr_in AND El_in = ?"
                EX_command_1.Parameters.AddWithValue("@El_in", ht_PUB_EX("EL_IN"))
                EX_Reader_1 = EX_command_1.ExecuteReader
                EX_command_1.Parameters.Clear()

                If EX_Reader_1.Read = True Then

                    ' Snapshot of the stored values under *_0 keys, used to detect changes and as
                    ' the old value in the log.
                    ht_PUB_EX("EL_NAME_0") = Trim(EX_Reader_1("El_name"))
                    ht_PUB_EX("TR1_IN_0") = EX_Reader_1("El_kat")
                    ht_PUB_EX("TR1_NAME_0") = Trim(EX_Reader_1("Tr_name"))
                    ht_PUB_EX("EL_COUNT_0") = EX_Reader_1("El_count")
                    ht_PUB_EX("EL_COST_0") = EX_Reader_1("El_cost")
                    ht_PUB_EX("EL_TEXT_0") = Trim(EX_Reader_1("El_text"))
                    ht_PUB_EX("TXT_NOTE_0") = Trim(EX_Reader_1("El_note"))
                    EX_Reader_1.Close()

                    i_Flag_Object_7 = False
                    i_Flag_Object_4 = False
                    i_Flag_Object_6 = False
                    i_Flag_Object_5 = False
                    i_Flag_Object_3 = False
                    i_Flag_Object_2 = False
                    i_Flag_Object_1 = False

                    ' Each changed column appends " col = ?," here. The trailing comma is removed
                    ' before the WHERE is added.
                    EX_SQLtxt = "UPDATE Element SET"

                    If ht_PUB_EX.ContainsKey("EL_NAME") = True Then
                        If ht_PUB_EX("EL_NAME_0") <> ht_PUB_EX("EL_NAME") Then
                            EX_SQLtxt = EX_SQLtxt & " El_name = ?,"
                            l_SQL_Param.Add(Convert.ToString(ht_PUB_EX("EL_NAME")))
                            i_Flag_Object_7 = True
                            i_Flag_Object_4 = True
                        End If
                    Else
                        ' An omitted value is copied from the stored one, so after the call
                        ' ht_PUB_EX holds the full record.
                        ht_PUB_EX("EL_NAME") = ht_PUB_EX("EL_NAME_0")
                    End If

                    If ht_PUB_EX.ContainsKey("TR1_IN") = True Then
                        If ht_PUB_EX("TR1_IN_0") <> ht_PUB_EX("TR1_IN") Then
                            ' A new category must pass HT_KEY_inspect. Otherwise the edit stops
                            ' before any UPDATE runs.
                            If HT_KEY_inspect("TR1_IN") = False Then
                                b_Resalt = False
                                DB__LOG_FILE_WriteText(8, "", "", "")
                                GoTo M99_Exit552
                            Else
                                ht_PUB_EX("TR1_NAME") = s_TR1_Name



                                EX_SQLtxt = EX_SQLtxt & " El_kat = ?,"
                                l_SQL_Param.Add(ht_PUB_EX("TR1_IN"))
                                i_Flag_Object_7 = True
                                i_Flag_Object_6 = True
                            End If
                        End If
                    Else
                        ht_PUB_EX("TR1_IN") = ht_PUB_EX("TR1_IN_0")
                        ht_PUB_EX("TR1_NAME") = ht_PUB_EX("TR1_NAME_0")
                    End If

                    If ht_PUB_EX.ContainsKey("EL_TEXT") = True Then
                        If ht_PUB_EX("EL_TEXT_0") <> ht_PUB_EX("EL_TEXT") Then
                            EX_SQLtxt = EX_SQLtxt & " El_text = ?,"
                            l_SQL_Param.Add(Convert.ToString(ht_PUB_EX("EL_TEXT")))
                            i_Flag_Object_7 = True
                            i_Flag_Object_2 = True
                        End If
                    Else
                        ht_PUB_EX("EL_TEXT") = ht_PUB_EX("EL_TEXT_0")
                    End If

                    If ht_PUB_EX.ContainsKey("TXT_NOTE") = True Then
                        If ht_PUB_EX("TXT_NOTE_0") <> ht_PUB_EX("TXT_NOTE") Then
                            EX_SQLtxt = EX_SQLtxt & " El_note = ?,"
                            l_SQL_Param.Add(Convert.ToString(ht_PUB_EX("TXT_NOTE")))
                            i_Flag_Object_7 = True
                            i_Flag_Object_1 = True
                        End If
                    Else
                        ht_PUB_EX("TXT_NOTE") = ht_PUB_EX("TXT_NOTE_0")
                    End If

                    If ht_PUB_EX.ContainsKey("EL_COUNT") = True Then
                        If ht_PUB_EX("EL_COUNT_0") <> ht_PUB_EX("EL_COUNT") Then
                            EX_SQLtxt = EX_SQLtxt & " El_count = ?,"
                            l_SQL_Param.Add(ht_PUB_EX("EL_COUNT"))
                            i_Flag_Object_7 = True
                            i_Flag_Object_3 = True
                        End If
                    Else
                        ht_PUB_EX("EL_COUNT") = ht_PUB_EX("EL_COUNT_0")
                    End If

                    If ht_PUB_EX.ContainsKey("EL_COST") = True Then
                        If ht_PUB_EX("EL_COST_0") <> ht_PUB_EX("EL_COST") Then
                            EX_SQLtxt = EX_SQLtxt & " El_cost = ?,"
                            l_SQL_Param.Add(ht_PUB_EX("EL_COST"))
                            i_Flag_Object_7 = True
                            i_Flag_Object_5 = True
                        End If
                    Else
                        ht_PUB_EX("EL_COST") = ht_PUB_EX("EL_COST_0")
                    End If

                    If i_Flag_Object_7 = True Then

                        ' Drops the last comma, e.g. "UPDATE Element SET El_name = ?, El_cost =
                        ' ?," becomes "... El_cost = ?". With " WHERE El_in = ?" added, the
                        ' parameters are name, cost, key.
                        EX_SQLtxt = Mid(EX_SQLtxt, 1, Len(EX_SQLtxt) - 1)

                        EX_SQLtxt = EX_SQLtxt & " WHERE El_in = ?"
                        l_SQL_Param.Add(ht_PUB_EX("EL_IN"))

                        EX_command_1.CommandText = EX_SQLtxt
                        EX_command_1.Parameters.Clear()
                        ' All parameters are named "?" because OleDb matches them only by position
                        ' in l_SQL_Param.
                        For Each o_Param As Object In l_SQL_Param
                            EX_command_1.Parameters.AddWithValue("?", o_Param)
                        Next

                        i_Rec_cnt = EX_command_1.ExecuteNonQuery
                        EX_command_1.Parameters.Clear()

                        If i_Rec_cnt > 0 Then

                            DB__LOG_FILE_WriteText(3, "Element", "EDIT RECORD", i_Rec_cnt.ToString)

                            DB__LOG_FILE_WriteText(4, "El_in", ht_PUB_EX("EL_IN"), "")

                            ' Each changed column is logged as new value then old value. Unchanged
                            ' columns are not logged.
                            If i_Flag_Object_4 = True Then   'El_name
                                DB__LOG_FILE_WriteText(7, "El_name", ht_PUB_EX("EL_NAME"),
                                                             ht_PUB_EX("EL_NAME_0"))
                            End If
                            If i_Flag_Object_6 = True Then   'TR1_IN
                                DB__LOG_FILE_WriteText(7, "El_kat", ht_PUB_EX("TR1_IN"),
                                                             ht_PUB_EX("TR1_IN_0"))
                            End If
                            If i_Flag_Object_3 = True Then   'El_count
                                DB__LOG_FILE_WriteText(7, "El_count", ht_PUB_EX("EL_COUNT"),
                                                             ht_PUB_EX("EL_COUNT_0"))
                            End If

                            If i_Flag_Object_5 = True Then   'cost
                                DB__LOG_FILE_WriteText(7, "El_cost", ht_PUB_EX("EL_COST"),
                                                             ht_PUB_EX("EL_COST_0"))
                            End If

                            If i_Flag_Object_1 = True Then   'note
                                DB__LOG_FILE_WriteText(7, "El_note", ht_PUB_EX("TXT_NOTE"),
                                                             ht_PUB_EX("TXT_NOTE_0"))
                            End If

                            If i_Flag_Object_2 = True Then
                                ' The text column's values are not written to the log; a change is
                                ' only noted.
                                DB__LOG_FILE_WriteText(5, "El_text", "Изменен текст", "")
                            End If
                        Else
                            b_Resalt = False
                            ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                        End If
                    End If
                Else
                    ' The reader is closed here as well, so the shared EX_Reader_1 is closed on
                    ' both branches.
                    EX_Reader_1.Close()
                    b_Resalt = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись "
                End If

M99_Exit552:

            Catch ex As Exception
                b_Resalt = False
                ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__ELEMENT_EDIT \" & ex.Message
            Finally
                If EX_command_1 IsNot Nothing Then
                    EX_command_1.Parameters.Clear()
                End If

                If b_Resalt = True Then
                    DB__LOG_FILE_WriteText(9, "", "", "")
                Else
                    DB__LOG_FILE_WriteText(8, "", "", "")
                End If
            End Try
        End If
        Return b_Resalt

    End Function

End Module
