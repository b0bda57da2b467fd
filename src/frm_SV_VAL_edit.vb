''' <summary>
''' Edits one property value of either an element or a detail, chosen by the "E_D" key of the shared
''' table ht_PUB_tmp ("e" or "d"), for the item in "i__Sel" and the property in "SV_in". On load,
''' CB_pop fills the multiplicity combo from Krat and builds two lookup tables between k_mn values
''' and combo positions. Load then reads the one joined row for that item and property, shows the
''' input boxes that match sv_type (0 number, 1 range, 9 text) and fills them with the stored
''' values. Saving, by button or Enter, validates the text, packs it into ht_PUB_EX and hands it to
''' DBpr__SV_EL_VALUE or DBpr__SV_DET_VALUE. The form closes only when that call returns True. The
''' command and reader are shared, so CB_pop must run and close its reader before Load opens the
''' property query.
''' </summary>
Public Class frm_SV_VAL_edit
    ' *** Свойство у Елемента
    ' *** Детали

    ' *** Форма для редактирования значения Свойства

    Dim db_SVe_Com As New Data.OleDb.OleDbCommand
    ''' <summary>
    ''' One reader field serves both queries, so each reader is closed before the next ExecuteReader
    ''' on the same command.
    ''' </summary>
    Dim db_SVe_Read As OleDb.OleDbDataReader

    ''' <summary>
    ''' Holds sv_type of the loaded property; only 0, 1 and 9 change the layout, and sub_YES fills
    ''' value keys only for these three.
    ''' </summary>
    Dim i_TD As Int16 ' тип поля
    ''' <summary>
    ''' Maps the key "m_" &amp; k_mn to the combo position of that Krat row and is used to preselect
    ''' the stored multiplicity.
    ''' </summary>
    Dim ht_RAZM As New Hashtable
    ''' <summary>
    ''' Reverse of ht_RAZM: the key "n_" &amp; combo position gives k_mn back, so the chosen item
    ''' can be saved as a k_mn value.
    ''' </summary>
    Dim ht_RAZM_n As New Hashtable
    ''' <summary>
    ''' The k_mn value that will be saved as K_MN; it is set from the stored row on load and
    ''' replaced on every combo selection change.
    ''' </summary>
    Dim s_SelRazm As Int32
    '---------------------------------------------------------

    ' *** Стороковые ПЕРЕМЕННЫЕ

    Dim s_YS_max As String
    ''' <summary>
    ''' Trimmed copies of the four text boxes, taken at the start of each save attempt.
    ''' </summary>
    Dim s_YS_x As String
    Dim s_YS_min As String
    Dim s_YS_txt As String

    '-------------------------------------------------
    Private Sub frm_SV_VAL_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '                             ***********************

        ' *** Св-во 
        db_SVe_Com.Connection = o_DB_Connect
        ' CB_pop reuses this command before its CommandText is replaced below, so the connection
        ' has to be assigned first.
        CB_pop()
        ' A drop-down list allows no free text, so any selection is a position that ht_RAZM_n
        ' knows.
        c_CB_razm.DropDownStyle = ComboBoxStyle.DropDownList

        ' *** Условия читать для Ел-та или Детали ?

        Select Case ht_PUB_tmp.Item("E_D")

            Case "e" ' *** Елеменит
                ' Joins the element link table with the property, its category and Krat; OleDb
                ' binds the two "?" markers by position, so the parameters must be added in order:
                ' item id, then property id.
                db_SVe_Com.CommandText = "SELECT * " & _
                                 "FROM Element_Sv, Svoistva, Svoistva_kat, Krat " & _
                                 "WHERE sv_in = es_sv_in AND sv_sk_in = sk_in AND sv_k_mn = k_mn AND es_el_in = ?" & _
                                 " AND es_sv_in = ?"
                ' Drops any earlier parameters so that only these two are bound.
                db_SVe_Com.Parameters.Clear()
                db_SVe_Com.Parameters.AddWithValue("?", ht_PUB_tmp.Item("i__Sel"))
                db_SVe_Com.Parameters.AddWithValue("?", ht_PUB_tmp.Item("SV_in"))

            Case "d" ' *** Деталь
                ' Same shape as the element query, against the detail link table and its columns.
                db_SVe_Com.CommandText = "SELECT * " & _
                                 "FROM Detal_Sv, Svoistva, Svoistva_kat, Krat " & _
                                 "WHERE sv_in = ds_sv_in AND sv_sk_in = sk_in AND sv_k_mn = k_mn AND ds_det_in = ?" & _
                                 " AND ds_sv_in = ?"
                db_SVe_Com.Parameters.Clear()
                db_SVe_Com.Parameters.AddWithValue("?", ht_PUB_tmp.Item("i__Sel"))
                db_SVe_Com.Parameters.AddWithValue("?", ht_PUB_tmp.Item("SV_in"))


            ' With any other E_D value, Load stops here: nothing is read and keyboard preview
            ' stays off.
            Case Else

                Exit Sub

        End Select

        ' Only the first row is read; the code requires a matching row to exist, because every
        ' Item access below reads it.
        db_SVe_Read = db_SVe_Com.ExecuteReader
        db_SVe_Read.Read()
        '---------------------------------------------
        i_TD = db_SVe_Read.Item("sv_type")
        ' *** Разруливаем тип поля 

        Select Case i_TD

            ' Number: only the nominal box is shown.
            Case 0 ' *** ЧИСЛО
                c_tb_VAL_min.Visible = False
                c_tb_VAL_max.Visible = False
                c_tb_VAL_x.Visible = True
                c_tb_VAL_t.Visible = False
                c_l_TD.Text = "Число"
                Label3.Text = "                 Число"
                c_CB_razm.Enabled = True

            ' Range: the min, nominal and max boxes are shown together.
            Case 1 ' *** ДИАПАЗОН

                c_tb_VAL_min.Visible = True
                c_tb_VAL_max.Visible = True
                c_tb_VAL_x.Visible = True
                c_tb_VAL_t.Visible = False
                c_l_TD.Text = "Диапазон"
                Label3.Text = " Мин.               Номинал.               Макс."
                c_CB_razm.Enabled = True

            ' Text: only the text box is shown and multiplicity is disabled; s_SelRazm is forced
            ' to 0 further down.
            Case 9 ' *** ТЕКСТ
                c_tb_VAL_min.Visible = False
                c_tb_VAL_max.Visible = False
                c_tb_VAL_x.Visible = False
                c_tb_VAL_t.Visible = True
                c_l_TD.Text = "Текст"
                Label3.Text = " Текст "
                c_CB_razm.Enabled = False

        End Select

        c_l_SV.Text = db_SVe_Read.Item("sv_name_k")
        c_l_KAT.Text = db_SVe_Read.Item("sk_name")

        ' sv_ed tells what the property applies to: 0 general, 1 elements, 2 details; any other
        ' value shows "???".
        Select Case db_SVe_Read.Item("sv_ed")
            Case 0
                c_l_OTN.Text = "Общее"
            Case 1
                c_l_OTN.Text = "Элементы"
            Case 2
                c_l_OTN.Text = "Детали"
            Case Else
                c_l_OTN.Text = "???"
        End Select
        ' -----------------------------------------------

        If IsNothing(db_SVe_Read.Item("sv_u_sm")) Or IsDBNull(db_SVe_Read.Item("sv_u_sm")) Then
            c_l_EI.Text = " "
        Else
            c_l_EI.Text = db_SVe_Read.Item("sv_u_sm")
        End If

        '        ---------------------------------------

        Select Case ht_PUB_tmp.Item("E_D")

            Case "e" ' *** Елеменит
                ' All four boxes are filled whatever the type, hidden ones included, and DBNull
                ' becomes an empty string.
                If IsDBNull(db_SVe_Read.Item("es_val_txt")) Then
                    c_tb_VAL_t.Text = ""
                Else
                    c_tb_VAL_t.Text = db_SVe_Read.Item("es_val_txt")
                End If

                If IsDBNull(db_SVe_Read.Item("es_val_min")) Then
                    c_tb_VAL_min.Text = ""
                Else
                    c_tb_VAL_min.Text = db_SVe_Read.Item("es_val_min")
                End If

                If IsDBNull(db_SVe_Read.Item("es_val_x")) Then
                    c_tb_VAL_x.Text = ""
                Else
                    c_tb_VAL_x.Text = db_SVe_Read.Item("es_val_x")
                End If

                If IsDBNull(db_SVe_Read.Item("es_val_max")) Then
                    c_tb_VAL_max.Text = ""
                Else
                    c_tb_VAL_max.Text = db_SVe_Read.Item("es_val_max")
                End If

                ' A text property ignores the stored es_k_mn and uses multiplicity 0.
                If i_TD = 9 Then
                    s_SelRazm = 0
                Else
                    s_SelRazm = db_SVe_Read.Item("es_k_mn")
                End If

            Case "d" ' *** Деталь
                If IsDBNull(db_SVe_Read.Item("ds_val_txt")) Then
                    c_tb_VAL_t.Text = ""
                Else
                    c_tb_VAL_t.Text = db_SVe_Read.Item("ds_val_txt")
                End If

                If IsDBNull(db_SVe_Read.Item("ds_val_min")) Then
                    c_tb_VAL_min.Text = ""
                Else
                    c_tb_VAL_min.Text = db_SVe_Read.Item("ds_val_min")
                End If

                If IsDBNull(db_SVe_Read.Item("ds_val_x")) Then
                    c_tb_VAL_x.Text = ""
                Else
                    c_tb_VAL_x.Text = db_SVe_Read.Item("ds_val_x")
                End If

                If IsDBNull(db_SVe_Read.Item("ds_val_max")) Then
                    c_tb_VAL_max.Text = ""
                Else
                    c_tb_VAL_max.Text = db_SVe_Read.Item("ds_val_max")
                End If

                If i_TD = 9 Then
                    s_SelRazm = 0
                Else
                    s_SelRazm = db_SVe_Read.Item("ds_k_mn")
                End If


        End Select
        ' This assignment raises SelectedIndexChanged, which writes s_SelRazm back through
        ' ht_RAZM_n. If k_mn is missing from Krat, the lookup gives Nothing, which converts to
        ' index 0, so the largest k_mn becomes the selection.
        c_CB_razm.SelectedIndex = ht_RAZM("m_" & s_SelRazm.ToString)
        ' *** Закрываем чтение базы
        db_SVe_Read.Close()
        '   ----------------------------------
        KeyPreview = True    ' *** Включаем опрос клавиатурных манипуляций

    End Sub

    '-------------------------------------------------------------------------

    Private Sub CB_pop()
        ' *** ЗАПОЛНЯЕМ Combobox 
        c_CB_razm.Items.Clear()

        ' *** Чистим массив для запоминания ячеек ТАБЛ-критериев
        ht_RAZM.Clear()

        ' Descending order puts the largest k_mn at position 0. For example, rows 3, 0 and -3 get
        ' positions 0, 1 and 2, so "m_0" maps to 1 and "n_1" maps to 0.
        db_SVe_Com.CommandText = "SELECT * " & _
                             "FROM Krat " & _
                             "ORDER BY k_mn DESC"
        db_SVe_Read = db_SVe_Com.ExecuteReader

        Dim i_RAZM As Int32 = 0

        While db_SVe_Read.Read

            c_CB_razm.Items.Add(db_SVe_Read.Item("k_name"))
            ' Both tables are written from the same counter, so they stay exact inverses for every
            ' row read.
            ht_RAZM.Item("m_" & db_SVe_Read.Item("k_mn")) = i_RAZM
            ht_RAZM_n.Item("n_" & i_RAZM.ToString) = db_SVe_Read.Item("k_mn")
            i_RAZM = i_RAZM + 1
        End While

        db_SVe_Read.Close()
        '---------------------------------------------------------------------------------------

    End Sub

    Private Sub c_CB_razm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB_razm.SelectedIndexChanged
        ' *** Запоминаем выбранную кратность
        Dim i_INDEX As Int32 = c_CB_razm.SelectedIndex
        ' With no selection the index is -1; "n_-1" is absent and the Nothing it returns converts
        ' to 0.
        s_SelRazm = ht_RAZM_n.Item("n_" & i_INDEX)
    End Sub

    ''' <summary>
    ''' Key events reach the form only after Load sets KeyPreview. Enter saves the same way as the
    ''' OK button, and Escape closes without saving.
    ''' </summary>
    Private Sub frm_SV_VAL_edit_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        If e.KeyCode = Keys.Enter Then
            sub_YES()

        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub c_b_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_Y.Click
        ' === Подготавливаем и Сохраняем поля в БД
        ' === Тип данных 0-Число, 1-Диапазон, 9-ТЕКСТ
        sub_YES()
    End Sub


    ''' <summary>
    ''' Rebuilds ht_PUB_EX from scratch on each attempt with SV_IN, K_MN and SV_TYPE, and then adds
    ''' only the value keys of the current type.
    ''' </summary>
    Private Sub sub_YES()
        ' *** Параметры для СОХРАНЕНИЯ ЗНАЧЕНИЙ
        ' *** ВСЕ ЗНАЧЕНИЯ В РУССКОЙ ЗАПИСИ ДРОБИ !!!!


        ht_PUB_EX.Clear()
        ht_PUB_EX.Item("SV_IN") = ht_PUB_tmp.Item("SV_in")
        ht_PUB_EX.Item("K_MN") = s_SelRazm
        ht_PUB_EX.Item("SV_TYPE") = i_TD
        s_YS_max = Trim(c_tb_VAL_max.Text)
        s_YS_x = Trim(c_tb_VAL_x.Text)
        s_YS_min = Trim(c_tb_VAL_min.Text)
        s_YS_txt = Trim(c_tb_VAL_t.Text)

        ' *** Изменяем точки на запятые 
        s_YS_max = Replace(s_YS_max, ".", ",")
        s_YS_x = Replace(s_YS_x, ".", ",")
        s_YS_min = Replace(s_YS_min, ".", ",")

        ' A failed field does not stop the later checks, so several messages can appear in one
        ' attempt.
        Dim b_HOD As Boolean = True ' *** Toggle for PROCESS, if ERROR, toggle is FALSE

        Select Case i_TD

            Case 1 ' *** ДИАПАЗОН

                ' An empty range box stores Nothing, and the relation checks below skip any pair
                ' in which either side is Nothing or DBNull.
                If Len(s_YS_max) = 0 Then
                    ht_PUB_EX.Item("SV_VAL_MAX") = Nothing
                Else
                    If IsNumeric(s_YS_max) Then
                        ht_PUB_EX.Item("SV_VAL_MAX") = CDbl(s_YS_max)
                    Else
                        MsgBox("Нужно ввести число.")
                        b_HOD = False
                    End If
                End If

                If Len(s_YS_x) = 0 Then
                    ht_PUB_EX.Item("SV_VAL_X") = Nothing
                Else
                    If IsNumeric(s_YS_x) Then
                        ht_PUB_EX.Item("SV_VAL_X") = CDbl(s_YS_x)
                    Else
                        MsgBox("Нужно ввести число.")
                        b_HOD = False
                    End If
                End If

                If Len(s_YS_min) = 0 Then
                    ht_PUB_EX.Item("SV_VAL_MIN") = Nothing
                Else
                    If IsNumeric(s_YS_min) Then
                        ht_PUB_EX.Item("SV_VAL_MIN") = CDbl(s_YS_min)
                    Else
                        MsgBox("Нужно ввести число.")
                        b_HOD = False
                    End If
                End If
                '                *** Проверяем относится ли МИН. , НОМИНАЛ. , и Макс. один к одному
                If b_HOD Then
                    '                *** Проверяем относится ли МИН.  к  МАКС.
                    If IsDBNull(ht_PUB_EX.Item("SV_VAL_MAX")) Or IsDBNull(ht_PUB_EX.Item("SV_VAL_MIN")) Or _
                                     IsNothing(ht_PUB_EX.Item("SV_VAL_MAX")) Or IsNothing(ht_PUB_EX.Item("SV_VAL_MIN")) Then
                    Else
                        ' Example: min 5 and max 3 give 3 < 5, so the message appears and the save
                        ' stops.
                        If ht_PUB_EX.Item("SV_VAL_MAX") < ht_PUB_EX.Item("SV_VAL_MIN") Then
                            MsgBox("'МИНИМ' больше  'МАКС.'")
                            b_HOD = False
                        End If
                    End If
                End If


                ' Each relation is checked only while b_HOD is still True, so only the first
                ' broken relation is reported. For min 1, nominal 7 and max 5, the first check
                ' passes, this one fails and the third is skipped.
                If b_HOD Then
                    '                *** Проверяем относится ли НОМИНАЛ.  к  МАКС.
                    If IsDBNull(ht_PUB_EX.Item("SV_VAL_MAX")) Or IsDBNull(ht_PUB_EX.Item("SV_VAL_X")) Or _
                                   IsNothing(ht_PUB_EX.Item("SV_VAL_X")) Or IsNothing(ht_PUB_EX.Item("SV_VAL_MAX")) Then
                    Else
                        If ht_PUB_EX.Item("SV_VAL_MAX") < ht_PUB_EX.Item("SV_VAL_X") Then
                            MsgBox("'НОМИНАЛ' больше  'МАКС.'")
                            b_HOD = False
                        End If
                    End If
                End If

                If b_HOD Then
                    '                *** Проверяем относится ли НОМИНАЛ.  к  МИНИМ.
                    If IsDBNull(ht_PUB_EX.Item("SV_VAL_MIN")) Or IsDBNull(ht_PUB_EX.Item("SV_VAL_X")) Or _
                                   IsNothing(ht_PUB_EX.Item("SV_VAL_X")) Or IsNothing(ht_PUB_EX.Item("SV_VAL_MIN")) Then
                    Else
                        If ht_PUB_EX.Item("SV_VAL_MIN") > ht_PUB_EX.Item("SV_VAL_X") Then
                            MsgBox("'НОМИНАЛ' меньше  'МИНИМ.'")
                            b_HOD = False
                        End If
                    End If
                End If

            Case 0 ' *** ЧИСЛО

                ' An empty number is stored as DBNull.Value, while empty range fields above use
                ' Nothing.
                If Len(s_YS_x) = 0 Then
                    ht_PUB_EX.Item("SV_VAL_X") = DBNull.Value
                Else
                    If IsNumeric(s_YS_x) Then
                        ht_PUB_EX.Item("SV_VAL_X") = CDbl(s_YS_x)
                    Else
                        MsgBox("Нужно ввести число.")
                        b_HOD = False
                    End If
                End If


            Case 9 ' *** ТЕКСТ
                ' Text is passed trimmed and unvalidated; it may be empty.
                ht_PUB_EX.Item("SV_VAL_TXT") = s_YS_txt

        End Select

        If b_HOD Then

            ' The item id goes under EL_IN or DET_IN depending on the kind, and the database
            ' routine's result replaces b_HOD.
            Select Case ht_PUB_tmp.Item("E_D")

                Case "e" ' *** Елеменит
                    ht_PUB_EX.Item("EL_IN") = ht_PUB_tmp.Item("i__Sel")
                    b_HOD = DBpr__SV_EL_VALUE(0)

                Case "d" ' *** Деталь
                    ht_PUB_EX.Item("DET_IN") = ht_PUB_tmp.Item("i__Sel")
                    b_HOD = DBpr__SV_DET_VALUE(0)

            End Select

            If b_HOD Then
                '                *** Выходим из формы если записи сохранились правильно.
                Me.Close()
            Else
                ' The message text is whatever ERR_COMENT holds in ht_PUB_EX after the call, and
                ' the form stays open so the input can be corrected.
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Cancel closes without building ht_PUB_EX or writing to the database.
    ''' </summary>
    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_N.Click
        '                             *******************************************
        ' *** ВЫХОД из формы
        Me.Close()
    End Sub
End Class
