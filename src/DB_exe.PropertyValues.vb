' Edits or deletes one property-value row for an element (Element_Sv) or a detail (Detal_Sv),
' found by an element or detail id plus a property id. Each public function reads its inputs from
' the shared ht_PUB_EX table and reports failure by returning False with a message in its
' "ERR_COMENT" entry. All of them share the module-level EX_command_1, EX_Reader_1 and i_Rec_cnt.
' Each first checks required keys with HT_KEY_inspect, then binds positional parameters through
' EX_SetParams and runs its SQL, logging progress with DB__LOG_FILE_WriteText. The value setters
' run a joined SELECT to confirm the row exists before issuing an UPDATE shaped by SV_TYPE.
Partial Module DB_exe


    ''' <summary>
    ''' Parameters are positional: each "?" in CommandText takes the next value in order, so callers
    ''' must pass values in exactly placeholder order, e.g. EL_IN then SV_IN for "es_el_in = ? AND
    ''' es_sv_in = ?". Clearing first drops leftovers from the previous statement on the shared
    ''' command. Nothing becomes DBNull.Value because ADO.NET needs DBNull, not a null reference, to
    ''' send SQL NULL.
    ''' </summary>
    Private Sub EX_SetParams(ByVal ParamArray values() As Object)
        EX_command_1.Parameters.Clear()
        For Each v As Object In values
            EX_command_1.Parameters.AddWithValue("?", If(v Is Nothing, DBNull.Value, v))
        Next
    End Sub

#Region "ВНУТРЕННИЕ"
    ''' <summary>
    ''' Overwrites the stored value of property SV_IN for element EL_IN. It only edits an existing
    ''' Element_Sv row and never inserts one, reporting ERR-004 when none is found. The keys
    ''' required depend on SV_TYPE: 1 needs max, X and min, 0 needs X only, and 9 needs text.
    ''' </summary>
    Public Function DBpr__SV_EL_VALUE(ByVal sh_EXP1 As Short) As Boolean

        Dim s_ET_Name As String
        Dim s_K_MN As String
        Dim s_Val__SV_MAX As String
        Dim s_Val__SV_X As String
        Dim s_Val__SV_MIN As String
        Dim s_VAL__SV_TXT As String
        Dim s_Old__KRAT As String

        DBpr__SV_EL_VALUE = True
        ' Reset so a message left by an earlier call is not read as this call's error.
        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. ADD value ", "", "")


        ' A failed key check jumps to Label_EX before the Try, so the Finally block does not run;
        ' the failure log entry is therefore written here.
        If HT_KEY_inspect("EL_IN") = False Then
            DBpr__SV_EL_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If
        If HT_KEY_inspect("SV_IN") = False Then
            DBpr__SV_EL_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        ' Captured right after the SV_IN check, before any further checks; it is later logged
        ' beside SV_IN.
        s_ET_Name = s_INSP_T1


        If HT_KEY_inspect("SV_TYPE") = False Then
            DBpr__SV_EL_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        ' SV_TYPE is compared with the numbers 1, 0 and 9. Any other value passes this step with
        ' no further keys required and is rejected later by Case Else as ERR-007.
        Select Case ht_PUB_EX("SV_TYPE")
            Case 1
                If HT_KEY_inspect("SV_VAL_MAX") = False Then
                    DBpr__SV_EL_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If
                If HT_KEY_inspect("SV_VAL_X") = False Then
                    DBpr__SV_EL_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If
                If HT_KEY_inspect("SV_VAL_MIN") = False Then
                    DBpr__SV_EL_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If

            Case 0
                If HT_KEY_inspect("SV_VAL_X") = False Then
                    DBpr__SV_EL_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If

            Case 9
                If HT_KEY_inspect("SV_VAL_TXT") = False Then
                    DBpr__SV_EL_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If


        End Select

        If HT_KEY_inspect("K_MN") = False Then
            DBpr__SV_EL_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        s_K_MN = s_INSP_T1

        Try

            ' Because of the joins, the row is found only if the property also has matching
            ' Svoistva_kat and Krat rows. An Element_Sv row whose property lacks them gives
            ' ERR-004, the same as a missing row.
            EX_command_1.CommandText = "SELECT * FROM Element_Sv, Svoistva, Svoistva_kat, Krat WHERE sv_in = es_sv_in AND sv_sk_in = sk_in AND sv_k_mn = k_mn AND es_el_in = ? AND es_sv_in = ?"
            EX_SetParams(ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))
            EX_Reader_1 = EX_command_1.ExecuteReader()

            If EX_Reader_1.Read = True Then
                ' The current values are read, and then the reader is closed before EX_command_1
                ' is reused for the UPDATE, since the command cannot run while its reader is still
                ' open.
                s_Val__SV_MAX = EX_Reader_1("es_val_max").ToString
                s_Val__SV_X = EX_Reader_1("es_val_x").ToString
                s_Val__SV_MIN = EX_Reader_1("es_val_min").ToString
                s_VAL__SV_TXT = EX_Reader_1("es_val_txt").ToString
                s_Old__KRAT = EX_Reader_1("es_k_mn").ToString
                'наименование единицы измерения РАНЬШЕ
                EX_Reader_1.Close()

                '-----
                EX_SQLtxt = "UPDATE Element_sv SET "

                ' Each type clears the columns the other types use, so a row holds one kind of
                ' value only. Type 1 sets max, X and min and empties the text, 0 keeps only X, and
                ' 9 nulls all three numbers and keeps the text. Example for type 0 with SV_VAL_X
                ' 3.5, EL_IN 12 and SV_IN 5: the four placeholders bind in order as 3.5, K_MN, 12,
                ' 5.
                Select Case ht_PUB_EX("SV_TYPE")

                    Case 1

                        EX_SQLtxt += "es_val_max = ?"
                        EX_SQLtxt += ", es_val_x = ?"
                        EX_SQLtxt += ", es_val_min = ?"
                        EX_SQLtxt += ", es_val_txt =  ''"
                        EX_SQLtxt += ", es_k_mn = ? WHERE es_el_in = ? AND es_sv_in = ?"
                        EX_SetParams(ht_PUB_EX("SV_VAL_MAX"), ht_PUB_EX("SV_VAL_X"), ht_PUB_EX("SV_VAL_MIN"), ht_PUB_EX("K_MN"), ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))

                    Case 0

                        EX_SQLtxt += "es_val_max = Null"

                        EX_SQLtxt += ", es_val_x = ?"
                        EX_SQLtxt += ", es_val_min = Null "
                        EX_SQLtxt += ", es_val_txt =  ''"
                        EX_SQLtxt += ", es_k_mn = ? WHERE es_el_in = ? AND es_sv_in = ?"
                        EX_SetParams(ht_PUB_EX("SV_VAL_X"), ht_PUB_EX("K_MN"), ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))

                    Case 9

                        EX_SQLtxt += "es_val_max = Null"
                        EX_SQLtxt += ", es_val_x = Null "

                        EX_SQLtxt += ", es_val_min = Null "
                        EX_SQLtxt += ", es_val_txt = ?"
                        EX_SQLtxt += ", es_k_mn = ? WHERE es_el_in = ? AND es_sv_in = ?"
                        ' Type 9 passes the text through CStr, so AddWithValue infers a string
                        ' parameter whatever object the table holds.
                        EX_SetParams(CStr(ht_PUB_EX("SV_VAL_TXT")), ht_PUB_EX("K_MN"), ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))

                    ' Leaving the Try with GoTo still runs Finally, so parameters are cleared and
                    ' the failure entry is logged.
                    Case Else
                        DBpr__SV_EL_VALUE = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-007 - Ошибочное значение 'SV_TYPE'"
                        GoTo Label_EX

                End Select

                EX_command_1.CommandText = EX_SQLtxt
                ' A count of 0 means the UPDATE matched no row even though the SELECT found one;
                ' this becomes ERR-011.
                i_Rec_cnt = EX_command_1.ExecuteNonQuery


                If i_Rec_cnt = 0 Then
                    DBpr__SV_EL_VALUE = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                Else

                    DB__LOG_FILE_WriteText(3, "Element_Sv", "EDIT RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Es_el_in", ht_PUB_EX("EL_IN"), s_EL_Name)
                    DB__LOG_FILE_WriteText(4, "Es_sv_in", ht_PUB_EX("SV_IN"), s_ET_Name)
                    DB__LOG_FILE_WriteText(5, "Es_val_max", ht_PUB_EX("SV_VAL_MAX"), "")
                    ' Only this value is concatenated with "", which turns Nothing into an empty
                    ' string; the other values go to the log as stored.
                    DB__LOG_FILE_WriteText(5, "Es_val_x", ht_PUB_EX("SV_VAL_X") & "", "")
                    DB__LOG_FILE_WriteText(5, "Es_val_min", ht_PUB_EX("SV_VAL_MIN"), "")
                    DB__LOG_FILE_WriteText(5, "Es_val_txt", ht_PUB_EX("SV_VAL_TXT"), "")
                    DB__LOG_FILE_WriteText(5, "Es_k_mn", ht_PUB_EX("K_MN"), s_K_MN)
                End If


            Else
                ' This is the no-row branch. The reader still has to be closed here, and the
                ' message carries both ids, e.g. "es_el_in = 12 AND es_sv_in = 5".
                EX_Reader_1.Close()
                DBpr__SV_EL_VALUE = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. es_el_in = " & ht_PUB_EX("EL_IN") & " AND es_sv_in = " & ht_PUB_EX("SV_IN")
            End If

        Catch ex As Exception
            DBpr__SV_EL_VALUE = False
            ' The exception text is appended after the ERR-100 tag and the function name, so the
            ' caller sees where it failed.
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_EL_VALUE \" & ex.Message
        Finally
            ' Parameters are cleared whatever the outcome so none carry into the next statement.
            ' The log receives entry 9 on success and entry 8 on failure.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__SV_EL_VALUE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

