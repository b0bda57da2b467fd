' Keeps the marker reference table and an item's marker links in order: two functions move a
' marker one place up or down inside its MR_UN group by swapping m_pr with the nearest neighbour,
' a routine renumbers a group's priorities, another rewrites an item's links to one marker's
' values, and a last function edits one field in the XXX table. Every function takes its inputs
' (table names and keys) from the shared ht_PUB_EX table, which the caller must fill first. All of
' them run SQL through the shared EX_command_1 and EX_Reader_1, so a reader must be closed before
' the command is reused. The public functions write failure text to ERR_COMENT and open their log
' with code 1; every exit except the MR_Count check ends with 9 on success or 8 on failure.
Imports System.Data.OleDb

Partial Module DB_exe

#Region "Спр. Маркеры"
    ''' <summary>
    ''' Swaps m_pr with the row holding the nearest smaller m_pr in the same MR_UN group. Example: A
    ''' has m_pr 3 and B has 5; moving B up reads 5, finds A at 3, then sets B to 3 and A to 5.
    ''' Returns False if a key is missing, the marker is not found or an exception occurs. Returns
    ''' True and changes nothing if B is already first.
    ''' </summary>
    Function DBpr__MR_SPR_UP(ByVal sh_EXP1 As Int16) As Boolean

        ' ***********************************************************************************
        '
        '   Группы -- Сдвиг записи - ВВЕРХ
        '
        '   Table - MR_SPR_TABL
        '
        '   m_in - код маркера
        '   m_pr - приоритет
        ' 
        '  ************************************************************************************

        DBpr__MR_SPR_UP = True

        ' Cleared first so the caller sees only this call's error text.
        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "MARKER. RECORD UP ", "", "")

        ' A missing key returns False here and writes the failure log entry before any query runs;
        ' these early exits skip the Finally below.
        If HT_KEY_inspect("MR_SPR_TABL") = False Then
            DBpr__MR_SPR_UP = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        If HT_KEY_inspect("MR_IN") = False Then
            DBpr__MR_SPR_UP = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        ' The field-inspection text is taken before the Try and later passed to the log with the
        ' m_in line.
        Dim s_INSP_TXT As String = s_INSP_T1                        ' Переменная для инспектирования полей

        If HT_KEY_inspect("MR_UN") = False Then
            DBpr__MR_SPR_UP = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        Dim i_pr_temp1 As Integer
        Dim i_pr_temp2 As Integer
        Dim i_m_in2 As Integer

        Try

            '  ******************************************************************
            '
            '   ПРОВЕРКА
            '
            '  ******************************************************************

            'MR_UN =  строка  - Уникальность маркера

            '  * Проверяем наличие записи ***********************************************************

            EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") &
                        " WHERE m_in = " & CLng(ht_PUB_EX("MR_IN")) & " AND m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' "

            ' The lookup matches both m_in and m_un, so a marker from another group counts as not
            ' found. Single quotes in MR_UN are doubled before the value goes into the SQL text.
            EX_Reader_1 = EX_command_1.ExecuteReader

            If EX_Reader_1.Read = True Then

                ' CInt fails on a NULL or non-numeric m_pr, and that failure goes to the Catch
                ' below.
                i_pr_temp1 = CInt(EX_Reader_1("m_pr"))

                ' Must close before the next ExecuteReader, because the same command and reader
                ' variable are reused.
                EX_Reader_1.Close()

                ' Sorting DESC makes the first row read the closest lower priority. Because the
                ' comparison is strict, a row with an equal m_pr is never chosen.
                EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") &
                                " WHERE m_pr < " & i_pr_temp1 & " AND m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' ORDER BY M_pr DESC"

                EX_Reader_1 = EX_command_1.ExecuteReader

                If EX_Reader_1.Read = True Then

                    '        * Выполняем **********************************************************************

                    i_pr_temp2 = CInt(EX_Reader_1("m_pr"))
                    ' Remembered so the second UPDATE can give this neighbour the moved marker's
                    ' old priority.
                    i_m_in2 = CInt(EX_Reader_1("m_in"))

                    EX_Reader_1.Close()

                    ' After this first update both rows hold i_pr_temp2. The second update gives
                    ' the neighbour i_pr_temp1 and so makes the pair distinct again.
                    EX_command_1.CommandText = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") &
                                            " SET m_pr = " & i_pr_temp2.ToString &
                                            " WHERE m_in = " & CLng(ht_PUB_EX("MR_IN"))

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()  'Выполним

                    ' Log code 3 records the table and affected-row count, 4 the key, and 7 the
                    ' new value followed by the old one.
                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "EDIT RECORD - ", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "m_in", ht_PUB_EX("MR_IN"), s_INSP_TXT)
                    DB__LOG_FILE_WriteText(7, "m_pr", i_pr_temp2.ToString, i_pr_temp1.ToString)

                    EX_command_1.CommandText = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") &
                                            " SET m_pr = " & i_pr_temp1.ToString &
                                            " WHERE m_in = " & i_m_in2

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()  'Выполним

                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "EDIT RECORD - ", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "m_in", i_m_in2.ToString, "")
                    DB__LOG_FILE_WriteText(7, "m_pr", i_pr_temp1.ToString, i_pr_temp2.ToString)

                Else

                    '            Операция вверх невозможна -- ЭТО ПЕРВАЯ ЗАПИСЬ

                End If

            Else

                ' The marker itself was not found in its group, which differs from the silent True
                ' of the first-record case.
                DBpr__MR_SPR_UP = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. " & _
                ht_PUB_EX("MR_SPR_TABL") & ".m_in = " & ht_PUB_EX("MR_IN").ToString()

            End If

        Catch ex As Exception

            ' Any conversion or database error ends here as False, and the exception text goes to
            ' ERR-100.
            DBpr__MR_SPR_UP = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ " & "DBpr__MR_SPR_UP" & " \" & ex.Message

        Finally

            ' The first or last marker, or one not found, leaves the reader open.
            If EX_Reader_1 IsNot Nothing Then EX_Reader_1.Close()
            ' Runs on every path that entered the Try, including exceptions, so each call gets
            ' exactly one closing log entry.
            If DBpr__MR_SPR_UP = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If

        End Try

    End Function
    ''' <summary>
    ''' Mirrors the UP function but swaps with the nearest larger m_pr. Example: A has m_pr 3 and B
    ''' has 5; moving A down sets A to 5 and B to 3. When A is already last, it returns True with no
    ''' change.
    ''' </summary>
    Function DBpr__MR_SPR_DOWN(ByVal sh_EXP1 As Int16) As Boolean

        ' ***********************************************************************************
        '
        '   Группы -- Сдвиг записи - ВНИЗ
        '
        '   Table - MR_SPR_TABL
        '
        '   m_in - код маркера
        '   m_pr - приоритет
        ' 
        '  ************************************************************************************

        DBpr__MR_SPR_DOWN = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "MARKER. RECORD DOWN ", "", "")

        If HT_KEY_inspect("MR_SPR_TABL") = False Then
            DBpr__MR_SPR_DOWN = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        If HT_KEY_inspect("MR_IN") = False Then
            DBpr__MR_SPR_DOWN = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        Dim s_INSP_TXT As String = s_INSP_T1                        ' Переменная для инспектирования полей

        If HT_KEY_inspect("MR_UN") = False Then
            DBpr__MR_SPR_DOWN = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        Dim i_pr_temp1 As Integer
        Dim i_pr_temp2 As Integer
        Dim i_m_in2 As Integer

        Try

            '  ******************************************************************
            '
            '   ПРОВЕРКА
            '
            '  ******************************************************************

            'MR_UN =  строка  - Уникальность маркера

            '  * Проверяем наличие записи ***********************************************************

            EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") &
                        " WHERE m_in = " & CLng(ht_PUB_EX("MR_IN")) & " AND m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' "

            ' The group-restricted lookup works as in the UP function: a marker outside MR_UN is
            ' reported as ERR-004.
            EX_Reader_1 = EX_command_1.ExecuteReader

            If EX_Reader_1.Read = True Then

                i_pr_temp1 = CInt(EX_Reader_1("m_pr"))

                EX_Reader_1.Close()

                ' Ascending order with a strict greater-than makes the first row read the next
                ' priority above the current one.
                EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") &
                                " WHERE m_pr > " & i_pr_temp1 & " AND m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' ORDER BY M_pr"

                EX_Reader_1 = EX_command_1.ExecuteReader

                ' No larger priority means this is the last record, so the function returns True
                ' without any update.
                If EX_Reader_1.Read = True Then

                    '        * Выполняем **********************************************************************

                    i_pr_temp2 = CInt(EX_Reader_1("m_pr"))
                    i_m_in2 = CInt(EX_Reader_1("m_in"))

                    EX_Reader_1.Close()

                    ' The moved marker first takes the neighbour's value. The neighbour then takes
                    ' the old one, keyed by its own m_in.
                    EX_command_1.CommandText = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") &
                                            " SET m_pr = " & i_pr_temp2.ToString &
                                            " WHERE m_in = " & CLng(ht_PUB_EX("MR_IN"))

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()  'Выполним

                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "EDIT RECORD - ", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "m_in", ht_PUB_EX("MR_IN"), s_INSP_TXT)
                    DB__LOG_FILE_WriteText(7, "m_pr", i_pr_temp2.ToString, i_pr_temp1.ToString)

                    EX_command_1.CommandText = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") &
                                            " SET m_pr = " & i_pr_temp1.ToString &
                                            " WHERE m_in = " & i_m_in2

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()  'Выполним

                    DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL"), "EDIT RECORD - ", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "m_in", i_m_in2.ToString, "")
                    DB__LOG_FILE_WriteText(7, "m_pr", i_pr_temp1.ToString, i_pr_temp2.ToString)

                Else

                    '            Операция вниз невозможна -- ЭТО ПОСЛЕДНЯЯ ЗАПИСЬ

                End If

            Else

                DBpr__MR_SPR_DOWN = False
                ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. " & _
                ht_PUB_EX("MR_SPR_TABL") & ".m_in = " & ht_PUB_EX("MR_IN").ToString()

            End If

        Catch ex As Exception

            DBpr__MR_SPR_DOWN = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ " & "DBpr__MR_SPR_DOWN" & " \" & ex.Message

        Finally

            ' Closes the reader on the last-record, not-found and exception paths, where it was
            ' left open.
            If EX_Reader_1 IsNot Nothing Then EX_Reader_1.Close()
            If DBpr__MR_SPR_DOWN = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' Renumbers m_pr as 1..N within the MR_UN group in m_pr order. Example:
    ''' priorities 2, 7, 9 become 1, 2, 3. With no rows the update loop does not run.
    ''' </summary>
    Private Sub DBpr__MR_SPR_RESORT()

        ' The routine has no Try and writes no start or end log, so a database error propagates to
        ' its caller.
        Dim i_count_zap As Integer
        Dim i As Integer

        Dim ar_NUM(0) As Integer

        '        MR_SPR_TABL
        '        MR_UN

        ' ****************************************************************

        '   ПЕРЕНУМЕРОВКА ПРИОРИТЕТОВ -- MR_UN

        ' ****************************************************************

        '   1 - Кол-во записей

        i_count_zap = 0

        ' Counting first sizes the array. The same MR_UN filter is used for counting, reading and
        ' updating.
        EX_command_1.CommandText = "SELECT Count(*) FROM " & ht_PUB_EX("MR_SPR_TABL") &
               " WHERE m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' "

        ' ExecuteScalar returns the count as an object, and CInt converts it for the array size.
        i_count_zap = CInt(EX_command_1.ExecuteScalar)

        '   2-Формируем массив

        ReDim ar_NUM(i_count_zap)

        ' Reading in m_pr order makes each row's array index its new priority.
        EX_command_1.CommandText = "SELECT * FROM " & ht_PUB_EX("MR_SPR_TABL") &
                " WHERE m_un = '" & Replace(ht_PUB_EX("MR_UN") & "", "'", "''") & "' ORDER BY m_pr "

        EX_Reader_1 = EX_command_1.ExecuteReader

        ' Index 0 stays unused; ReDim ar_NUM(n) gives indices 0..n, so rows fill 1..n.
        i = 1

        Do While EX_Reader_1.Read = True

            ar_NUM(i) = CInt(EX_Reader_1("m_in"))

            i = i + 1
        Loop

        EX_Reader_1.Close()

        '   3 --Обновляем код

        For i = 1 To i_count_zap

            ' The update is keyed on both m_un and m_in, so only rows of this group are
            ' renumbered. Gaps and duplicates in the old m_pr values both become a consecutive
            ' run.
            EX_command_1.CommandText = "UPDATE " & ht_PUB_EX("MR_SPR_TABL") &
                               " SET m_pr = " & i &
                               " WHERE m_un = '" & Replace(ht_PUB_EX("MR_UN").ToString, "'", "''") & "'" &
                               " AND m_in = " & ar_NUM(i).ToString

            EX_command_1.ExecuteNonQuery()

        Next i

        ' After the For loop i equals i_count_zap + 1, for example 4 for three rows, and that
        ' value is what the log shows.
        DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_SPR_TABL") & " / " & ht_PUB_EX("MR_UN").ToString, " Resorted ", i.ToString)

    End Sub
    ''' <summary>
    ''' Replaces the values of marker MR_UN linked to item MR_ED_IN. It reads codes from keys MR_1_IN ..
    ''' MR_&lt;MR_Count&gt;_IN and inserts one row per key that is present.
    ''' </summary>
    Function DBpr__MR_SPR_SELECT(ByVal sh_EXP1 As Int16) As Boolean


        ' ***********************************************************************************
        '
        '   ГРУППА - Вставляет выбранные маркеры (с их свойствами) в таблицу - mr_select
        '
        '   ed_in  - код единицы таблицы - mr_select
        '   mr_in  - код маркера
        '
        '   MR_Count - количество вставляемых кодов
        '
        '   Table - MR_VAL_TABL
        '
        '  ************************************************************************************

        Dim s_MR_IN_I As String
        ' Key name of the optional label that is written only to the log next to each inserted
        ' code.
        Dim s_MR_KM_I As String

        Dim i As Int32


        DBpr__MR_SPR_SELECT = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "MARKER. SELECT ", "", "")

        If HT_KEY_inspect("MR_VAL_TABL") = False Then
            DBpr__MR_SPR_SELECT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        If HT_KEY_inspect("MR_ED_IN") = False Then
            DBpr__MR_SPR_SELECT = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        ' Unlike the two checks above, this one sets False and ERR-001 but does not leave the
        ' function.
        If ht_PUB_EX.ContainsKey("MR_Count") = False Then

            DBpr__MR_SPR_SELECT = False
            ht_PUB_EX("ERR_COMENT") = "ERR-001." & "Не указан параметр 'MR_Count'"

        End If

        Try
            '==========================================================================
            '
            '  1 -- Удаляем предыдущие записей
            '
            '==========================================================================


            EX_SQLtxt = "DELETE FROM " & ht_PUB_EX("MR_VAL_TABL") &
                        " WHERE ed_in = " & CLng(ht_PUB_EX("MR_ED_IN")) &
                        " AND mr_in IN (SELECT m_in FROM " & ht_PUB_EX("MR_SPR_TABL") & " WHERE m_un = ?)"

            ' The item's earlier links to values of this marker (MR_UN) are deleted first, so the
            ' saved set is exactly the markers passed in, MR_Count = 0 clears this marker, and the
            ' other marker sharing the link table keeps its links.
            EX_command_1.CommandText = EX_SQLtxt
            ' MR_UN is bound to the ? placeholder instead of being joined into the text.
            EX_PRM_set(ht_PUB_EX("MR_UN").ToString)

            i_Rec_cnt = EX_command_1.ExecuteNonQuery  'Выполним
            ' Cleared so the INSERT commands below, which are built as plain text, carry no
            ' leftover parameter.
            EX_command_1.Parameters.Clear()

            DB__LOG_FILE_WriteText(3, ht_PUB_EX("MR_VAL_TABL"), _
               "Delete record - ", i_Rec_cnt.ToString)


            '==========================================================================

            i = 1 ' Мы начинаем вставку с 1

            ' Keys are numbered from 1 to MR_Count, and a missing number is skipped. Example: with
            ' MR_Count = 3 and only MR_1_IN and MR_3_IN present, two rows are inserted.
            Do While i <= ht_PUB_EX("MR_Count")

                s_MR_IN_I = "MR_" & i.ToString & "_IN"

                If ht_PUB_EX.ContainsKey(s_MR_IN_I) = True Then

                    ' Both values pass through CLng, so a non-numeric code throws and the function
                    ' returns False through the Catch.
                    EX_SQLtxt = "INSERT INTO " & ht_PUB_EX("MR_VAL_TABL") &
                " ( ed_in, mr_in ) VALUES ( " & CLng(ht_PUB_EX("MR_ED_IN")) & ", " & CLng(ht_PUB_EX(s_MR_IN_I)) & " )"

                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.ExecuteNonQuery()

                    s_MR_KM_I = "MR_" & i.ToString & "_KM"

                    ' Log code 2 writes one line per inserted link, showing the item, the marker
                    ' code and its _KM label.
                    DB__LOG_FILE_WriteText(2, "Add record: " & _
                    "ED_IN = {" & ht_PUB_EX("MR_ED_IN") & "} ; " & _
                    "MR_IN = {" & ht_PUB_EX(s_MR_IN_I) & "} " & _
                    "(" & ht_PUB_EX(s_MR_KM_I) & ")", "", " ")

                End If

                i = i + 1
            Loop

        Catch ex As Exception

            ' An exception can occur after the delete or part of the inserts, and the function
            ' still returns False.
            DBpr__MR_SPR_SELECT = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ " & "DBpr__MR_SPR_SELECT" & " \" & ex.Message

        Finally

            If DBpr__MR_SPR_SELECT = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Sets sv_name_k in table XXX to XX1 for the row whose sv_xx equals XX2. Both keys are checked
    ''' before the query. When no row is changed, the function returns False with ERR-011, so
    ''' success means at least one row was updated.
    ''' </summary>
    Function DBpr__ШАБЛОН(ByVal sh_EXP1 As Int16) As Boolean

        ' **********************************************************************************
        '
        '   FIELDS - XX1 = новое ЗНАЧЕНИЕ (xx1)
        '   FIELDS - XX2 = код записи (xx2)
        '
        '   Table - XXX
        ' 
        '  ************************************************************************************

        DBpr__ШАБЛОН = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1, "ШАБЛОН. ПРОБА ", "", "")

        If HT_KEY_inspect("XX1") = False Then
            DBpr__ШАБЛОН = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        If HT_KEY_inspect("XX2") = False Then
            DBpr__ШАБЛОН = False
            DB__LOG_FILE_WriteText(8, "", "", "")
            Exit Function
        End If

        Dim s_INSP_TXT As String = s_INSP_T1                        ' Переменная для инспектирования полей

        Try

            ' Single quotes in the new name are doubled, and the record code is converted with
            ' CLng, which throws to the Catch on non-numeric input.
            EX_SQLtxt = "UPDATE XXX SET sv_name_k = '" & Replace(ht_PUB_EX("XX1") & "", "'", "''") &
                            "' WHERE sv_xx = " & CLng(ht_PUB_EX("XX2"))

            EX_command_1.CommandText = EX_SQLtxt

            i_Rec_cnt = EX_command_1.ExecuteNonQuery  'Выполним

            ' Zero affected rows means no record has that sv_xx, and that case is reported as a
            ' failure rather than a silent success.
            If CDbl(i_Rec_cnt) > 0 Then

                s_LOG_DOP1 = ""
                DB__LOG_FILE_WriteText(3, "XXX", _
                   "EDIT RECORD - ", i_Rec_cnt.ToString)
                ' These log lines and the ERR-011 text read SV_IN and SV_NAME_K, not the XX1 and
                ' XX2 keys used by the query.
                DB__LOG_FILE_WriteText(4, "sv_in", ht_PUB_EX("SV_IN"), "")
                DB__LOG_FILE_WriteText(7, "Sv_name_k", ht_PUB_EX("SV_NAME_K"), s_INSP_TXT)
            Else
                ' Нет записей обновления
                ht_PUB_EX("ERR_COMENT") = _
            "'" & "ERR-011 - Не удалось добавить\изменить запись. " & _
            "Svoistva" & " . " & _
            "Sv_in = {" & _
            ht_PUB_EX("SV_IN") & _
            "} . "
                DBpr__ШАБЛОН = False
            End If

        Catch ex As Exception

            DBpr__ШАБЛОН = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ " & "DBpr__ШАБЛОН" & " \" & ex.Message

        Finally

            If DBpr__ШАБЛОН = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If

        End Try

    End Function

End Module
