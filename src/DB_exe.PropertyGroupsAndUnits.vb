' Adds, renames and deletes property groups (Svoistva_kat) and units of measure (Unit), and
' deletes single properties together with their Detal_SV and Element_SV link rows. Every public
' function reads its inputs from the shared table ht_PUB_EX and checks each required key with
' HT_KEY_inspect before any SQL runs. Each then reuses the shared command EX_command_1 with
' positional '?' parameters and clears those parameters in Finally. Each writes log code 1 on
' entry and ends with code 9 on success or 8 on failure, leaving the reason in
' ht_PUB_EX("ERR_COMENT"), which is blanked at the start of every call. The add and edit functions
' run a Count(*) duplicate check before writing, and new keys come from fn_New_IN. Deleting a
' group that still has properties moves them to the default group -1, unless the group is -1
' itself.
Partial Module DB_exe

    '- Для работы с БД

    '- Вспом. переменная

    ' - вспомогательная переменная для проверки ID записи при добавлении

    '-- вспом. переменная 

    '-- Ссылка на таблицу Hash при RUN 

    '-- Удаление - Свойство детали  
    Public Function DBpr__SV__DELETE(ByVal sh_EXP1 As Short) As Boolean

        ' Deletes the property whose key is in ht_PUB_EX("SV_IN"): first its Element_SV rows, then
        ' its Detal_SV rows, then the Svoistva row itself, each matched by the same key. Row
        ' counts are only logged, never checked, so a key that matches nothing in any table still
        ' returns True; only an exception turns the result False.
        Dim b_ret As Boolean = True

        ' Blanked on entry so a message left by an earlier call does not stay in place when this
        ' call succeeds.
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "PROPERTY. DELETE  .", "", "")

        ' A failed key check leaves before the Try, so the Finally block does not run here; Exit
        ' Function returns the Boolean default False, not b_ret.
        If HT_KEY_inspect("SV_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        ' s_INSP_T1 is copied right after the key check and passed as the last argument of every
        ' code 4 log line below.
        Dim s_INSP_OLD As String = s_INSP_T1

        Try
            ' Link rows go first and the Svoistva row last. The three statements are separate
            ' commands, so an exception after the first DELETE leaves the earlier deletions in
            ' place while the Catch only records the message.
            EX_command_1.CommandText = "DELETE FROM Element_SV " & _
                                         "WHERE Es_sv_in = ?"
            EX_command_1.Parameters.Clear()
            ' The '?' placeholders are positional: the parameter name is not matched, only the
            ' order in which parameters are added.
            EX_command_1.Parameters.AddWithValue("@es_sv_in", ht_PUB_EX("SV_IN"))

            i_Rec_cnt = EX_command_1.ExecuteNonQuery()
            DB__LOG_FILE_WriteText(3, "Element_SV", "DELETE RECORD", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Es_sv_in", ht_PUB_EX("SV_IN"), s_INSP_OLD)

            '- Detal_SV

            EX_command_1.CommandText = "DELETE FROM Detal_SV " & _
                                         "WHERE Ds_sv_in = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@ds_sv_in", ht_PUB_EX("SV_IN"))

            i_Rec_cnt = EX_command_1.ExecuteNonQuery()
            DB__LOG_FILE_WriteText(3, "Detal_SV", "DELETE RECORD", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Ds_sv_in", ht_PUB_EX("SV_IN"), s_INSP_OLD)

            '- Svoistva 

            EX_command_1.CommandText = "DELETE FROM Svoistva " & _
                                         "WHERE Sv_in = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@sv_in", ht_PUB_EX("SV_IN"))

            i_Rec_cnt = EX_command_1.ExecuteNonQuery()
            DB__LOG_FILE_WriteText(3, "Svoistva", "DELETE RECORD", i_Rec_cnt.ToString)
            DB__LOG_FILE_WriteText(4, "Sv_in", ht_PUB_EX("SV_IN"), s_INSP_OLD)

        Catch ex As Exception
            b_ret = False
            ' ERR_COMENT becomes the ERR-100 prefix and the method name followed by the exception
            ' message.
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SV__DELETE\" & ex.Message

        Finally
            ' Runs after every path through the Try, so the shared command does not carry these
            ' parameters into the next statement. The closing log code is 9 when b_ret is still
            ' True and 8 otherwise.
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец Удаление - Свойство детали  

    '-- Добавление - Группа свойств детали  
    Public Function DBpr__SVGR__ADD(ByVal sh_EXP1 As Short) As Boolean

        ' Creates a property group named ht_PUB_EX("SK_NAME"). The duplicate check, a fresh key
        ' from fn_New_IN and the INSERT run in that order, and each failing step sets its own code
        ' in ERR_COMENT: ERR-009 for a duplicate, ERR-008 when no key above zero comes back,
        ' ERR-011 when the INSERT reports no row.
        Dim b_ret As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "GROUP.property. NEW ", "", "")

        If HT_KEY_inspect("SK_NAME") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try
            ' Duplicate check by name: if a group 'Size' already exists, adding 'Size' gives a
            ' count of 1 and the method stops with ERR-009 before any key is generated.
            EX_command_1.CommandText = "SELECT Count(*)  FROM Svoistva_kat WHERE sk_name = ? "
            EX_command_1.Parameters.Clear()
            ' Appending an empty string turns a missing (Nothing) value into '' and makes the
            ' parameter a String.
            EX_command_1.Parameters.AddWithValue("@sk_name", ht_PUB_EX("SK_NAME") & "")

            ' ExecuteScalar returns an Object, which is converted implicitly into the module-level
            ' counter i_Rec_cnt.
            i_Rec_cnt = EX_command_1.ExecuteScalar

            If i_Rec_cnt = 0 Then
                ' Only a key above zero is accepted; zero or a negative result is reported as
                ' ERR-008 further down.
                i_new_IN = fn_New_IN("Svoistva_kat", "sk_in")

                If i_new_IN > 0 Then
                    '- Если дубликата нет - добавляем запись. 

                    EX_command_1.CommandText = " INSERT INTO Svoistva_kat (sk_in, sk_name) " & _
                                               "VALUES ( " & i_new_IN.ToString & ", ? ) "
                    ' The generated key is written into the SQL text as a literal, while the name
                    ' goes through a parameter, so only one parameter is bound.
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@sk_name", ht_PUB_EX("SK_NAME") & "")

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Svoistva_kat", "NEW RECORD", i_Rec_cnt.ToString)
                        ' Code 5 lines record each value of the new row: the key and the name.
                        DB__LOG_FILE_WriteText(5, "sk_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "sk_name", ht_PUB_EX("SK_NAME"), "")

                    Else
                        b_ret = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                    End If

                Else
                    b_ret = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN "
                End If 'if i_new_IN > 0 Then

            Else
                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такая группа есть "
            End If

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SVGR__ADD \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец Добавление - Группа свойств детали  

    '-- Изменение - Группа свойств детали  
    Public Function DBpr__SVGR__EDIT(ByVal sh_EXP1 As Short) As Boolean

        ' Renames group ht_PUB_EX("SK_IN") to ht_PUB_EX("SK_NAME"). Both keys are checked before
        ' the Try, and the rename is refused with ERR-009 when another group already carries the
        ' new name.
        Dim b_ret As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "GROUP.property. EDIT ", "", "")

        If HT_KEY_inspect("SK_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        ' Copied between the two key checks, so the value logged with sk_in is the one present
        ' after SK_IN was checked and before SK_NAME is.
        Dim s_INSP_OLD As String = s_INSP_T1

        If HT_KEY_inspect("SK_NAME") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try
            ' The sk_in <> ? clause leaves the edited group out of the count. Renaming group 5 to
            ' its current name 'Size' counts 0 and succeeds; renaming it to 'Color' when group 7
            ' is 'Color' counts 1 and fails.
            EX_command_1.CommandText = "SELECT Count(*)  FROM Svoistva_kat WHERE sk_name = ? AND sk_in <> ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@sk_name", ht_PUB_EX("SK_NAME") & "")
            ' Name first and key second, matching the order of the two placeholders.
            EX_command_1.Parameters.AddWithValue("@sk_in", ht_PUB_EX("SK_IN"))

            i_Rec_cnt = EX_command_1.ExecuteScalar

            If i_Rec_cnt = 0 Then
                '- Если дубликата нет - изменяем запись. 

                EX_command_1.CommandText = "UPDATE Svoistva_kat SET sk_name = ? WHERE sk_in = ?"
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@sk_name", ht_PUB_EX("SK_NAME") & "")
                EX_command_1.Parameters.AddWithValue("@sk_in", ht_PUB_EX("SK_IN"))

                ' A count of 0 here means no group has key SK_IN, which is reported as ERR-011
                ' rather than as a missing record.
                i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "Svoistva_kat", "NEW RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "sk_in", ht_PUB_EX("SK_IN"), s_INSP_OLD)
                    ' Code 7 gets the new name with s_INSP_OLD as its last argument; the old name
                    ' itself is not read from the table before the UPDATE.
                    DB__LOG_FILE_WriteText(7, "Sk_name", ht_PUB_EX("SK_NAME"), s_INSP_OLD)

                Else
                    b_ret = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                End If

            Else
                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такая группа есть "
            End If

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SVGR__EDIT \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец Изменение - Группа свойств детали  

    '-- Удаление - Группа свойств детали  
    Public Function DBpr__SVGR__DELETE(ByVal sh_EXP1 As Short) As Boolean

        ' Deletes a property group. With properties attached and a key other than -1, the
        ' properties are moved to group -1, which is first created as 'Не указано' if absent, and
        ' then the group row is removed. With key -1 and properties attached, those properties,
        ' their Detal_sv and Element_sv rows and the -1 group row are deleted. With no properties,
        ' only the group row is deleted, and a missing row yields ERR-011.
        Dim b_ret As Boolean = True

        ' s_LOG_DOP1 is module state, not an argument; it is blanked here and set only just before
        ' the code 7 log line further down.
        s_LOG_DOP1 = ""
        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "GROUP.property. DELETE ", "", "")

        If HT_KEY_inspect("SK_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Dim s_INSP_OLD As String = s_INSP_T1

        Try
            ' The number of properties in the group picks the branch: above zero leads to moving
            ' or purging them, and zero leads to a plain delete of the group row.
            EX_command_1.CommandText = "SELECT Count(*) FROM Svoistva WHERE Sv_sk_in = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@sv_sk_in", ht_PUB_EX("SK_IN"))

            i_Rec_cnt = EX_command_1.ExecuteScalar
            ' Cleared at once because the statements in the -1 branch and the existence check for
            ' group -1 have no placeholders and reuse this command as it stands.
            EX_command_1.Parameters.Clear()
            '- Свойств с данной группой всего = i_Rec_cnt

            If i_Rec_cnt > 0 Then
                '-- Странная ситуация - но может оказаться что свойства есть , как видела свыстава с ID = -1 
                '   !!!  А группы с таким же ID  не трогаем  :-)

                '- Если есть Свойства с данной Группой то..
                '--Если Группа свойств = -1 , то значит pid редактирования-удаления Группы = Не указано , запись
                '  ставиться по умолчанию , реактировать плолучение запись не даём , удаляем тольок связанные записи.  

                If ht_PUB_EX("SK_IN") = -1 Then

                    ' Order matters here. The Detal_sv and Element_sv rows are found through a
                    ' subquery on Svoistva, so they must be deleted while the properties of group
                    ' -1 still exist; deleting Svoistva first would make both subqueries empty and
                    ' leave the link rows behind.
                    EX_command_1.CommandText = "DELETE FROM Detal_sv WHERE Ds_sv_in IN " & _
                                                  "(SELECT Sv_in FROM Svoistva WHERE Sv_sk_in = -1) "

                    ' A count of zero is not a failure in this branch; it only suppresses the log
                    ' line.
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Detal_sv", "DELETE RECORD", i_Rec_cnt.ToString)
                    End If

                    EX_command_1.CommandText = "DELETE FROM Element_sv WHERE Es_sv_in IN " & _
                                                 "(SELECT Sv_in FROM Svoistva WHERE Sv_sk_in = -1) "

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Element_sv", "DELETE RECORD", i_Rec_cnt.ToString)
                    End If

                    '- Удаляем связанные записи , значения с группы с ID = -1  

                    EX_command_1.CommandText = "DELETE FROM Svoistva WHERE Sv_sk_in = -1 "

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()
                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Svoistva", "DELETE RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "sv_sk_in", "-1", "Не указано")
                    End If

                    '- И если есть подходящая запись в Svostva_kat с ID = -1 , то удаляем и её.  

                    EX_command_1.CommandText = "DELETE FROM Svoistva_kat WHERE Sk_in = -1 "

                    ' The -1 group row is removed last. If it did not exist, the count is 0,
                    ' nothing is logged, and b_ret stays True.
                    i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Svoistva_kat", "DELETE RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "sk_in", "-1", "Не указано")
                    End If


                Else

                    '-- Если Группа свойств <> -1 , то значит ставим Группу Свойств по умолчанию , В случае если такой записи нет - добавляем (в Svoistva_kat) 
                    EX_command_1.CommandText = "SELECT Count(*) FROM Svoistva_kat WHERE Sk_in = -1 "

                    ' Makes sure the default group -1 exists before any property is pointed at it;
                    ' with no such row, one is inserted with key -1 and name 'Не указано'.
                    i_Rec_cnt = EX_command_1.ExecuteScalar

                    If i_Rec_cnt = 0 Then
                        EX_command_1.CommandText = "INSERT INTO Svoistva_kat (sk_in, sk_name) " & _
                                   "VALUES ( -1, 'Не указано' ) "

                        i_Rec_cnt = EX_command_1.ExecuteNonQuery

                        ' If the insert reports no row, b_ret turns False and the UPDATE and group
                        ' DELETE below are skipped, so the properties keep their old group.
                        If i_Rec_cnt = 0 Then
                            b_ret = False
                            ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                        Else
                            DB__LOG_FILE_WriteText(3, "Svoistva_kat", "ADD RECORD", "1")
                            DB__LOG_FILE_WriteText(5, "sk_in", "-1", "")
                            DB__LOG_FILE_WriteText(5, "sk_name", "Не указано", "")
                        End If

                    End If 'If i_Rec_cnt = 0 Then 

                    ' Reached with b_ret True both when group -1 already existed and when it was
                    ' just inserted.
                    If b_ret = True Then
                        '-- Если Запись добавлена - обновляем содержимое (Svoistva) 

                        EX_command_1.CommandText = "UPDATE Svoistva SET Sv_sk_in = -1 " & _
                                                   "WHERE Sv_sk_in = ?"
                        ' Deleting group 12 that holds 3 properties sets Sv_sk_in from 12 to -1 on
                        ' those 3 rows and logs the count 3; the Svoistva_kat row 12 is then
                        ' deleted.
                        EX_command_1.Parameters.Clear()
                        EX_command_1.Parameters.AddWithValue("@sv_sk_in", ht_PUB_EX("SK_IN"))

                        i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                        ' The count is logged as is, even 0, and is not checked; the outcome
                        ' depends only on the group DELETE that follows.
                        DB__LOG_FILE_WriteText(3, "Svoistva", "EDIT RECORD", i_Rec_cnt)
                        DB__LOG_FILE_WriteText(4, "sv_sk_in", ht_PUB_EX("SK_IN"), s_INSP_OLD)
                        ' Set just before the code 7 line, which logs -1 as the new value with the
                        ' old key as the third argument.
                        s_LOG_DOP1 = "'Не указано'"
                        DB__LOG_FILE_WriteText(7, "Sv_sk_in", "-1", ht_PUB_EX("SK_IN"))

                        '- И удаляем запись из Группы 
                        '- Если есть Группа и связанные записи - удаляем. Если записей для удаления нет - i_Rec_cnt = 0
                        EX_command_1.CommandText = "DELETE FROM Svoistva_kat " & _
                                                      "WHERE Sk_in = ?"
                        EX_command_1.Parameters.Clear()
                        EX_command_1.Parameters.AddWithValue("@sk_in", ht_PUB_EX("SK_IN"))

                        i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                        ' After the properties have been moved, a missing group row still fails
                        ' the call with ERR-011, while the moved properties stay in group -1.
                        If i_Rec_cnt > 0 Then
                            DB__LOG_FILE_WriteText(3, "Svoistva_kat", "DELETE RECORD", i_Rec_cnt.ToString)
                            DB__LOG_FILE_WriteText(4, "Sk_in", ht_PUB_EX("SK_IN"), "")
                        Else
                            '-- Если i_Rec_cnt = 0 - то есть записей для деактивации нет - записи нет , или уже - неактивная.. Мр::: по-моему ошибка и снова , при удалении - из-за кросывой базы :-)
                            '  В общем - фактически , если запись для удаления не найдена - то при улаленности чего-то - событие произошло , записи нет 

                            b_ret = False
                            ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                        End If

                    End If 'If b_ret = True Then

                End If 'If ht_PUB_EX("SK_IN") = -1 Then

            Else
                '-- Если Свойств с данной Группой НЕТ !!  

                '-- Если записей для удаления нет - i_Rec_cnt = 0
                EX_command_1.CommandText = "DELETE FROM Svoistva_kat " & _
                                              "WHERE Sk_in = ?"
                ' Plain delete path for a group with no properties; group -1 also takes this path
                ' when it holds none.
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@sk_in", ht_PUB_EX("SK_IN"))

                i_Rec_cnt = EX_command_1.ExecuteNonQuery()

                ' 0 rows means no group had this key; this is reported as ERR-011, so deleting an
                ' absent group returns False.
                If i_Rec_cnt > 0 Then
                    DB__LOG_FILE_WriteText(3, "Svoistva_kat", "DELETE RECORD", i_Rec_cnt.ToString)
                    DB__LOG_FILE_WriteText(4, "Sk_in", ht_PUB_EX("SK_IN"), "")
                Else
                    '-- Если i_Rec_cnt = 0 - то есть записей для деактивации нет - записи нет , или уже - неактивная.. Мр::: по-моему ошибка и снова , при удалении - из-за кросывой базы :-)
                    '  В общем - фактически , если запись для удаления не найдена - то при улаленности чего-то - событие произошло , записи нет 

                    b_ret = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись"
                End If

            End If 'If i_Rec_cnt > 0 Then 

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__SVGR__DELETE \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец удаление - Группа свойств детали    

    '-- Добавление - Ед.Измерения  
    Public Function DBpr__UNIT_NEW(ByVal sh_EXP1 As Short) As Boolean

        ' Adds a unit of measure from U_SM, U_UN and TXT_NOTE and refuses a U_SM that already
        ' exists. On success the new key is written back into ht_PUB_EX("U_IN").
        Dim b_ret As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "UNIT. NEW ", "", "")

        ' All three keys must pass HT_KEY_inspect; the first one that fails ends the call with
        ' False and log code 8, before any SQL runs.
        If HT_KEY_inspect("U_SM") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        If HT_KEY_inspect("U_UN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        If HT_KEY_inspect("TXT_NOTE") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try
            EX_command_1.CommandText = "SELECT Count(*) FROM Unit " & _
                                       "WHERE U_sm = ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@u_sm", ht_PUB_EX("U_SM") & "")

            ' The count is held in a local instead of i_Rec_cnt. The duplicate test covers u_sm
            ' only, so two units may share the same u_un.
            Dim max_N As Integer = EX_command_1.ExecuteScalar

            If max_N = 0 Then
                i_new_IN = fn_New_IN("Unit", "u_in")

                If i_new_IN > 0 Then

                    ' The statement text is also kept in module-level EX_SQLtxt. The new key is a
                    ' literal in the text, and the three remaining values are bound in column
                    ' order u_sm, u_un, u_txt.
                    EX_SQLtxt = "INSERT INTO Unit (u_in, u_sm, u_un, u_txt) " & _
                                "VALUES (" & i_new_IN & ", ?, ?, ?)"

                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@u_sm", ht_PUB_EX("U_SM") & "")
                    EX_command_1.Parameters.AddWithValue("@u_un", ht_PUB_EX("U_UN") & "")
                    EX_command_1.Parameters.AddWithValue("@u_txt", ht_PUB_EX("TXT_NOTE") & "")

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery

                    If i_Rec_cnt > 0 Then
                        DB__LOG_FILE_WriteText(3, "Unit", "NEW RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(5, "u_in", i_new_IN, "")
                        DB__LOG_FILE_WriteText(5, "u_sm", ht_PUB_EX("U_SM"), "")
                        DB__LOG_FILE_WriteText(5, "u_un", ht_PUB_EX("U_UN"), "")
                        DB__LOG_FILE_WriteText(5, "u_txt", ht_PUB_EX("TXT_NOTE"), "")

                        ' Written only after the INSERT reports a row; on every failure path U_IN
                        ' in ht_PUB_EX is left unchanged.
                        ht_PUB_EX("U_IN") = i_new_IN
                    Else
                        b_ret = False
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись . "
                    End If
                Else
                    b_ret = False
                    ht_PUB_EX("ERR_COMENT") = "ERR-008 - Не удалось сгенерировать новое ключевое поле IN "
                End If
            Else
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такая единица измерения существует "
                b_ret = False
            End If

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__UNIT_NEW \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец - Добавление - Ед.Измерения  

    '-- Изменение - Ед.Измерения  
    Public Function DBpr__UNIT_EDIT(ByVal sh_EXP1 As Short) As Boolean

        ' Updates unit ht_PUB_EX("U_IN") with new U_SM, U_UN and TXT_NOTE. It checks that no other
        ' unit has the same u_sm, reads the current row to keep its old values, then runs the
        ' UPDATE and logs each column as new against old. A missing row gives ERR-004, a duplicate
        ' ERR-009, and an UPDATE touching no row ERR-011 with the key in the message.
        Dim b_ret As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "UNIT. NEW ", "", "")

        If HT_KEY_inspect("U_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        If HT_KEY_inspect("U_SM") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        If HT_KEY_inspect("U_UN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        If HT_KEY_inspect("TXT_NOTE") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try

            ' As in the group edit, U_in <> ? removes the unit being edited from the count, so
            ' keeping its own u_sm passes while taking another unit's u_sm fails.
            EX_command_1.CommandText = "SELECT Count(*) FROM Unit " & _
                                       "WHERE U_sm = ?" & _
                                       " AND U_in <> ?"
            EX_command_1.Parameters.Clear()
            EX_command_1.Parameters.AddWithValue("@u_sm", ht_PUB_EX("U_SM") & "")
            EX_command_1.Parameters.AddWithValue("@u_in", ht_PUB_EX("U_IN"))

            Dim max_N As Integer = EX_command_1.ExecuteScalar

            If max_N = 0 Then

                EX_command_1.CommandText = "SELECT * FROM Unit WHERE u_in = ?"
                EX_command_1.Parameters.Clear()
                EX_command_1.Parameters.AddWithValue("@u_in", ht_PUB_EX("U_IN"))
                ' The reader opens on the shared command and is stored in module-level
                ' EX_Reader_1.
                EX_Reader_1 = EX_command_1.ExecuteReader
                If EX_Reader_1.Read = True Then

                    ' A NULL in any of these columns is read as an empty string.
                    Dim u_sm_OLD As String = EX_Reader_1.Item("u_sm").ToString
                    Dim u_un_OLD As String = EX_Reader_1.Item("u_un").ToString
                    Dim u_txt_OLD As String = EX_Reader_1.Item("u_txt").ToString

                    ' Closed before the UPDATE reuses EX_command_1, since a connection cannot run
                    ' another command while a data reader on it is open.
                    EX_Reader_1.Close()

                    EX_SQLtxt = "UPDATE Unit SET U_sm = ?, U_un = ?, U_txt = ?" & _
                                    " WHERE u_in = ?"

                    EX_command_1.CommandText = EX_SQLtxt
                    EX_command_1.Parameters.Clear()
                    EX_command_1.Parameters.AddWithValue("@u_sm", ht_PUB_EX("U_SM") & "")
                    EX_command_1.Parameters.AddWithValue("@u_un", ht_PUB_EX("U_UN") & "")
                    EX_command_1.Parameters.AddWithValue("@u_txt", ht_PUB_EX("TXT_NOTE") & "")
                    EX_command_1.Parameters.AddWithValue("@u_in", ht_PUB_EX("U_IN"))

                    i_Rec_cnt = EX_command_1.ExecuteNonQuery

                    If i_Rec_cnt > 0 Then
                        ' Blanked before these log lines so no value left in s_LOG_DOP1 by an
                        ' earlier call, such as the group delete's 'Не указано', is in place while
                        ' they are written.
                        s_LOG_DOP1 = ""
                        DB__LOG_FILE_WriteText(3, "Unit", "EDIT RECORD", i_Rec_cnt.ToString)
                        DB__LOG_FILE_WriteText(4, "u_in", ht_PUB_EX("U_IN"), "")
                        ' Code 7 lines take the new value from ht_PUB_EX and the old one from the
                        ' row read above; changing u_sm from 'kg' to 'kgs' logs 'kgs' with 'kg'.
                        DB__LOG_FILE_WriteText(7, "u_sm", ht_PUB_EX("U_SM"), u_sm_OLD)
                        DB__LOG_FILE_WriteText(7, "u_un", ht_PUB_EX("U_UN"), u_un_OLD)
                        DB__LOG_FILE_WriteText(7, "u_txt", ht_PUB_EX("TXT_NOTE"), u_txt_OLD)
                    Else
                        ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось добавить\изменить запись. " & _
                                                   "Unit . u_in = {" & ht_PUB_EX("U_IN") & "} . "
                        b_ret = False
                    End If

                Else
                    ' The reader is closed on this branch too, before the shared command is used
                    ' again.
                    EX_Reader_1.Close()
                    ' нет этой записи
                    ht_PUB_EX("ERR_COMENT") = "ERR-004 - Не найдена запись. Unit.u_in = " & ht_PUB_EX("U_IN").ToString
                    b_ret = False
                End If

            Else
                ht_PUB_EX("ERR_COMENT") = "ERR-009 - Дубликат. Такая единица измерения существует "
                b_ret = False
            End If

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \  DBpr__UNIT_EDIT \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец Изменение - Ед.Измерения  

    '-- Удаление - Ед.Измерения  
    Public Function DBpr__UNIT_DELETE(ByVal sh_EXP1 As Short) As Boolean

        ' Deletes unit ht_PUB_EX("U_IN") with a single statement. Unlike the property delete, a
        ' statement that removes no row fails the call with ERR-011. Rows in other tables that
        ' point at the unit are not touched here.
        Dim b_ret As Boolean = True

        ht_PUB_EX("ERR_COMENT") = ""
        DB__LOG_FILE_WriteText(1, "UNIT. DELETE ", "", "")

        If HT_KEY_inspect("U_IN") = False Then
            b_ret = False
            DB__LOG_FILE_WriteText(8, "", "", "") : Exit Function
        End If

        Try
            ' EX_SetCommand receives the statement and the key. The command executed next is
            ' EX_command_1, and its parameters are cleared in Finally.
            EX_SetCommand("DELETE FROM Unit WHERE u_in = ?", ht_PUB_EX("U_IN"))

            i_Rec_cnt = EX_command_1.ExecuteNonQuery()

            If i_Rec_cnt > 0 Then
                DB__LOG_FILE_WriteText(3, "Unit", "DELETE RECORD", i_Rec_cnt.ToString)
                ' s_INSP_T1 is read directly here rather than copied first, as no other key check
                ' runs between HT_KEY_inspect and this line.
                DB__LOG_FILE_WriteText(4, "u_in", ht_PUB_EX("U_IN"), s_INSP_T1)
            Else
                b_ret = False
                ht_PUB_EX("ERR_COMENT") = "ERR-011 - Не удалось удалить запись."
            End If

        Catch ex As Exception
            b_ret = False
            ht_PUB_EX("ERR_COMENT") = "ERR-100 - \ DBpr__UNIT_DELETE \" & ex.Message

        Finally
            EX_command_1.Parameters.Clear()
            If b_ret = True Then
                DB__LOG_FILE_WriteText(9, "", "", "")
            Else
                DB__LOG_FILE_WriteText(8, "", "", "")
            End If
        End Try

        Return b_ret

    End Function
    '-- Конец Удаление - Ед.Измерения  

End Module
