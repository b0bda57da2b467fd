' Creates and edits property rows in the Svoistva table, and links a property to an element
' (Element_sv) or to a detail (Detal_sv), all through the shared OleDb command EX_command_1. Every
' function reads its input from the module-wide hashtable ht_PUB_EX and returns False on failure;
' errors found inside the Try also leave a coded message in ht_PUB_EX("ERR_COMENT"). Each function
' follows the same order: write a header log line, check the required keys with HT_KEY_inspect,
' count possible duplicates, then write the row and log each field. EX_SetCommand binds values by
' position to the ? markers, and Parameters.Clear follows every execution so the next call on the
' same command starts empty. The closing log line is code 9 on success and code 8 on failure.
Imports System.Data.OleDb
Imports Microsoft.Win32


Partial Module DB_exe





    '##########################################################################################################################
    '                                                     ' Types PROPERTY
    '##########################################################################################################################

    Public Function DBpr__SV_NEW(ByVal sh_EXP1 As Short) As Boolean

        ' The result starts as True and each failure branch sets it to False; the Finally block
        ' reads it to pick the closing log code.
        DBpr__SV_NEW = True

        ' Cleared first so a message left by an earlier call is not reported for this one.
        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. NEW ", "", "")

        ' Every required key is checked before any database work. A failed check jumps to zzErr,
        ' which bypasses the Try and its Finally.
        If HT_KEY_inspect("SV_NAME_K") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_NAME_F") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_TYPE") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_ED") = False Then GoTo zzErr
        If HT_KEY_inspect("U_SM") = False Then GoTo zzErr

        ' s_INSP_T1 is read right after the U_SM check and before the next check. It is used only
        ' as the name written beside sv_u_sm in the log.
        Dim s_USM_Name As String = s_INSP_T1
        If HT_KEY_inspect("K_MN") = False Then GoTo zzErr

        ' Same capture after the K_MN check, logged beside sv_k_mn.
        Dim s_KMN_Name As String = s_INSP_T1
        If HT_KEY_inspect("SK_IN") = False Then GoTo zzErr


        ' Same capture after the SK_IN check; this name is also used in the ERR-009 message.
        Dim s_SK_Name As String = s_INSP_T1

        Try

            ' проверка дубликата
            EX_SetCommand("SELECT Count(*)  FROM Svoistva WHERE  sv_sk_in = ? AND sv_name_k = ? ", ht_PUB_EX("SK_IN"), ht_PUB_EX("SV_NAME_K") & "")
            ' A short name may appear only once within a group (sv_sk_in). Example: if group 5
            ' already holds "Length", adding "Length" to group 5 counts 1 and ends in ERR-009,
            ' while adding it to group 6 counts 0 and passes.
            Dim l_Exist_cnt As Integer = CInt(EX_command_1.ExecuteScalar) ' LOAD Count(*)
            EX_command_1.Parameters.Clear()

            If l_Exist_cnt = 0 Then ' Свойство не найдено

                ' fn_New_IN supplies the new sv_in key; only a positive value is accepted,
                ' otherwise the result is ERR-008.
                i_new_IN = fn_New_IN("Svoistva", "sv_in")

                If i_new_IN > 0 Then

                    EX_SQLtxt = "INSERT INTO Svoistva (sv_in, sv_name_k, sv_name_f, sv_type, sv_sk_in, sv_ed, sv_u_sm, sv_k_mn) " &
                                " VALUES (?, ?, ?, ?, ?, ?, ?, ?) "

                    ' Values bind in the order of the column list. The text columns get & "" so a
                    ' Nothing value is sent as an empty string, while SK_IN, SV_ED and K_MN are
                    ' passed as stored.
                    EX_SetCommand(EX_SQLtxt, i_new_IN,
                                  ht_PUB_EX("SV_NAME_K") & "",
                                  ht_PUB_EX("SV_NAME_F") & "",
                                  ht_PUB_EX("SV_TYPE") & "",
                                  ht_PUB_EX("SK_IN"),
                                  ht_PUB_EX("SV_ED"),
                                  ht_PUB_EX("U_SM") & "",
                                  ht_PUB_EX("K_MN"))
                    ' ExecuteNonQuery returns the number of inserted rows; zero is reported as
                    ' ERR-011.
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    EX_command_1.Parameters.Clear()

                    If i_Rec_cnt > 0 Then
                        ' Code 3 names the table and action, then one code 5 line follows per
                        ' column. The names captured after the SK_IN, U_SM and K_MN checks go in
                        ' the fourth argument.
                        DB__LOG_FILE_WriteText(3, "Svoistva", "NEW RECORD", i_Rec_cnt.ToString)

                        DB__LOG_FILE_WriteText(5, "sv_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "sv_name_k", ht_PUB_EX("SV_NAME_K"), "")
                        DB__LOG_FILE_WriteText(5, "sv_name_f", ht_PUB_EX("SV_NAME_F"), "")
                        DB__LOG_FILE_WriteText(5, "sv_type", ht_PUB_EX("SV_TYPE"), "")
                        DB__LOG_FILE_WriteText(5, "sv_sk_in", ht_PUB_EX("SK_IN"), s_SK_Name)
                        DB__LOG_FILE_WriteText(5, "sv_ed", ht_PUB_EX("SV_ED"), "")
                        DB__LOG_FILE_WriteText(5, "sv_u_sm", ht_PUB_EX("U_SM"), s_USM_Name)
                        DB__LOG_FILE_WriteText(5, "sv_k_mn", ht_PUB_EX("K_MN"), s_KMN_Name)

                    Else
                        DBpr__SV_NEW = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                    End If

                Else
                    DBpr__SV_NEW = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN "
                End If

            Else
                ' A duplicate stops here, so no key is generated and nothing is written.
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. В группе '" + s_SK_Name + "' существует параметр '" & ht_PUB_EX("SV_NAME_K") & "' "
                DBpr__SV_NEW = False
            End If

        Catch ex As Exception
            ' Any database or conversion error ends here, with the exception text kept after the
            ' ERR-100 prefix.
            DBpr__SV_NEW = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_NEW \" + ex.Message

        Finally
            If DBpr__SV_NEW = True Then DB__LOG_FILE_WriteText(9, "", "", "")
            If DBpr__SV_NEW = False Then DB__LOG_FILE_WriteText(8, "", "", "")
        End Try

        ' Keeps the normal path out of the zzErr block below.
        Exit Function

' Reached only from the key checks; this block does not set ERR_COMENT itself.
zzErr:
        DBpr__SV_NEW = False
        DB__LOG_FILE_WriteText(8, "", "", "")

    End Function


    ''' <summary>
    ''' Overwrites the Svoistva row chosen by SV_IN and logs each column with its new and old value.
    ''' The result flag and closing log codes work as in DBpr__SV_NEW.
    ''' </summary>
    Public Function DBpr__SV_EDIT(ByVal sh_EXP1 As Short) As Boolean

        DBpr__SV_EDIT = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. EDIT ", "", "")

        If HT_KEY_inspect("SV_IN") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_NAME_K") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_NAME_F") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_TYPE") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_ED") = False Then GoTo zzErr
        If HT_KEY_inspect("U_SM") = False Then GoTo zzErr

        If HT_KEY_inspect("K_MN") = False Then GoTo zzErr

        If HT_KEY_inspect("SK_IN") = False Then GoTo zzErr


        ' Only the group name from the SK_IN check is kept; it feeds the ERR-009 message and
        ' s_LOG_DOP1.
        Dim s_SK_Name As String = s_INSP_T1

        Try

            ' The row being edited is excluded (sv_in <> ?), so saving it with its own name
            ' passes. Example: rows 10 and 11 in group 5 are named "A" and "B"; editing row 10 to
            ' "A" counts 0, while editing it to "B" counts 1 and fails.
            EX_SetCommand("SELECT Count(*)  FROM Svoistva WHERE  sv_sk_in = ? AND sv_name_k = ? AND sv_in <> ?", ht_PUB_EX("SK_IN"), ht_PUB_EX("SV_NAME_K") & "", ht_PUB_EX("SV_IN"))
            Dim l_Exist_cnt As Integer = CInt(EX_command_1.ExecuteScalar) ' LOAD Count(*)
            EX_command_1.Parameters.Clear()

            If l_Exist_cnt = 0 Then ' другие записи не найдены
                ' The current row is read before the update so the log can show old values beside
                ' new ones.
                EX_SetCommand("SELECT * FROM Svoistva WHERE sv_in = ?", ht_PUB_EX("SV_IN"))
                EX_Reader_1 = EX_command_1.ExecuteReader()
                EX_command_1.Parameters.Clear()

                ' No row for SV_IN gives ERR-004, and the reader is closed in that branch too.
                If EX_Reader_1.Read = True Then


                    Dim s_SV_NAME_F As String
                    Dim s_SV_NAME_K As String
                    Dim s_SV_TYPE As String
                    Dim s_SK_IN As String
                    Dim s_SV_ED As String
                    Dim s_U_SM As String
                    Dim s_K_MN As String

                    ' Each column is assigned to a String; a DBNull value cannot convert to String
                    ' and would throw, ending in ERR-100.
                    s_SV_NAME_F = EX_Reader_1.Item("sv_name_f")
                    s_SV_NAME_K = EX_Reader_1.Item("sv_name_k")
                    s_SV_TYPE = EX_Reader_1.Item("sv_type")

                    s_SK_IN = EX_Reader_1.Item("sv_sk_in")
                    s_SV_ED = EX_Reader_1.Item("sv_ed")
                    s_U_SM = EX_Reader_1.Item("sv_u_sm")
                    s_K_MN = EX_Reader_1.Item("sv_k_mn")

                    ' The reader is closed before the UPDATE because an open data reader blocks
                    ' further commands on its OleDb connection.
                    EX_Reader_1.Close()


                    EX_SQLtxt = "UPDATE Svoistva SET sv_name_k = ?, sv_name_f = ?, sv_type = ?, "

                    EX_SQLtxt = EX_SQLtxt + "sv_sk_in = ?, sv_ed = ?, sv_u_sm = ?,  sv_k_mn = ? WHERE sv_in = ?"

                    ' Parameters follow the SET list, with SV_IN last for the WHERE marker.
                    EX_SetCommand(EX_SQLtxt,
                                  ht_PUB_EX("SV_NAME_K") & "",
                                  ht_PUB_EX("SV_NAME_F") & "",
                                  ht_PUB_EX("SV_TYPE") & "",
                                  ht_PUB_EX("SK_IN"),
                                  ht_PUB_EX("SV_ED"),
                                  ht_PUB_EX("U_SM") & "",
                                  ht_PUB_EX("K_MN"),
                                  ht_PUB_EX("SV_IN"))
                    ' Zero affected rows is reported as ERR-011.
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    EX_command_1.Parameters.Clear()

                    If i_Rec_cnt > 0 Then

                        ' s_LOG_DOP1 is blank for the name and type lines. Code 7 lines pass the
                        ' new value first and the old value second.
                        s_LOG_DOP1 = ""
                        DB__LOG_FILE_WriteText(3, "Svoistva", "EDIT RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "sv_in", ht_PUB_EX("SV_IN"), "")
                        DB__LOG_FILE_WriteText(7, "Sv_name_k", ht_PUB_EX("SV_NAME_K"), s_SV_NAME_K)
                        DB__LOG_FILE_WriteText(7, "Sv_name_f", ht_PUB_EX("SV_NAME_F"), s_SV_NAME_F)
                        DB__LOG_FILE_WriteText(7, "Sv_type", ht_PUB_EX("SV_TYPE"), s_SV_TYPE.ToString)

                        ' Set just before the sv_sk_in line and left set for the lines after it.
                        s_LOG_DOP1 = s_SK_Name

                        DB__LOG_FILE_WriteText(7, " Sv_sk_in", ht_PUB_EX("SK_IN"), s_SK_IN.ToString)
                        DB__LOG_FILE_WriteText(7, "Sv_ed", ht_PUB_EX("SV_ED").ToString, s_SV_ED)
                        DB__LOG_FILE_WriteText(7, "Sv_u_sm", ht_PUB_EX("U_SM").ToString, s_U_SM.ToString)
                        DB__LOG_FILE_WriteText(7, "Sv_k_mn", ht_PUB_EX("K_MN").ToString, s_K_MN.ToString)

                    Else
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. Svoistva . Sv_in = {" & ht_PUB_EX("SV_IN") & "} . "
                        DBpr__SV_EDIT = False
                    End If

                Else
                    EX_Reader_1.Close()
                    ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. Svoistva.sv_in = " + ht_PUB_EX("SV_IN").ToString
                    DBpr__SV_EDIT = False
                End If

            Else
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. В группе '" + s_SK_Name + "' существует параметр '" & ht_PUB_EX("SV_NAME_K") & "' "
                DBpr__SV_EDIT = False
            End If


        Catch ex As Exception
            DBpr__SV_EDIT = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_EDIT \" + ex.Message

        Finally
            ' Covers an exception thrown while the reader was still open; closing a reader that is
            ' already closed has no effect.
            If EX_Reader_1 IsNot Nothing Then EX_Reader_1.Close()
            If DBpr__SV_EDIT = True Then DB__LOG_FILE_WriteText(9, "", "", "")
            If DBpr__SV_EDIT = False Then DB__LOG_FILE_WriteText(8, "", "", "")
        End Try

        ' Keeps the normal path out of zzErr.
        Exit Function

zzErr:
        DBpr__SV_EDIT = False
        DB__LOG_FILE_WriteText(8, "", "", "")

    End Function


    ''' <summary>
    ''' Links a property to an element by adding one Element_sv row. A pair that is already linked
    ''' is refused with ERR-009.
    ''' </summary>
    Public Function DBpr__SV_EL_SELECT(ByVal sh_EXP1 As Short) As Boolean

        DBpr__SV_EL_SELECT = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. SELECT ", "", "")

        If HT_KEY_inspect("EL_IN") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_IN") = False Then GoTo zzErr


        ' The property name from the SV_IN check is used only in the log.
        Dim s_SV_Name As String = s_INSP_T1

        Try
            ' проверка дубликата
            EX_SetCommand("SELECT Count(*) FROM Element_sv WHERE Es_el_in = ? AND Es_sv_in = ?", ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))
            ' The count goes into the module field i_Rec_cnt by implicit conversion. The same
            ' field then receives the insert's row count.
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()

            If i_Rec_cnt = 0 Then
                ' Получение k_mn
                EX_SetCommand("SELECT sv_k_mn FROM Svoistva WHERE sv_in = ?", ht_PUB_EX("SV_IN"))
                ' The property's sv_k_mn is read here, and the link row stores its own copy of
                ' this value.
                Dim s_K_MN As String = EX_command_1.ExecuteScalar
                EX_command_1.Parameters.Clear()

                ' The value columns are filled with 0, 0, 0 and a single space rather than left
                ' empty.
                EX_SQLtxt = "INSERT INTO Element_SV (es_el_in, es_sv_in, es_k_mn, es_val_min, es_val_x, es_val_max, es_val_txt) VALUES ( ?, ?, ?, 0, 0, 0, ' ' ) "
                EX_SetCommand(EX_SQLtxt, ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"), s_K_MN)
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                EX_command_1.Parameters.Clear()

                If i_Rec_cnt = 0 Then
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. Такое свойство уже указано. "
                    DBpr__SV_EL_SELECT = False

                Else
                    DB__LOG_FILE_WriteText(3, "Element_Sv", "NEW RECORD", i_Rec_cnt.ToString)
                    ' The element name comes from the module-level s_EL_Name, which this method
                    ' does not set.
                    DB__LOG_FILE_WriteText(5, "Es_el_in", ht_PUB_EX("EL_IN"), s_EL_Name)
                    DB__LOG_FILE_WriteText(5, "Es_sv_in", ht_PUB_EX("SV_IN"), s_SV_Name)

                    DB__LOG_FILE_WriteText(5, "Es_k_mn", s_K_MN.ToString, "")
                    DB__LOG_FILE_WriteText(5, "Es_val_min", "0", "")
                    DB__LOG_FILE_WriteText(5, "Es_val_x", "0", "")
                    DB__LOG_FILE_WriteText(5, "Es_val_max", "0", "")
                    DB__LOG_FILE_WriteText(5, "Es_val_txt", " ", "")
                End If

            Else
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такое свойство уже указано. "
                DBpr__SV_EL_SELECT = False
            End If

        Catch ex As Exception
            DBpr__SV_EL_SELECT = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_EL_SELECT \" + ex.Message

        Finally
            If DBpr__SV_EL_SELECT = True Then DB__LOG_FILE_WriteText(9, "", "", "")
            If DBpr__SV_EL_SELECT = False Then DB__LOG_FILE_WriteText(8, "", "", "")
        End Try

        Exit Function

zzErr:
        DBpr__SV_EL_SELECT = False
        DB__LOG_FILE_WriteText(8, "", "", "")

    End Function


    ''' <summary>
    ''' Follows the same sequence as DBpr__SV_EL_SELECT, but for a detail, writing the pair into
    ''' Detal_sv.
    ''' </summary>
    Public Function DBpr__SV_DET_SELECT(ByVal sh_EXP1 As Short) As Boolean

        DBpr__SV_DET_SELECT = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. SELECT ", "", "")

        If HT_KEY_inspect("DET_IN") = False Then GoTo zzErr
        If HT_KEY_inspect("SV_IN") = False Then GoTo zzErr

        Dim s_SV_Name As String = s_INSP_T1

        Try
            ' проверка дубликата
            EX_SetCommand("SELECT Count(*) FROM Detal_sv WHERE Ds_det_in = ? AND Ds_sv_in = ?", ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))
            i_Rec_cnt = EX_command_1.ExecuteScalar
            EX_command_1.Parameters.Clear()


            If i_Rec_cnt = 0 Then
                ' Получение k_mn
                EX_SetCommand("SELECT sv_k_mn FROM Svoistva WHERE sv_in = ?", ht_PUB_EX("SV_IN"))
                Dim s_K_MN As String = EX_command_1.ExecuteScalar
                EX_command_1.Parameters.Clear()

                ' ds_k_mn is last in the column list, so the three markers take DET_IN, SV_IN and
                ' s_K_MN in that order.
                EX_SQLtxt = "INSERT INTO Detal_sv (ds_det_in, ds_sv_in, ds_val_i1, ds_val_i2, ds_val_t, ds_k_mn) VALUES ( ?, ?, 0, 0, ' ', ? ) "
                EX_SetCommand(EX_SQLtxt, ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"), s_K_MN)
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                EX_command_1.Parameters.Clear()

                If i_Rec_cnt = 0 Then
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. Такое свойство уже указано. "
                    DBpr__SV_DET_SELECT = False

                Else
                    DB__LOG_FILE_WriteText(3, "Detal_Sv", "NEW RECORD", i_Rec_cnt.ToString)
                    ' The detail name comes from the module-level s_DET_NameF, which this method
                    ' does not set.
                    DB__LOG_FILE_WriteText(5, "Ds_det_in", ht_PUB_EX("DET_IN"), s_DET_NameF)
                    DB__LOG_FILE_WriteText(5, "Ds_sv_in", ht_PUB_EX("SV_IN"), s_SV_Name)


                    DB__LOG_FILE_WriteText(5, "Ds_val_i1", "0", "")
                    DB__LOG_FILE_WriteText(5, "Ds_val_i2", "0", "")
                    DB__LOG_FILE_WriteText(5, "Ds_val_t", " ", "")
                    DB__LOG_FILE_WriteText(5, "Ds_k_mn", s_K_MN.ToString, "")
                End If

            Else
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такое свойство уже указано. "
                DBpr__SV_DET_SELECT = False
            End If

        Catch ex As Exception
            DBpr__SV_DET_SELECT = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_DET_SELECT \" + ex.Message

        Finally
            If DBpr__SV_DET_SELECT = True Then DB__LOG_FILE_WriteText(9, "", "", "")
            If DBpr__SV_DET_SELECT = False Then DB__LOG_FILE_WriteText(8, "", "", "")
        End Try

        Exit Function

' As in the other functions, a failed key check bypasses the Try and writes only log code 8.
zzErr:
        DBpr__SV_DET_SELECT = False
        DB__LOG_FILE_WriteText(8, "", "", "")

    End Function

End Module
