' Validates and normalizes one named parameter held in the shared table ht_PUB_EX before other
' module code uses it. The function takes a key, checks that it is present, then branches on the
' key name. Some branches trim or recase the stored value in place, some test that it is numeric
' or within an allowed range, and some run a lookup through EX_command_INSP and copy a name column
' into module-level strings such as s_INSP_T1 or s_TR1_Name. A failed check returns False and
' leaves its message in ht_PUB_EX("ERR_COMENT"). Several keys read values written by other keys'
' branches, so the order in which callers inspect keys matters.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Module DB_exe

    ''' <summary>
    ''' Returns True when the value under s_HT_KEY passes its rule. Each failure path sets b_RET to
    ''' False and overwrites ERR_COMENT, so after a run of calls only the latest message survives.
    ''' The function never removes keys; it may rewrite the checked value in place.
    ''' </summary>
    Private Function HT_KEY_inspect(ByVal s_HT_KEY As String) As Boolean
        '  Проверяет hashtable : ht_PUB_EX

        Dim b_RET As Boolean = True
        ' s_INSP_T1 is a shared output slot for the text found by the lookup branches. Clearing it
        ' on every call means a failed or non-lookup call leaves it empty rather than holding the
        ' previous key's result.
        s_INSP_T1 = ""

        ' Exit Try is used as an early exit below: it jumps past the rest of the Select straight
        ' to the Return, keeping whatever b_RET and ERR_COMENT were set just before it.
        Try
            ' A missing key is reported as ERR-001 and nothing else runs. A key that is present
            ' but has no branch below falls to Case Else instead and gets ERR-012.
            If Not ht_PUB_EX.ContainsKey(s_HT_KEY) Then
                b_RET = False
                ht_PUB_EX.Item("ERR_COMENT") = "ERR-001.Не указан параметр '" & s_HT_KEY & "'"
                Exit Try
            End If

            ' Branches come in three kinds: normalize-only (trim or recase, which never fail),
            ' format or range checks, and existence lookups that read the first matching row and
            ' copy one column into a module-level string.
            Select Case s_HT_KEY

                Case "TXT_NOTE"
                    ' Normalize-only branch: the trimmed text is written back so later readers of
                    ' ht_PUB_EX see it without surrounding spaces, and an empty result is
                    ' accepted.
                    ht_PUB_EX.Item(s_HT_KEY) = Trim(ht_PUB_EX.Item(s_HT_KEY))                   ' Удаляет пробелы вначале и конце строки

                Case "TR1_IN"
                    ' Cleared before the numeric test, so a non-numeric or unmatched id also
                    ' leaves s_TR1_Name empty.
                    s_TR1_Name = ""
                    ' The value is placed directly into the SQL text below, so it must pass
                    ' IsNumeric first. For example, "15" passes and builds "... WHERE Tr_in = 15",
                    ' while "abc" stops here with ERR-003.
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'TR1_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    ' The command object and the reader field are shared by every lookup branch,
                    ' so each branch closes its reader before returning, allowing the next call to
                    ' execute a new reader on the same command.
                    EX_command_INSP.CommandText = "SELECT * FROM Tree WHERE Tr_in = " & ht_PUB_EX.Item("TR1_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    ' Only the first matching row is read. Assigning the column to a String throws
                    ' when it holds DBNull; the outer Catch then turns that into ERR-100.
                    If EX_Reader_INSP.Read Then
                        s_TR1_Name = EX_Reader_INSP.Item("Tr_name")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Tree.Tr_in = " & ht_PUB_EX.Item("TR1_IN").ToString
                        b_RET = False
                    End If

                    ' Runs on both the found and the not-found path. An exception before this
                    ' point leaves the reader open until the outer Catch closes it.
                    EX_Reader_INSP.Close()

                ' Unlike TXT_NOTE, a name that is empty after trimming is rejected with ERR-002.
                ' For example, "   " is stored as "" and fails.
                Case "TR1_NAME"
                    ht_PUB_EX.Item(s_HT_KEY) = Trim(ht_PUB_EX.Item(s_HT_KEY))
                    If Len(ht_PUB_EX.Item(s_HT_KEY)) = 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'TR1_NAME'."
                        b_RET = False
                    End If

                ' Same lookup as TR1_IN, but the name goes into s_INSP_T1, and the value 0 is
                ' accepted without a database query.
                Case "TR1_IN_PAR"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'TR1_IN_PAR' . Не число."
                        b_RET = False
                        Exit Try
                    End If
                    ' The stored value is compared with the number 0 through late-bound
                    ' conversion, so "0" and 0 both skip the lookup and leave s_INSP_T1 empty.
                    If ht_PUB_EX.Item(s_HT_KEY) = 0 Then
                        s_INSP_T1 = ""
                    Else
                        EX_command_INSP.CommandText = "SELECT * FROM Tree WHERE Tr_in = " & ht_PUB_EX.Item("TR1_IN_PAR").ToString
                        EX_Reader_INSP = EX_command_INSP.ExecuteReader
                        If EX_Reader_INSP.Read Then
                            s_INSP_T1 = EX_Reader_INSP.Item("Tr_name")
                        Else
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Tree.Tr_in = " & ht_PUB_EX.Item("TR1_IN_PAR").ToString
                            b_RET = False
                        End If

                        EX_Reader_INSP.Close()
                    End If

                ' Mirrors TR1_IN against the Tree2 table, filling s_TR2_Name.
                Case "TR2_IN"
                    s_TR2_Name = ""
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'TR2_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Tree2 WHERE Tr_in = " & ht_PUB_EX.Item("TR2_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_TR2_Name = EX_Reader_INSP.Item("Tr_name")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Tree2.Tr_in = " & ht_PUB_EX.Item("TR2_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                Case "TR2_NAME"
                    ht_PUB_EX.Item(s_HT_KEY) = Trim(ht_PUB_EX.Item(s_HT_KEY))
                    If Len(ht_PUB_EX.Item(s_HT_KEY)) = 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'TR2_NAME'."
                        b_RET = False
                    End If


                ' Mirrors TR1_IN_PAR against Tree2: a value of 0 skips the query, and any other
                ' number must match a Tree2 row whose Tr_name goes into s_INSP_T1.
                Case "TR2_IN_PAR"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'TR2_IN_PAR' . Не число."
                        b_RET = False
                        Exit Try
                    End If
                    If ht_PUB_EX.Item(s_HT_KEY) = 0 Then
                        s_INSP_T1 = ""
                    Else
                        EX_command_INSP.CommandText = "SELECT * FROM Tree2 WHERE Tr_in = " & ht_PUB_EX.Item("TR2_IN_PAR").ToString
                        EX_Reader_INSP = EX_command_INSP.ExecuteReader
                        If EX_Reader_INSP.Read Then
                            s_INSP_T1 = EX_Reader_INSP.Item("Tr_name")
                        Else
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Tree2.Tr_in = " & ht_PUB_EX.Item("TR2_IN_PAR").ToString
                            b_RET = False
                        End If

                        EX_Reader_INSP.Close()
                    End If

                ' Lookup in Element by El_in. The El_name column goes into s_EL_Name, which is
                ' cleared first so that every failure leaves it empty.
                Case "EL_IN"
                    s_EL_Name = ""
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'EL_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Element WHERE El_in = " & ht_PUB_EX.Item("EL_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_EL_Name = EX_Reader_INSP.Item("El_name")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Element.El_in = " & ht_PUB_EX.Item("EL_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                Case "EL_NAME"
                    ht_PUB_EX.Item(s_HT_KEY) = Trim(ht_PUB_EX.Item(s_HT_KEY))
                    If Len(ht_PUB_EX.Item(s_HT_KEY)) = 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'EL_NAME'."
                        b_RET = False
                    End If

                ' Clears both detail-name outputs before any check, so a failure leaves neither
                ' holding a previous detail's names.
                Case "DET_IN"
                    s_DET_Name2 = ""
                    s_DET_NameF = ""
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'DET_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    ' One query fills two outputs: Det_name2 and Det_name_full come from the same
                    ' first matching row.
                    EX_command_INSP.CommandText = "SELECT * FROM Detal WHERE Det_in = " & ht_PUB_EX.Item("DET_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_DET_Name2 = EX_Reader_INSP.Item("Det_name2")
                        s_DET_NameF = EX_Reader_INSP.Item("Det_name_full")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Detal.Det_in = " & ht_PUB_EX.Item("DET_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' Removes only trailing spaces, so leading spaces in DET_NAME2 are kept. There is
                ' no emptiness check.
                Case "DET_NAME2"
                    ht_PUB_EX.Item(s_HT_KEY) = RTrim(ht_PUB_EX.Item(s_HT_KEY))

                ' Only the format is checked here, and the value is not converted. For example,
                ' "2.5" or "-1" pass, because IsNumeric has no range rule.
                Case "DET_CNT"
                    If IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then

                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'DET_CNT' . Не число."
                        b_RET = False
                    End If


                ' Format-only check like DET_CNT. The stored value keeps its original text.
                Case "DET_PRICE"
                    If IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then

                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'DET_PRICE' . Не число."
                        b_RET = False
                    End If

                ' Allowed range is 1 to 4 inclusive. For example, 4 passes, 5 gives ERR-007, and
                ' "x" gives ERR-003.
                Case "PIC_EN"
                    If IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) = True Then
                        ' VB's Or evaluates both comparisons. Each comparison converts the stored
                        ' value to a number late-bound, which is safe here because IsNumeric has
                        ' already passed.
                        If ht_PUB_EX.Item(s_HT_KEY) < 1 Or ht_PUB_EX.Item(s_HT_KEY) > 4 Then
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-007 - Ошибочное значение 'PIC_EN' = " & ht_PUB_EX.Item(s_HT_KEY)
                            b_RET = False
                        End If
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'PIC_EN' . Не число."
                        b_RET = False
                    End If

                ' Same pattern as PIC_EN with an allowed range of 1 to 3 inclusive. For example, 3
                ' passes and 0 gives ERR-007.
                Case "PIC_DN"
                    If IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) = True Then
                        If ht_PUB_EX.Item(s_HT_KEY) < 1 Or ht_PUB_EX.Item(s_HT_KEY) > 3 Then
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-007 - Ошибочное значение 'PIC_DN' = " & ht_PUB_EX.Item(s_HT_KEY)
                            b_RET = False
                        End If
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'PIC_DN' . Не число."
                        b_RET = False
                    End If

                ' Looks up a marker row whose table name comes from another key, MR_SPR_TABL, so
                ' that key must be present in ht_PUB_EX as well.
                Case "MR_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'MR_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    ' Accepts only the two marker tables, compared case-insensitively. Any other
                    ' value stops the branch before it is used as a table name in the SQL text.
                    If LCase(CStr(ht_PUB_EX.Item("MR_SPR_TABL"))) <> "marker_e" And LCase(CStr(ht_PUB_EX.Item("MR_SPR_TABL"))) <> "marker_d" Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_SPR_TABL = '" & ht_PUB_EX.Item("MR_SPR_TABL") & "' "
                        b_RET = False
                        Exit Try
                    End If

                    ' The table name is inserted as stored, so casing follows whatever MR_SPR_TABL
                    ' holds. Inspecting MR_SPR_TABL first stores it lowercased. The m_km column of
                    ' the matching row goes into s_INSP_T1.
                    EX_command_INSP.CommandText = "SELECT * FROM " & ht_PUB_EX.Item("MR_SPR_TABL") & " WHERE m_in = " & ht_PUB_EX.Item("MR_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("m_km")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись " & ht_PUB_EX.Item("MR_SPR_TABL") & ".m_in = " & ht_PUB_EX.Item("MR_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' Lowercases the value and writes it back. Later branches such as MR_UN and MR_IN
                ' compare against the lowercase names, so inspect this key before them.
                Case "MR_SPR_TABL"
                    ht_PUB_EX.Item("MR_SPR_TABL") = LCase(ht_PUB_EX.Item("MR_SPR_TABL"))
                    If ht_PUB_EX.Item("MR_SPR_TABL") = "marker_e" Or ht_PUB_EX.Item("MR_SPR_TABL") = "marker_d" Then

                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_SPR_TABL = '" & ht_PUB_EX.Item("MR_SPR_TABL") & "' "
                        b_RET = False
                    End If

                ' Same normalize-then-whitelist rule as MR_SPR_TABL, with element_mr and detal_mr
                ' as the only accepted values.
                Case "MR_VAL_TABL"
                    ht_PUB_EX.Item("MR_VAL_TABL") = LCase(ht_PUB_EX.Item("MR_VAL_TABL"))
                    If ht_PUB_EX.Item("MR_VAL_TABL") = "element_mr" Or ht_PUB_EX.Item("MR_VAL_TABL") = "detal_mr" Then

                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_VAL_TABL = '" & ht_PUB_EX.Item("MR_VAL_TABL") & "' "
                        b_RET = False
                    End If

                ' Uppercases and writes back before checking, so "em1" is stored and accepted as
                ' "EM1".
                Case "MR_UN"
                    ht_PUB_EX.Item("MR_UN") = UCase(ht_PUB_EX.Item("MR_UN"))
                    ' A two-stage rule: the code must first be one of the four known values, and
                    ' then it must agree with the marker table.
                    If ht_PUB_EX.Item("MR_UN") = "EM1" Or ht_PUB_EX.Item("MR_UN") = "EM2" Or
                    ht_PUB_EX.Item("MR_UN") = "DM1" Or ht_PUB_EX.Item("MR_UN") = "DM2" Then
                        ' The branch is chosen by the stored MR_SPR_TABL text as-is. marker_e
                        ' allows EM1 and EM2, and marker_d allows DM1 and DM2. For example, MR_UN
                        ' "em2" with marker_d becomes EM2, then fails the marker_d test with
                        ' ERR-012.
                        Select Case ht_PUB_EX.Item("MR_SPR_TABL")
                            Case "marker_e"
                                If ht_PUB_EX.Item("MR_UN") = "EM1" Or ht_PUB_EX.Item("MR_UN") = "EM2" Then

                                Else
                                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_UN = '" & ht_PUB_EX.Item("MR_UN") & "'. Не соответствует параметру MR_SPR_TABL = '" & ht_PUB_EX.Item("MR_SPR_TABL") & "' !"
                                    b_RET = False
                                End If
                            Case "marker_d"
                                If ht_PUB_EX.Item("MR_UN") = "DM1" Or ht_PUB_EX.Item("MR_UN") = "DM2" Then

                                Else
                                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_UN = '" & ht_PUB_EX.Item("MR_UN") & "'. Не соответствует параметру MR_SPR_TABL = '" & ht_PUB_EX.Item("MR_SPR_TABL") & "' !"
                                    b_RET = False
                                End If
                            Case Else
                                ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_SPR_TABL = '" & ht_PUB_EX.Item("MR_SPR_TABL") & "' !"
                                b_RET = False
                        End Select
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр. MR_UN = '" & ht_PUB_EX.Item("MR_UN") & "' "
                        b_RET = False
                    End If

                ' Like the other name keys, the value is trimmed and written back, then rejected
                ' with ERR-002 if nothing remains.
                Case "MR_KM"
                    ht_PUB_EX.Item("MR_KM") = Trim(ht_PUB_EX.Item("MR_KM"))
                    If Len(ht_PUB_EX.Item("MR_KM")) = 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'MR_KM'."
                        b_RET = False
                    End If


                Case "MR_TXT"
                    ht_PUB_EX.Item("MR_TXT") = Trim(ht_PUB_EX.Item("MR_TXT"))
                    If Len(ht_PUB_EX.Item("MR_TXT")) = 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'MR_TXT'."
                        b_RET = False
                    End If

                ' Format-only check. There is no lookup and no Exit Try, because nothing follows
                ' it in this branch.
                Case "MR_ED_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'MR_IN' . Не число."
                        b_RET = False
                    End If

                ' Lookup in Svoistva by Sv_in. The Sv_name_k column of the matching row goes into
                ' s_INSP_T1.
                Case "SV_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'SV_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Svoistva WHERE Sv_in = " & ht_PUB_EX.Item("SV_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("Sv_name_k")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Svoistva.Sv_in = " & ht_PUB_EX.Item("SV_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' The length is measured without trimming, so a value of spaces only passes. Len
                ' treats Nothing as length 0.
                Case "SV_NAME_K"
                    If Len(ht_PUB_EX.Item("SV_NAME_K")) = 0 Then
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'SV_NAME_K'"
                    End If

                Case "SV_NAME_F"
                    If Len(ht_PUB_EX.Item("SV_NAME_F")) = 0 Then
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'SV_NAME_F'"
                    End If

                ' The value is checked as numeric first so the comparisons below can convert it.
                ' Only 0, 1 and 9 are accepted. For example, 2 gives ERR-007.
                Case "SV_TYPE"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'SV_TYPE' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    If ht_PUB_EX.Item("SV_TYPE") = 0 Or
                    ht_PUB_EX.Item("SV_TYPE") = 1 Or
                    ht_PUB_EX.Item("SV_TYPE") = 9 Then

                    Else
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-007 - Ошибочное значение - 'SV_TYPE' = " & ht_PUB_EX.Item("SV_TYPE")
                    End If

                ' Accepted range is 0 to 2 inclusive. For example, -1 and 3 both give ERR-007,
                ' while "1" passes.
                Case "SV_ED"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'SV_ED' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    If ht_PUB_EX.Item(s_HT_KEY) > 2 Or ht_PUB_EX.Item(s_HT_KEY) < 0 Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-007 - Ошибочное значение - 'SV_ED' = " & ht_PUB_EX.Item(s_HT_KEY)
                        b_RET = False
                    End If

                ' Lookup in Svoistva_kat by Sk_in. The Sk_name column goes into s_INSP_T1.
                Case "SK_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'SK_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Svoistva_kat WHERE Sk_in = " & ht_PUB_EX.Item("SK_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("Sk_name")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Svoistva_kat.Sk_in = " & ht_PUB_EX.Item("SK_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' Only emptiness is checked, as for SV_NAME_K, and the text is not trimmed.
                Case "SK_NAME"
                    If Len(ht_PUB_EX.Item("SK_NAME")) = 0 Then
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-002 - Пустая строка 'SK_NAME'"
                    End If

                Case "SV_VAL_MIN"
                    ht_PUB_EX.Item(s_HT_KEY) = Replace(ht_PUB_EX.Item(s_HT_KEY), ",", ".")
                    Try
                        ' The parsed number is discarded. Only whether parsing throws matters, and
                        ' the inner Catch keeps the failure local as ERR-003 carrying the
                        ' exception text.
                        Convert.ToDouble(Replace(ht_PUB_EX.Item(s_HT_KEY), ".", ","))
                    Catch ex As Exception
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - " & ex.Message
                        b_RET = False
                    End Try

                ' Same normalization and parse check as SV_VAL_MIN, except that a DBNull value is
                ' accepted unchanged and not parsed.
                Case "SV_VAL_X"
                    If IsDBNull(ht_PUB_EX.Item(s_HT_KEY)) Then

                    Else
                        ht_PUB_EX.Item(s_HT_KEY) = Replace(ht_PUB_EX.Item(s_HT_KEY), ",", ".")
                        Try
                            Convert.ToDouble(Replace(ht_PUB_EX.Item(s_HT_KEY), ".", ","))
                        Catch ex As Exception
                            ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - " & ex.Message
                            b_RET = False
                        End Try
                    End If
                ' Identical rule to SV_VAL_MIN. The value is stored with a dot and must parse with
                ' a comma under the current culture.
                Case "SV_VAL_MAX"
                    ht_PUB_EX.Item(s_HT_KEY) = Replace(ht_PUB_EX.Item(s_HT_KEY), ",", ".")
                    Try
                        Convert.ToDouble(Replace(ht_PUB_EX.Item(s_HT_KEY), ".", ","))
                    Catch ex As Exception
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - " & ex.Message
                        b_RET = False
                    End Try

                ' Normalize-only: the value is trimmed and written back, and it never fails.
                Case "SV_VAL_TXT"
                    ht_PUB_EX.Item("SV_VAL_TXT") = Trim(ht_PUB_EX.Item("SV_VAL_TXT"))

                ' Lookup in Element_files by ef_in. The ef_file column goes into s_INSP_T1.
                Case "FILE_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'FILE_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Element_files WHERE ef_in = " & ht_PUB_EX.Item("FILE_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("ef_file")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Element_files.ef_in = " & ht_PUB_EX.Item("FILE_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' Lookup in Unit by U_in. The U_sm column goes into s_INSP_T1.
                Case "U_IN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'U_IN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Unit WHERE U_in = " & ht_PUB_EX.Item("U_IN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("U_sm")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Unit.u_in = " & ht_PUB_EX.Item("U_IN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()

                ' U_SM and U_UN are only trimmed and written back, and they never fail.
                Case "U_SM"
                    ht_PUB_EX.Item("U_SM") = Trim(ht_PUB_EX.Item("U_SM"))
                Case "U_UN"
                    ht_PUB_EX.Item("U_UN") = Trim(ht_PUB_EX.Item("U_UN"))


                ' Unlike the other lookups, this one matches on K_mn itself and returns the row's
                ' K_un in s_INSP_T1.
                Case "K_MN"
                    If Not IsNumeric(ht_PUB_EX.Item(s_HT_KEY)) Then
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-003 - НЕ соответствие типов данных 'K_MN' . Не число."
                        b_RET = False
                        Exit Try
                    End If

                    EX_command_INSP.CommandText = "SELECT * FROM Krat WHERE K_mn = " & ht_PUB_EX.Item("K_MN").ToString
                    EX_Reader_INSP = EX_command_INSP.ExecuteReader
                    If EX_Reader_INSP.Read Then
                        s_INSP_T1 = EX_Reader_INSP.Item("K_un")
                    Else
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-004 - Не найдена запись  Krat.k_mn = " & ht_PUB_EX.Item("K_MN").ToString
                        b_RET = False
                    End If

                    EX_Reader_INSP.Close()


                ' Ensures that the stored directory ends with a backslash before testing it, so
                ' A_FILE_NAME can be appended to it directly.
                Case "A_FILE_PATH"
                    ' Mid with start Len(s) returns the last character. An empty path gives a
                    ' start of 0, which makes Mid throw, and the outer Catch reports it as
                    ' ERR-100.
                    If Mid(ht_PUB_EX.Item("A_FILE_PATH"), Len(ht_PUB_EX.Item("A_FILE_PATH"))) = "\" Then

                    Else
                        ht_PUB_EX.Item("A_FILE_PATH") = ht_PUB_EX.Item("A_FILE_PATH") & "\"
                    End If
                    ' The path that is tested is the one already written back with the trailing
                    ' backslash.
                    If Not Directory.Exists(ht_PUB_EX.Item("A_FILE_PATH")) Then
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-010 - Не найден путь. 'A_FILE_PATH' = " & ht_PUB_EX.Item("A_FILE_PATH")
                    End If

                ' Joins the stored A_FILE_PATH and the name with no separator. It relies on
                ' A_FILE_PATH having been inspected first: "dir" plus "a.txt" tests "dira.txt",
                ' while "dir\" plus "a.txt" tests "dir\a.txt".
                Case "A_FILE_NAME"
                    If Not File.Exists(ht_PUB_EX.Item("A_FILE_PATH") & ht_PUB_EX.Item("A_FILE_NAME")) Then
                        b_RET = False
                        ht_PUB_EX.Item("ERR_COMENT") = "ERR-010 - Не найден файл. 'A_FILE_PATH' = " & ht_PUB_EX.Item("A_FILE_PATH")
                    End If

                ' Normalize-only: the value is trimmed and written back, with no emptiness check.
                Case "KRP_NAME"
                    ht_PUB_EX.Item("KRP_NAME") = Trim(ht_PUB_EX.Item("KRP_NAME"))

                ' A key that is present in ht_PUB_EX but has no branch here is treated as an
                ' invalid parameter name.
                Case Else
                    b_RET = False
                    ht_PUB_EX.Item("ERR_COMENT") = "ERR-012 - Ошибочный ключ\параметр - '" & s_HT_KEY & "' "
            End Select

        Catch ex As Exception
            ' Catches failures the branches do not handle, such as database errors, DBNull column
            ' values, late-bound conversion errors or the empty-path Mid call, and reports them
            ' all as ERR-100.
            b_RET = False
            ht_PUB_EX.Item("ERR_COMENT") = "ERR-100 - \ HT_KEY_inspect \ " & ex.Message
            ' Closes a reader left open when an exception was thrown between ExecuteReader and
            ' Close, so the shared command can be used again.
            If EX_Reader_INSP IsNot Nothing Then EX_Reader_INSP.Close()
        End Try

        ' Only the early missing-key exit writes ERR_COMENT in every failing case. A True result
        ' does not clear any older ERR_COMENT, so callers must act on the return value rather than
        ' on the message.
        Return b_RET
    End Function

End Module
