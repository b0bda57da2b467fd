' The code stores marker data through one shared OLE DB command, EX_command_1. It handles two
' kinds of rows: settings rows in Setting, keyed by Var_, and marker reference rows in whatever
' table ht_PUB_EX("MR_SPR_TABL") names. Each public function clears ht_PUB_EX("ERR_COMENT") and
' writes a start log entry (code 1). It then binds positional parameters through EX_PRM_set and
' finishes with a success (9) or failure (8) log entry. The Boolean result is False on failure,
' and the reason is left in ERR_COMENT. The marker functions read their inputs from ht_PUB_EX keys
' checked by HT_KEY_inspect, so callers must fill those keys first, and DBpr__MR_SPR_NEW writes
' the new row key back into MR_IN.
Imports System.Data.OleDb
Partial Module DB_exe

#Region "### MARKER"

    ''' <summary>
    ''' OLE DB parameters are positional, so the argument order must match the order of the ? marks;
    ''' the "?" name is only a placeholder. Clearing first stops parameters left on the shared
    ''' command by an earlier statement from being bound again. Nothing values are sent as an empty
    ''' string.
    ''' </summary>
    Private Sub EX_PRM_set(ByVal ParamArray o_PRM() As Object)
        EX_command_1.Parameters.Clear()
        For Each o_P As Object In o_PRM
            EX_command_1.Parameters.AddWithValue("?", If(o_P, CObj("")))
        Next
    End Sub

    ''' <summary>
    ''' Works as an upsert: any row with key s_MRS is deleted, then a fresh row is inserted. These
    ''' are two separate calls, so if the insert throws after the delete, the key has no row and the
    ''' function returns False with ERR-100.
    ''' </summary>
    Public Function DBpr__MR_SET_add(ByVal s_MRS As String, ByVal s_MRV As String, ByVal s_MRN As String) As Boolean

        Dim Bool_ As Boolean = True
        Dim ex_ As Exception

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER SET. add", "", "")
        Try
            '---------------------------------------------------------#
            EX_command_1.CommandText = " DELETE FROM Setting WHERE Var_ = ?"
            ' The delete removes every row with this Var_, so any duplicates collapse to the
            ' single inserted row.
            EX_PRM_set(s_MRS)
            EX_command_1.ExecuteNonQuery()
            EX_SQLtxt = "INSERT INTO Setting (Var_, Value_, Var_note) VALUES (?, ?, ?) "
            EX_command_1.CommandText = EX_SQLtxt
            EX_PRM_set(s_MRS, s_MRV, s_MRN)
            ' i_Rec_cnt is a shared field; it holds the affected-row count only until the next
            ' statement overwrites it.
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            DB__LOG_FILE_WriteText(3, "Setting", "NEW RECORD - ", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(5, "Var_", s_MRS, "")
            DB__LOG_FILE_WriteText(5, "Value_", s_MRV, "")
            DB__LOG_FILE_WriteText(5, "Var_note", s_MRN, "")
            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SET_add \\" & ex_.Message
        Finally
            ' Runs on both success and failure, so the shared command never carries this call's
            ' parameters into the next caller.
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        '---------------------------------------------------------#

        Return Bool_
        '---------------------------------#

    End Function

    ''' <summary>
    ''' Changes the value and note of an existing key. If no row has that Var_, ExecuteNonQuery
    ''' returns 0, which is logged, and the function still returns True; only an exception gives
    ''' False.
    ''' </summary>
    Public Function DBpr__MR_SET_VAR_edit(ByVal s_MRS As String, ByVal s_MRV As String, ByVal s_MRN As String) As Boolean

        Dim Bool_ As Boolean = True
        Dim ex_ As Exception

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER SET. edit", "", "")
        Try
            '---------------------------------------------------------#
            EX_SQLtxt = "UPDATE Setting SET Value_ = ?, Var_note = ? WHERE Var_ = ?"
            EX_command_1.CommandText = EX_SQLtxt
            ' The argument order is value, note, key, which follows the two SET markers and then
            ' the WHERE marker.
            EX_PRM_set(s_MRV, s_MRN, s_MRS)
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            DB__LOG_FILE_WriteText(3, "Setting", "EDIT RECORD - ", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Var_", s_MRS, "")
            DB__LOG_FILE_WriteText(5, "Value_", s_MRV, "")
            DB__LOG_FILE_WriteText(5, "Var_note", s_MRN, "")

            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SET_edit \\" & ex_.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        '---------------------------------------------------------#

        Return Bool_
        '---------------------------------#

    End Function

    ''' <summary>
    ''' Changes only the value, and only for twelve accepted keys: EM1, EM2, DM1 and DM2, each with
    ''' the suffix _name, _set or _type. Any other key is rejected before the database is touched.
    ''' </summary>
    Public Function DBpr__MR_SET_VALUE_edit(ByVal s_MRS As String, ByVal s_MRV As String) As Boolean

        Dim Bool_ As Boolean = True
        Dim Set_OLD As String
        Dim ex_ As Exception

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER SET. edit val", "", "")
        ' The empty branches mean the key is accepted. Falling through to Else sets the error
        ' text, for example "EM3_name" gives " Некорректный параметр: 'EM3_name' ".
        If s_MRS = "EM1_name" = True Or s_MRS = "EM2_name" = True Or s_MRS = "DM1_name" = True Or s_MRS = "DM2_name" = True Then
        ElseIf s_MRS = "EM1_set" = True Or s_MRS = "EM2_set" = True Or s_MRS = "DM1_set" = True Or s_MRS = "DM2_set" = True Then
        ElseIf s_MRS = "EM1_type" = True Or s_MRS = "EM2_type" = True Or s_MRS = "DM1_type" = True Or s_MRS = "DM2_type" = True Then
        Else
            ht_PUB_EX("ERR_COMENT") = " Некорректный параметр: '" & s_MRS & "' "
            Bool_ = False
        End If
        If Bool_ = True Then
        Else
            DB__LOG_FILE_WriteText(8, "", "", "")
            ' Exit Function returns the function's default value, False, which matches Bool_ here.
            Exit Function
        End If
        Try
            '---------------------------------------------------------#
            EX_command_1.CommandText = "SELECT Value_ FROM Setting WHERE Var_ = ?"
            EX_PRM_set(s_MRS)
            Set_OLD = EX_command_1.ExecuteScalar
            EX_SQLtxt = "UPDATE Setting SET Value_ = ? WHERE Var_ = ?"
            EX_command_1.CommandText = EX_SQLtxt
            EX_PRM_set(s_MRV, s_MRS)
            ' A missing key updates 0 rows and still returns True.
            i_Rec_cnt = EX_command_1.ExecuteNonQuery
            DB__LOG_FILE_WriteText(3, "Setting", "EDIT RECORD - ", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Var_", s_MRS, "")
            DB__LOG_FILE_WriteText(5, "Value_", s_MRV, "")
            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SET_VALUE_edit \\" & ex_.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        '---------------------------------------------------------#
        Return Bool_
        '---------------------------------#
    End Function

    ''' <summary>
    ''' Adds a marker row unless the same m_un already has a row with this m_km. In that case
    ''' nothing is inserted, MR_IN is left unchanged and the result is True. The m_pr ordinal is 0
    ''' for the first marker of an m_un, otherwise max(m_pr)+1; for example, existing values 0, 1
    ''' and 4 give 5.
    ''' </summary>
    Public Function DBpr__MR_SPR_NEW(ByVal sh_EXP1 As Short) As Boolean

        Dim Bool_ As Boolean = True
        Dim MR_SPR_N As Integer
        Dim ex_ As Exception

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER. NEW ", "", "")
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_SPR_TABL") = False Then
            ' Every required key is checked before any SQL runs. On a failed check the function
            ' exits returning its default value, False.
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        If HT_KEY_inspect("MR_UN") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_KM") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_TXT") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        Try
            ' The table name is concatenated into the SQL because identifiers cannot be bound as
            ' parameters; m_un is bound as a string.
            EX_command_1.CommandText = "SELECT Count(*)  FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_un = ? AND m_km = ? "
            EX_PRM_set(ht_PUB_EX("MR_UN").ToString, ht_PUB_EX("MR_KM"))
            MR_SPR_N = EX_command_1.ExecuteScalar
            ' A count of 0 means there is no duplicate. MR_SPR_N is then reused: it stays 0 for an
            ' m_un with no rows, or becomes the next ordinal.
            If MR_SPR_N = 0 Then
                EX_command_1.CommandText = "SELECT Count(*) as mn FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_un = ?"
                EX_PRM_set(ht_PUB_EX("MR_UN").ToString)
                MR_SPR_N = EX_command_1.ExecuteScalar
                If MR_SPR_N > 0 Then
                    ' This runs only when the count is above 0, so max(m_pr) has at least one row
                    ' to work on.
                    EX_command_1.CommandText = "SELECT max(m_pr) as mn FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_un = ?"
                    EX_PRM_set(ht_PUB_EX("MR_UN").ToString)
                    MR_SPR_N = EX_command_1.ExecuteScalar
                    MR_SPR_N = MR_SPR_N + 1
                End If
                ' fn_New_IN is given the table name and the "m_in" column; its result becomes the
                ' key of the new row and is later copied into MR_IN.
                EX_command_1.Parameters.Clear()
                '------------------------------------------------------#
                i_new_IN = fn_New_IN(ht_PUB_EX("MR_SPR_TABL"), "m_in")
                '------------------------------------------------------#
                EX_SQLtxt = "INSERT INTO " & ht_PUB_EX("MR_SPR_TABL") & " (m_in, m_un, m_km, m_txt, m_pr)  VALUES (?, ?, ?, ?, ?) "
                EX_command_1.CommandText = EX_SQLtxt
                ' The argument order matches the column list m_in, m_un, m_km, m_txt, m_pr.
                EX_PRM_set(i_new_IN, ht_PUB_EX("MR_UN"), ht_PUB_EX("MR_KM"), ht_PUB_EX("MR_TXT"), MR_SPR_N)
                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(5, "m_in", i_new_IN, "")
                    DB__LOG_FILE_WriteText(5, "m_un", ht_PUB_EX("MR_UN"), "")
                    DB__LOG_FILE_WriteText(5, "m_km", ht_PUB_EX("MR_KM"), "")
                    DB__LOG_FILE_WriteText(5, "m_txt", ht_PUB_EX("MR_TXT"), "")
                    DB__LOG_FILE_WriteText(5, "m_pr", MR_SPR_N.ToString, "")
                    ' The caller reads the new key from MR_IN; it is set only when the insert
                    ' reported at least one row.
                    ht_PUB_EX("MR_IN") = i_new_IN
                Else
                    Bool_ = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                End If
            End If
            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SPR_NEW \\" & ex_.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        '---------------------------------------------------------#
        Return Bool_
    End Function

    ''' <summary>
    ''' Changes m_km and m_txt of the row MR_IN, but only if no other row of the same m_un already
    ''' uses the new m_km. If the m_km is already taken, nothing changes and the result is True. The
    ''' old values are read first so the log can record each change as a new/old pair (code 7).
    ''' </summary>
    Public Function DBpr__MR_SPR_EDIT(ByVal sh_EXP1 As Short) As Boolean

        Dim Bool_ As Boolean = True
        Dim MR_SPR_N As Integer
        Dim MR_SPR_set As String = ""
        Dim m_km_old As String
        Dim m_txt_old As String
        Dim ex_ As Exception
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER. EDIT ", "", "")
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_SPR_TABL") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_IN") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_UN") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_KM") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_TXT") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        Try
            EX_command_1.CommandText = "SELECT Count(*)  FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_un = ? AND m_km = ? AND m_in <> ?"
            ' CInt on MR_IN throws if the stored value is not numeric; the Catch turns that into
            ' ERR-100.
            EX_PRM_set(ht_PUB_EX("MR_UN").ToString, ht_PUB_EX("MR_KM"), CInt(ht_PUB_EX("MR_IN")))
            MR_SPR_N = EX_command_1.ExecuteScalar
            If MR_SPR_N = 0 Then
                ' The row must match both m_in and m_un. A key that exists under a different m_un
                ' is reported as ERR-004.
                EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_in = ? AND m_un = ? "
                EX_PRM_set(CInt(ht_PUB_EX("MR_IN")), ht_PUB_EX("MR_UN").ToString)
                EX_Reader_1 = EX_command_1.ExecuteReader
                If EX_Reader_1.Read Then
                    m_km_old = EX_Reader_1.Item("m_km")
                    m_txt_old = EX_Reader_1.Item("m_txt")
                    ' The reader is closed before the shared command is reused, because an OLE DB
                    ' connection cannot run another command while a reader is open. The not-found
                    ' branch closes it as well.
                    EX_Reader_1.Close()
                    ' The WHERE uses only m_in; the SELECT above has already confirmed that this
                    ' m_in belongs to MR_UN.
                    EX_SQLtxt = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") & " SET m_km = ?, m_txt = ? WHERE m_in = ?"
                    EX_command_1.CommandText = EX_SQLtxt
                    EX_PRM_set(ht_PUB_EX("MR_KM"), ht_PUB_EX("MR_TXT"), CInt(ht_PUB_EX("MR_IN")))
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "EDIT RECORD - ", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "m_in", ht_PUB_EX("MR_IN"), "")
                        DB__LOG_FILE_WriteText(4, "m_un", ht_PUB_EX("MR_UN"), "")
                        DB__LOG_FILE_WriteText(7, "m_km", ht_PUB_EX("MR_KM"), m_km_old)
                        DB__LOG_FILE_WriteText(7, "m_txt", ht_PUB_EX("MR_TXT"), m_txt_old)
                    Else
                        Bool_ = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                    End If
                Else
                    EX_Reader_1.Close()
                    Bool_ = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. " & ht_PUB_EX("MR_SPR_TABL") & ".m_in = " & ht_PUB_EX("MR_IN").ToString
                End If
                '---------------------------------------------------------#
            End If
            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SPR_EDIT \\" & ex_.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        '---------------------------------------------------------#
        Return Bool_
    End Function

    ''' <summary>
    ''' Deletes a marker and its link rows. marker_e maps to element_mr and marker_d maps to
    ''' detal_mr; any other table name gives ERR-007 and deletes nothing. Link rows with mr_in =
    ''' MR_IN are removed first, then the marker row itself, and DBpr__MR_SPR_RESORT is called only
    ''' after the marker row is actually removed.
    ''' </summary>
    Public Function DBpr__MR_SPR_DELETE(ByVal sh_EXP1 As Short) As Boolean

        Dim Bool_ As Boolean = True
        Dim MR_SPR_set As String
        Dim ex_ As Exception
        Dim s_Tabl As String
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "MARKER. DELETE ", "", "")
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_SPR_TABL") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_IN") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        MR_SPR_set = s_INSP_T1
        '---------------------------------------------------------#
        If HT_KEY_inspect("MR_UN") = False Then
            Bool_ = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If
        '---------------------------------------------------------#
        Try
            s_Tabl = ""
            ' MR_SPR_TABL is matched exactly and case-sensitively against the two known names.
            Select Case ht_PUB_EX("MR_SPR_TABL")
                Case "marker_e"
                    s_Tabl = "element_mr"
                Case "marker_d"
                    s_Tabl = "detal_mr"
            End Select
            If s_Tabl = "" Then
                Bool_ = False
                ht_PUB_EX("ERR_COMENT") = "ERR-007 - Ошибочное значение. MR_SPR_TABL = '" & ht_PUB_EX("MR_SPR_TABL") & "' "
            Else
                ' Deleting zero link rows is not an error; only the count is logged.
                EX_command_1.CommandText = "DELETE FROM " & s_Tabl & " WHERE mr_in = ?"
                EX_PRM_set(CInt(ht_PUB_EX("MR_IN")))
                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, s_Tabl, "DELETE RECORD - ", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "mr_in", ht_PUB_EX("MR_IN"), "")
                End If
                EX_command_1.CommandText = "DELETE FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_in = ?"
                EX_PRM_set(CInt(ht_PUB_EX("MR_IN")))
                i_Rec_cnt = EX_command_1.ExecuteNonQuery
                EX_command_1.Parameters.Clear()
                ' If the marker row is not found, ERR-011 is reported, but any link rows deleted
                ' just before stay deleted.
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "DELETE RECORD - ", i_Rec_cnt.ToString)
                    ' MR_SPR_set holds s_INSP_T1 as it was read after the MR_IN check, and is
                    ' logged as the extra value of this entry.
                    DB__LOG_FILE_WriteText(4, "m_in", ht_PUB_EX("MR_IN"), MR_SPR_set)
                    ' The resort runs with the parameters already cleared and before the Finally
                    ' log entry, so its own logging comes first.
                    DBpr__MR_SPR_RESORT()
                Else
                    Bool_ = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось удалить запись . "
                End If
            End If
            '---------------------------------------------------------#
        Catch ex_
            Bool_ = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \\ DBpr__MR_SPR_DELETE \\" & ex_.Message
        Finally
            If EX_command_1 IsNot Nothing Then EX_command_1.Parameters.Clear()
            If Bool_ = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try
        Return Bool_
    End Function

#End Region

End Module
