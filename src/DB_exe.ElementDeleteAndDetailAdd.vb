' Deletes an element row together with its dependent rows, and inserts a detail row. Both routines
' take their input from the shared ht_PUB_EX hashtable, report errors back through its ERR_COMENT
' key, and run their SQL through the shared OleDb command EX_command_1. The delete routine handles
' dependents in a fixed order: details, files, sketches, then Element_SV and Element_Mr rows. It
' removes the Element row only if every earlier stage succeeded. The add routine checks its
' required keys, fills optional ones with defaults, gets a new key from fn_New_IN, inserts one
' Detal row and logs each column. Both clear ERR_COMENT on entry, so callers should read it only
' after the call returns.
Imports System.Data.OleDb
Imports System.Globalization

Partial Module DB_exe



    ''' <summary>
    ''' Returns True only when every dependent stage and the final Element delete succeed. The
    ''' element key is read from ht_PUB_EX("EL_IN"), and a failure leaves its reason in
    ''' ht_PUB_EX("ERR_COMENT"). On failure the stages already completed stay done, because nothing
    ''' here rolls them back.
    ''' </summary>
    Public Function DBpr__ELEMENT_DELETE(ByVal sh_EXP1 As Short) As Boolean
        ' Удаление записи из таблицы элементов вместе со связанными записями
        ' sh_EXP1 - Флаг экспертности. Т.е. - "печатать" или "не печатать" в протокол действия данной подпрограммы
        '           Если 0 - печатаем, если 1 - не печатаем вообще !!
        Dim b_Retu As Boolean = True  'Возвращаемое значение

        ' Serves as the read index while collecting keys, and then as the index of the For loops
        ' that process them.
        Dim i_i As Integer
        ' Holds each Count(*) result, which is then the upper bound of the matching loop, and
        ' later the affected-row counts of the two DELETE statements.
        Dim i_i1 As Integer         ' Дополнительный счетчик
        Dim s_i As String         '    Айди
        ' Buffer of child keys, reallocated for each child table from that table's count.
        Dim i_array_in() As Integer
        ' Проверка уровня вложенности
        Dim i_OPER_UR_temp As Integer
        ' Saves the nesting level so that the Finally block can restore it exactly, whatever path
        ' the Try takes.
        i_OPER_UR_temp = i_OPER_UROVEN
        ' ERR_COMENT is cleared here because the detail stage detects failure only by this key
        ' becoming non-empty after each GUR_T8 call.
        ht_PUB_EX("ERR_COMENT") = ""

        ' With sh_EXP1 = 1 the opening entry here and the failure entry in Finally are skipped,
        ' but the entry for a rejected EL_IN key is still written.
        If sh_EXP1 = 0 Then
            DB__LOG_FILE_WriteText(1,
                                   "ELEMENT. DELETE  ",
                                    "", "")
        End If
        '**************************************** 
        '  Удаление в таблицах перед удалением элемента
        '****************************************
        If Not HT_KEY_inspect("EL_IN") Then
            ' When the key check fails, no SQL runs and the nesting level is left untouched.
            b_Retu = False
            ' Сохраняем обработанные данные в файле протокола

            DB__LOG_FILE_WriteText(8, "", "", "")
        Else


            ' CInt on EL_IN throws for non-numeric content. Any such exception, or any database
            ' exception, lands in the Catch, which sets ERR-100.
            Try
                '    Заполняем константы и сквозные переменные процедуры
                ' Увеличиваем уровень вложенности процедуры
                i_OPER_UROVEN = i_OPER_UROVEN + 1
                '************************
                'Проверяем есть ли запись в таблицах деталей входящих в данный элемент
                'Если есть то удаляем

                EX_command_1.CommandText = "SELECT Count(*) FROM Detal WHERE Det_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                ' The count is taken first so the key buffer can be sized before the rows are
                ' read.
                i_i1 = CType(EX_command_1.ExecuteScalar(), Integer)
                If i_i1 > 0 Then
                    ' ReDim with an upper bound of i_i1 gives i_i1 + 1 slots. For a count of 3
                    ' that is indexes 0 to 3, and the loops use only 0 to 2.
                    ReDim i_array_in(i_i1)
                    EX_command_1.CommandText = "SELECT * FROM Detal WHERE Det_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                    ' All keys are read into the array and the reader is closed before any per-row
                    ' call runs. That way no reader is still open on the shared command when the
                    ' calls execute their own commands.
                    EX_Reader_1 = EX_command_1.ExecuteReader()
                    i_i = 0
                    Do While EX_Reader_1.Read()
                        i_array_in(i_i) = EX_Reader_1.Item("Det_in")
                        i_i = i_i + 1
                    Loop
                    EX_Reader_1.Close()
                    ' Each detail key is placed in ht_PUB_EX("DET_IN") before GUR_T8(1) is called.
                    ' A non-empty ERR_COMENT afterwards marks that call as failed.
                    For i_i = 0 To i_i1 - 1
                        ht_PUB_EX("DET_IN") = i_array_in(i_i)
                        Call GUR_T8(1)
                        If ht_PUB_EX("ERR_COMENT") = "" Then
                        Else
                            b_Retu = False
                            ' Setting the counter to the bound stops the loop. For example, with 3
                            ' keys and a failure at i_i = 1, the counter becomes 3, Next makes it
                            ' 4, and the third key is never processed.
                            i_i = i_i1
                        End If
                    Next
                End If
                '********************************************************
                'Проверяем есть ли запись в таблице Файлов
                If b_Retu = True Then
                    EX_command_1.CommandText = "SELECT Count(*) FROM Element_FILES WHERE ef_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                    i_i1 = CType(EX_command_1.ExecuteScalar(), Integer)
                    If i_i1 > 0 Then
                        ReDim i_array_in(i_i1)
                        EX_command_1.CommandText = "SELECT ef_in FROM Element_FILES WHERE ef_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                        EX_Reader_1 = EX_command_1.ExecuteReader()
                        i_i = 0
                        Do While EX_Reader_1.Read()
                            i_array_in(i_i) = EX_Reader_1.Item("ef_in")
                            i_i = i_i + 1
                        Loop
                        EX_Reader_1.Close()
                        For i_i = 0 To i_i1 - 1
                            ' Each file key is handed over through ht_PUB_EX("FILE_IN"), and the
                            ' Boolean result of DBpr__FILE_EL_DELETE decides whether to continue.
                            ht_PUB_EX("FILE_IN") = i_array_in(i_i)
                            b_EX_sav = DBpr__FILE_EL_DELETE(1)
                            If b_EX_sav Then
                            Else
                                b_Retu = False
                                ' Uses the same early exit as the detail loop, so the remaining
                                ' file keys are skipped.
                                i_i = i_i1
                            End If
                        Next
                    End If
                End If
                '********************************************************
                'Проверяем есть ли запись в таблице Эскизов
                If b_Retu = True Then
                    EX_command_1.CommandText = "SELECT Count(*) FROM Element_SH WHERE ish_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                    i_i1 = CType(EX_command_1.ExecuteScalar(), Integer)
                    If i_i1 > 0 Then
                        ReDim i_array_in(i_i1)
                        EX_command_1.CommandText = "SELECT ish_nom FROM Element_SH WHERE ish_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                        EX_Reader_1 = EX_command_1.ExecuteReader()
                        i_i = 0
                        Do While EX_Reader_1.Read()
                            i_array_in(i_i) = EX_Reader_1.Item("ish_nom")
                            i_i = i_i + 1
                        Loop
                        EX_Reader_1.Close()
                        For i_i = 0 To i_i1 - 1
                            ' Sketch rows are identified by ish_nom, which is passed through
                            ' ht_PUB_EX("PIC_EN") to DBpr__PIC_EL_DEL.
                            ht_PUB_EX("PIC_EN") = i_array_in(i_i)
                            b_EX_sav = DBpr__PIC_EL_DEL(1)
                            If b_EX_sav Then
                            Else
                                b_Retu = False
                                i_i = i_i1
                            End If
                        Next
                    End If
                End If
                '********************************************************
                '     Удаляем все записи из таблицы значений элементов
                '     Все связанные записи в таблице Element_SV
                If b_Retu = True Then
                    ' These rows are removed directly with no per-row handling. Zero affected rows
                    ' is not treated as an error; it only skips the log entries.
                    EX_command_1.CommandText = "DELETE FROM Element_SV WHERE Es_el_in = " & CInt(ht_PUB_EX("EL_IN"))
                    i_i1 = EX_command_1.ExecuteNonQuery()
                    If i_i1 > 0 Then
                        DB__LOG_FILE_WriteText(3,
                                               "Element_SV",
                                               "DELETE RECORD",
                                                i_i1.ToString)
                        DB__LOG_FILE_WriteText(9,
                                                "", "", "")
                    End If
                    ' Таблица Element_Mr
                    EX_command_1.CommandText = "DELETE FROM Element_Mr WHERE Ed_in = " & CInt(ht_PUB_EX("EL_IN"))
                    i_i1 = EX_command_1.ExecuteNonQuery()
                    If i_i1 > 0 Then
                        DB__LOG_FILE_WriteText(3,
                                               "Element_Mr",
                                               "DELETE RECORD",
                                                i_i1.ToString)
                        DB__LOG_FILE_WriteText(9,
                                                "", "", "")
                    End If

                End If
                '****************************************
                ' Основное действие  - восстанавливаем уровень вложенности функции
                ' Так как дальше - нет больше рекурсивных вызовов
                i_OPER_UROVEN = i_OPER_UROVEN - 1
                '****************************************
                If b_Retu = True Then
                ' Удаляем запись в таблице Элементов
                ' из таблицы значений элементов
                    EX_command_1.CommandText = "DELETE FROM Element WHERE el_in = " & CInt(ht_PUB_EX("EL_IN"))
                    ' i_Rec_cnt is module-level state, so its value remains visible to other code
                    ' after this call.
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    ' Zero rows deleted, for instance when the element key does not exist, is the
                    ' only failure reported for the final stage. b_Retu = 0 converts to False.
                    If i_Rec_cnt = 0 Then
                        b_Retu = 0
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
                    Else
                        DB__LOG_FILE_WriteText(3,
                                               "Element",
                                               "DELETE RECORD",
                                                i_Rec_cnt.ToString)
                        ' Records the deleted key value in the log after the affected-row count.
                        DB__LOG_FILE_WriteText(4,
                                                "El_in", ht_PUB_EX("EL_IN"), "")
                    End If
                Else
                End If

            Catch ex As Exception
                b_Retu = False
                ' The exception text is appended after the routine name, so the log or caller can
                ' see which routine raised it.
                ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__ELEMENT_DELETE \" & ex.Message

            Finally
                ' Runs on every path through the Try. It writes a log entry with code 9 on
                ' success, and one with code 8 on failure only when sh_EXP1 = 0.
                If b_Retu Then
                    DB__LOG_FILE_WriteText(9, "", "", "")
                Else
                    If sh_EXP1 = 0 Then
                        DB__LOG_FILE_WriteText(8,
                                              "",
                                              "", "")
                    End If
                End If
                ' восстанавливаем уровень вложенности действия
                i_OPER_UROVEN = i_OPER_UR_temp
            End Try
        End If
        '****************************************
        '     Возвращаем код выполнения процедуры
        '****************************************
        Return b_Retu
    End Function
    ''' <summary>
    ''' Always writes to the log, since it takes sh_EXP1 but never checks it. Returns True only when
    ''' all required keys pass HT_KEY_inspect, a positive new key is generated and the INSERT
    ''' affects at least one row. The new key is left in ht_PUB_EX("DET_IN").
    ''' </summary>
    Public Function DBpr__DETAL_ADD(ByVal sh_EXP1 As Short) As Boolean
        'Действие - добавление новой записи в таблицы Детали
        '  ht_PUB_EX
        '    ht_PUB_EX("EL_IN")          - обяз. Айдишник элемента в кот. добавляется Деталь
        '    ht_PUB_EX("TR2_IN")          - обяз. Айдишник деятельности ТехПроцесса2
        '    ht_PUB_EX("DET_NAME2")      - обяз.   Имя Детали
        '    ht_PUB_EX("TXT_NOTE")      - обяз. note по детали
        '    ht_PUB_EX("DET_CNT")      - Количество элементов в 1 ом Узле
        '    ht_PUB_EX("DET_PRICE")      - обяз. Цена

        '    ht_PUB_EX("DET_NAME_F")           -Полный текст Имени Детали


        Dim b_Retu As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""

        DB__LOG_FILE_WriteText(1,
                               "DETAL. ADD  ",
                                "", "")

        '**************************************** 
        '  Проверка наличия всей необходимой информации    !!!!!!!
        '****************************************
        If Not HT_KEY_inspect("EL_IN") Then
            ' Required keys are checked in a fixed order, and the first one that fails ends the
            ' routine with a code 8 log entry.
            b_Retu = False
            ' Сохраняем обработанные данные в файле протокола

            DB__LOG_FILE_WriteText(8, "", "", "")
        ElseIf Not HT_KEY_inspect("TR2_IN") Then
            b_Retu = False
            ' Сохраняем обработанные данные в файле протокола

            DB__LOG_FILE_WriteText(8, "", "", "")
        Else

            ' Заполняем info    !!!!!!!!
            ht_PUB_EX("TR2_NAME") = s_TR2_Name

            If Not HT_KEY_inspect("DET_NAME2") Then
                b_Retu = False
                ' Сохраняем обработанные данные в файле протокола

                DB__LOG_FILE_WriteText(8, "", "", "")
            ElseIf Not HT_KEY_inspect("TXT_NOTE") Then
                b_Retu = False
                ' Сохраняем обработанные данные в файле протокола

                DB__LOG_FILE_WriteText(8, "", "", "")
            Else
                '****************************************
                'Проеврка наличия не обязательных параметров
                '****************************************
                If Not ht_PUB_EX.ContainsKey("KRP_NAME") Then ht_PUB_EX("KRP_NAME") = ""

                ' DET_CNT is optional, but if the key is present it must pass HT_KEY_inspect. If
                ' it is absent it defaults to 0.
                If ht_PUB_EX.ContainsKey("DET_CNT") Then
                    If Not HT_KEY_inspect("DET_CNT") Then
                        b_Retu = False
                        ' Сохраняем обработанные данные в файле протокола

                        DB__LOG_FILE_WriteText(8, "", "", "")
                        ' Jumps straight to the Return, skipping the price check and the insert.
                        GoTo DetailAdd_High_1_Exit
                    End If
                Else
                    ht_PUB_EX("DET_CNT") = 0
                End If
                If Not HT_KEY_inspect("DET_PRICE") Then
                    b_Retu = False
                    ' Сохраняем обработанные данные в файле протокола

                    DB__LOG_FILE_WriteText(8, "", "", "")
                Else
                    Try
                        ' Генерируем новое KEY поле в нужной таблице
                        i_new_IN = 0
                        ' i_new_IN is shared module state and is reset to 0 first. A failed
                        ' fn_New_IN call therefore cannot leave an older key behind.
                        i_new_IN = fn_New_IN("Detal", "det_in")

                        ' Only a positive key is accepted. Zero or a negative value leads to
                        ' ERR-008, with DET_IN set to 0.
                        If i_new_IN > 0 Then
                        ' Сохраняем новое ключевое поле в БС
                            ht_PUB_EX("DET_IN") = i_new_IN
                        ' Полное наименование эл.  - det_name_full
                            s_DET_NameF = s_EL_Name & ht_PUB_EX("DET_NAME2")
                            ' The full name is s_EL_Name followed directly by DET_NAME2, with no
                            ' separator. For example, "Frame" and "Leg" give "FrameLeg". s_EL_Name
                            ' keeps whatever value it held when this routine was called.
                            ht_PUB_EX("DET_NAME_F") = s_DET_NameF

                        'det_name_full
                            EX_SQLtxt = "INSERT INTO Detal " &
                                        "(det_in, det_el_in, det_name2, det_name_full, " &
                                        "det_count, det_note, det_krp, det_price, det_tr2_in) " &
                                        "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ? ) "

                            ' OleDb binds ? placeholders by position and ignores parameter names.
                            ' The AddWithValue calls must therefore stay in the same order as the
                            ' column list.
                            EX_command_1.CommandText = EX_SQLtxt
                            ' Clearing beforehand removes any parameters left on the shared
                            ' command, and the Finally clears again so later plain-text commands
                            ' are not affected.
                            EX_command_1.Parameters.Clear()
                            Try
                                EX_command_1.Parameters.AddWithValue("@det_in", i_new_IN)
                                EX_command_1.Parameters.AddWithValue("@det_el_in", CInt(ht_PUB_EX("EL_IN")))
                                EX_command_1.Parameters.AddWithValue("@det_name2", CStr(ht_PUB_EX("DET_NAME2")))
                                EX_command_1.Parameters.AddWithValue("@det_name_full", CStr(ht_PUB_EX("DET_NAME_F")))
                                ' The comma is replaced with a dot before parsing with the
                                ' invariant culture. For example, "12,5" becomes "12.5" and parses
                                ' as 12.5. Text that still fails to parse throws, and the outer
                                ' Catch reports it as ERR-100.
                                EX_command_1.Parameters.AddWithValue("@det_count",
                                    Decimal.Parse(Replace(CStr(ht_PUB_EX("DET_CNT")), ",", "."), NumberStyles.Float, CultureInfo.InvariantCulture))
                                EX_command_1.Parameters.AddWithValue("@det_note", CStr(ht_PUB_EX("TXT_NOTE")))
                                EX_command_1.Parameters.AddWithValue("@det_krp", CStr(ht_PUB_EX("KRP_NAME")))
                                EX_command_1.Parameters.AddWithValue("@det_price",
                                    Decimal.Parse(Replace(CStr(ht_PUB_EX("DET_PRICE")), ",", "."), NumberStyles.Float, CultureInfo.InvariantCulture))
                                EX_command_1.Parameters.AddWithValue("@det_tr2_in", CInt(ht_PUB_EX("TR2_IN")))
                                ' The row count is kept in module-level i_Rec_cnt and checked
                                ' after the parameters are cleared.
                                i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                            Finally
                                EX_command_1.Parameters.Clear()
                            End Try

                            ' A successful insert is followed by one code 5 log entry per inserted
                            ' column, in the same order as the column list.
                            If i_Rec_cnt > 0 Then
                        ' Сохраняем обработанные данные в файле протокола

                                DB__LOG_FILE_WriteText(3,
                                                       "Detal",
                                                       "NEW RECORD",
                                                       i_Rec_cnt.ToString)

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_in",
                                                        i_new_IN, "")

                                ' The element name is logged next to its key as extra context.
                                DB__LOG_FILE_WriteText(5,
                                                        "Det_el_in",
                                                        ht_PUB_EX("EL_IN"), s_EL_Name)

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_name2",
                                                        ht_PUB_EX("DET_NAME2"), "")

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_name_full",
                                                        s_DET_NameF, "")
                                DB__LOG_FILE_WriteText(5,
                                                        "Det_count",
                                                        ht_PUB_EX("DET_CNT"), "")

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_note",
                                                        ht_PUB_EX("TXT_NOTE"), "")

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_krp",
                                                        ht_PUB_EX("KRP_NAME"), "")

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_price",
                                                        ht_PUB_EX("DET_PRICE"), "")

                                DB__LOG_FILE_WriteText(5,
                                                        "Det_tr2_in",
                                                        ht_PUB_EX("TR2_IN"), "")
                                ht_PUB_EX("DET_IN") = i_new_IN

                            Else
                                ' b_Retu = 0 converts to False. The Finally below then writes the
                                ' code 8 entry.
                                b_Retu = 0
                                ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. "
                            End If

                        Else
                            b_Retu = 0
                            ht_PUB_EX("DET_IN") = 0
                            ' DET_IN was reset to 0 just before this message, so callers never see
                            ' a stale key from a previous insert.
                            ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN. "
                        End If

                    Catch ex As Exception
                        b_Retu = False
                        ' Parse errors, conversion errors and database errors all arrive here, and
                        ' the message names this routine.
                        ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__DETAL_ADD \" & ex.Message
                    Finally
                        ' Writes a code 9 log entry on success and a code 8 entry on failure,
                        ' whichever way the Try exits.
                        If b_Retu Then
                            DB__LOG_FILE_WriteText(9, "", "", "")
                        Else
                            DB__LOG_FILE_WriteText(8, "", "", "")
                        End If

                    End Try
                End If
            End If
        End If
' Reached by falling through or by the GoTo for a rejected DET_CNT. In both cases the function
' returns b_Retu as it stands.
DetailAdd_High_1_Exit:

        Return b_Retu
    End Function

End Module