Label_EX:

    End Function

    '============================================================================
    Public Function DBpr__SV_DET_VALUE(ByVal sh_EXP1 As Short) As Boolean


        ' Detail counterpart of DBpr__SV_EL_VALUE, keyed by DET_IN, with SV_TYPE given as a
        ' letter. "m" writes ds_val_i1 and ds_val_i2 from SV_VAL1 and SV_VAL2, "i" writes
        ' ds_val_i1 only, and "t" writes the text column ds_val_t from SV_VAL2. Unlike the element
        ' version, columns a type does not write are left as they were.
        Dim s_DT_Name As String
        Dim s_K_MN As String
        Dim s_Old__KRAT As String

        Dim s_Val_1 As String = ""
        Dim s_Val_2 As String = ""
        Dim s_Val_t As String = ""
        s_Old__KRAT = ""
        'единица измерения

        DBpr__SV_DET_VALUE = True
        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "PROPERTY. ADD value ", "", "")


        If HT_KEY_inspect("DET_IN") = False Then
            DBpr__SV_DET_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If
        If HT_KEY_inspect("SV_IN") = False Then
            DBpr__SV_DET_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        s_DT_Name = s_INSP_T1


        If HT_KEY_inspect("SV_TYPE") = False Then
            DBpr__SV_DET_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        ' The comparison here is against strings. Any other value needs no extra keys at this
        ' point and is rejected later with ERR-007.
        Select Case ht_PUB_EX("SV_TYPE")
            Case "m"
                If HT_KEY_inspect("SV_VAL1") = False Then
                    DBpr__SV_DET_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If
                If HT_KEY_inspect("SV_VAL2") = False Then
                    DBpr__SV_DET_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If

            Case "i"
                If HT_KEY_inspect("SV_VAL1") = False Then
                    DBpr__SV_DET_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If


            Case "t"
                If HT_KEY_inspect("SV_VAL2") = False Then
                    DBpr__SV_DET_VALUE = False
                    DB__LOG_FILE_WriteText(8, "", "", "")
                    GoTo Label_EX
                End If
        End Select

        If HT_KEY_inspect("K_MN") = False Then
            DBpr__SV_DET_VALUE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        s_K_MN = s_INSP_T1

        Try

            ' This join also requires a Unit row for the property, so a property without one gives
            ' ERR-004.
            EX_command_1.CommandText = "SELECT * FROM Detal_Sv, Svoistva, Svoistva_kat, Unit, Krat" & _
            " WHERE sv_in = ds_sv_in AND sv_sk_in = sk_in AND sv_u_in = u_in AND sv_k_mn = k_mn" & _
            " AND ds_det_in = ? AND ds_sv_in = ?"
            EX_SetParams(ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))

            EX_Reader_1 = EX_command_1.ExecuteReader()

            If EX_Reader_1.Read = True Then

                s_Val_1 = EX_Reader_1("ds_val_i1").ToString
                s_Val_2 = EX_Reader_1("ds_val_i2").ToString
                s_Old__KRAT = EX_Reader_1("ds_k_mn").ToString

                EX_Reader_1.Close()

                '-----
                EX_SQLtxt = ""

                ' Example for "m" with DET_IN 40 and SV_IN 7: the five placeholders bind in order
                ' as SV_VAL1, SV_VAL2, K_MN, 40, 7.
                Select Case ht_PUB_EX("SV_TYPE")

                    Case "m"

                        EX_SQLtxt = "UPDATE Detal_sv SET ds_val_i1 = ?, ds_val_i2 = ?, ds_k_mn = ? WHERE ds_det_in = ? AND ds_sv_in = ?"
                        EX_SetParams(ht_PUB_EX("SV_VAL1"), ht_PUB_EX("SV_VAL2"), ht_PUB_EX("K_MN"), ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))

                    Case "i"
                        EX_SQLtxt = "UPDATE Detal_sv SET ds_val_i1 = ?, ds_k_mn = ? WHERE ds_det_in = ? AND ds_sv_in = ?"
                        EX_SetParams(ht_PUB_EX("SV_VAL1"), ht_PUB_EX("K_MN"), ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))

                    Case "t"
                        EX_SQLtxt = "UPDATE Detal_sv SET ds_val_t = ?, ds_k_mn = ?  WHERE ds_det_in = ? AND ds_sv_in = ?"
                        ' Type "t" takes its text from SV_VAL2, not from a separate key, converted
                        ' with CStr.
                        EX_SetParams(CStr(ht_PUB_EX("SV_VAL2")), ht_PUB_EX("K_MN"), ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))

                    Case Else
                        DBpr__SV_DET_VALUE = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-007 - Ошибочное значение 'SV_TYPE'"
                        GoTo Label_EX

                End Select

                EX_command_1.CommandText = EX_SQLtxt
                ' As in the element version, 0 rows updated after a successful SELECT is reported
                ' as ERR-011.
                i_Rec_cnt = EX_command_1.ExecuteNonQuery


                If i_Rec_cnt = 0 Then
                    DBpr__SV_DET_VALUE = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                Else

                    DB__LOG_FILE_WriteText(3, "Detal_Sv", "EDIT RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Ds_det_in", ht_PUB_EX("DET_IN"), s_DET_NameF)

                    DB__LOG_FILE_WriteText(4, "Ds_sv_in", ht_PUB_EX("SV_IN"), s_DT_Name)
                    DB__LOG_FILE_WriteText(5, "Ds_val_i1", ht_PUB_EX("SV_VAL1"), "")

                    ' SV_VAL2 is logged under the column it actually went to. Ds_val_i1 is logged
                    ' for every type, even "t", which does not write it.
                    If ht_PUB_EX("SV_TYPE") = "t" Then
                        DB__LOG_FILE_WriteText(5, "Ds_val_t", ht_PUB_EX("SV_VAL2"), "")
                    Else
                        DB__LOG_FILE_WriteText(5, "Ds_val_i2", ht_PUB_EX("SV_VAL2"), "")
                    End If


                    DB__LOG_FILE_WriteText(5, "Ds_k_mn", ht_PUB_EX("K_MN"), s_K_MN)
                End If


            Else
                EX_Reader_1.Close()
                DBpr__SV_DET_VALUE = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. Ds_det_in = " & ht_PUB_EX("DET_IN") & " AND ds_sv_in = " & ht_PUB_EX("SV_IN")
            End If
        Catch ex As Exception
            DBpr__SV_DET_VALUE = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_DET_VALUE \" & ex.Message
        Finally
            ' Same cleanup as the element version: parameters are cleared, then entry 9 or 8 is
            ' logged.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__SV_DET_VALUE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

Label_EX:

    End Function
    '========================================================
    Public Function DBpr__SV_EL_DELETE(ByVal sh_EXP1 As Short) As Boolean
        ' Deletes the Element_Sv row for EL_IN and SV_IN. sh_EXP1 = 0 enables the opening log
        ' entry and the failure entry in Finally; any other value suppresses both. Key-check
        ' failures still log entry 8 whatever sh_EXP1 is.
        Dim s_ET_Name As String


        DBpr__SV_EL_DELETE = True
        ht_PUB_EX("ERR_COMENT") = ""
        If sh_EXP1 = 0 Then
            DB__LOG_FILE_WriteText(1, "PROPERTY. DELETE element properties.", "", "")
        End If


        If HT_KEY_inspect("EL_IN") = False Then
            DBpr__SV_EL_DELETE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If


        If HT_KEY_inspect("SV_IN") = False Then
            DBpr__SV_EL_DELETE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        s_ET_Name = s_INSP_T1

        Try
            EX_command_1.CommandText = "DELETE FROM Element_SV WHERE Es_el_in = ? AND Es_sv_in = ?"
            EX_SetParams(ht_PUB_EX("EL_IN"), ht_PUB_EX("SV_IN"))

            ' The row count is not checked. A delete that matches nothing still returns True and
            ' logs a count of 0.
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            DB__LOG_FILE_WriteText(3, "Element_SV", "DELETE RECORD", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Es_el_in", ht_PUB_EX("EL_IN"), s_EL_Name)
            DB__LOG_FILE_WriteText(4, "Es_sv_in", ht_PUB_EX("SV_IN"), s_ET_Name)

        Catch ex As Exception
            DBpr__SV_EL_DELETE = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_EL_DELETE \" & ex.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__SV_EL_DELETE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                ' This failure entry is written only when sh_EXP1 is 0, matching the opening entry
                ' above.
                If sh_EXP1 = 0 Then
                    DB__LOG_FILE_WriteText(8, "", "", "")
                End If
            End If
        End Try
Label_EX:

    End Function


    '========================================================
    '========================================================
    Public Function DBpr__SV_DET_DELETE(ByVal sh_EXP1 As Short) As Boolean
        ' Detail counterpart of DBpr__SV_EL_DELETE, keyed by DET_IN and SV_IN. It logs its opening
        ' and failure entries whatever sh_EXP1 is, and a delete matching no row still returns
        ' True.
        Dim s_DT_Name As String


        DBpr__SV_DET_DELETE = True
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "PROPERTY. DELETE detal properties.", "", "")


        If HT_KEY_inspect("DET_IN") = False Then
            DBpr__SV_DET_DELETE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If


        If HT_KEY_inspect("SV_IN") = False Then
            DBpr__SV_DET_DELETE = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            GoTo Label_EX
        End If

        s_DT_Name = s_INSP_T1

        Try
            EX_command_1.CommandText = "DELETE FROM Detal_SV WHERE Ds_det_in = ? AND Ds_sv_in = ?"
            EX_SetParams(ht_PUB_EX("DET_IN"), ht_PUB_EX("SV_IN"))

            ' As with the element delete, a count of 0 is logged but not treated as failure.
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            DB__LOG_FILE_WriteText(3, "Detal_SV", "DELETE RECORD", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Ds_det_in", ht_PUB_EX("DET_IN"), s_DET_NameF)
            DB__LOG_FILE_WriteText(4, "Ds_sv_in", ht_PUB_EX("SV_IN"), s_DT_Name)

        Catch ex As Exception
            DBpr__SV_DET_DELETE = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV_DET_DELETE\" & ex.Message
        Finally
            ' Parameters are cleared after every outcome so the shared command starts empty for
            ' the next call.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If DBpr__SV_DET_DELETE = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
Label_EX:

    End Function
    '========================================================

#End Region

End Module
