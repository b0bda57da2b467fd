''' <summary>
''' Creates or edits one row of the Svoistva table. When the shared ht_PUB_tmp entry SVe_r equals 1
''' the form is in edit mode and SVe_in gives the row key; any other value starts a blank record. On
''' load, ComboBox_POP fills five drop-down lists and their lookup hashtables, the record's values
''' go into the fields, and ComboBox_SET turns those fields into list selections. The
''' SelectedIndexChanged handlers copy the user's choices back into the same fields, but not while
''' loading. The OK button runs func_Prov_sv, packs the fields into ht_PUB_EX for DBpr__SV_EDIT or
''' DBpr__SV_NEW, and closes the form only when that call succeeds.
''' </summary>
Public Class frm_SPR_Sv_EDIT
#Region "Переменные"
    '*****************************************************************************************************
    '                                переменные
    '*****************************************************************************************************
    '*************************************************************
    '  Элементы Базы ДаннЫХ
    '*************************************************************
    Dim db_SVe_Com As New OleDb.OleDbCommand
    ''' <summary>
    ''' One reader is shared by every query in the form, and each use closes it before the shared
    ''' command runs again.
    ''' </summary>
    Dim db_SVe_Read As OleDb.OleDbDataReader
    '*************************************************************
    '  Прочие переменные
    '*************************************************************
    Dim b_FIRST_POP As Boolean ';переменная указываившая, что форма запущена в первый раз
    ''' <summary>
    ''' Each table maps both ways for one combo: "cb" &amp; index gives the database value and "in"
    ''' &amp; value gives the list index. For multiplicity and units, "intt" &amp; value also gives
    ''' the text for the label beside the list.
    ''' </summary>
    Dim ht_KAT_CBx As New Hashtable
    Dim ht_OTN_CBx As New Hashtable
    Dim ht_TYPE_CBx As New Hashtable
    Dim ht_KRAT_CBx As New Hashtable
    Dim ht_UNIT_CBx As New Hashtable
    ''' <summary>
    ''' These fields hold the current choices as database values, not list indexes. Load sets them,
    ''' the change handlers update them and sub_YES writes them out. A category of 0 means no group
    ''' is chosen.
    ''' </summary>
    Dim i_KAT_in As Integer
    Dim sh_OTN_val As Short
    Dim i_TYPE_val As Short
    Dim i_KRAT_val As Integer
    Dim s_UNIT As String
#End Region
    '===================================================================================================================================
    '                      стандартные подпрограммы
    '===================================================================================================================================

#Region "стандартные подпрограммы"
    Private Sub frm_SPR_Sv_EDIT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This is set before any list is filled or selected, so the change handlers exit at once
        ' while code rather than the user moves the selections.
        b_FIRST_POP = True
        db_SVe_Com.Connection = o_DB_Connect
        ' The lists are built before the record is read, because ComboBox_SET relies on their "in"
        ' maps.
        ComboBox_POP()
        If ht_PUB_tmp.Item("SVe_r") = 1 Then
            db_SVe_Com.CommandText = "SELECT * FROM Svoistva WHERE sv_in = ?"
            db_SVe_Com.Parameters.Clear()
            db_SVe_Com.Parameters.AddWithValue("@sv_in", ht_PUB_tmp.Item("SVe_in"))
            db_SVe_Read = db_SVe_Com.ExecuteReader
            ' The parameter is cleared right after execution so the shared command carries nothing
            ' into later queries.
            db_SVe_Com.Parameters.Clear()
            ' When no row matches, the reader is closed, the user is told and the form closes.
            ' Exit Sub stops the rest of Load from running.
            If Not db_SVe_Read.Read() Then
                db_SVe_Read.Close()
                MsgBox("Запись не найдена")
                Me.Close()
                Exit Sub
            End If
            c_tb_simv.Text = db_SVe_Read("sv_name_k")
            c_tb_text.Text = db_SVe_Read("sv_name_f")
            ' Only raw column values are kept here; ComboBox_SET(0) below derives the selections
            ' from them.
            i_KAT_in = db_SVe_Read("sv_sk_in")
            sh_OTN_val = db_SVe_Read("sv_ed")
            i_TYPE_val = db_SVe_Read("sv_type")
            i_KRAT_val = db_SVe_Read("sv_k_mn")
            s_UNIT = db_SVe_Read("sv_u_sm")
            db_SVe_Read.Close()
        Else
            ' New-record defaults: category 0 leaves the group list unselected, so func_Prov_sv
            ' will demand a choice. Relation 1 is "Для Элементов" and type 1 is "Диапазон" by the
            ' fixed maps. Multiplicity looks up k_mn 0 and the unit looks up "--".
            c_tb_simv.Text = ""
            c_tb_text.Text = ""
            i_KAT_in = 0
            sh_OTN_val = 1
            i_TYPE_val = 1
            i_KRAT_val = 0
            s_UNIT = "--"

        End If
        ' Argument 0 applies every field to its list.
        ComboBox_SET(0)
        ' The relation list only displays the value, so sh_OTN_val keeps its loaded or default
        ' value.
        c_CBx_otn.Enabled = False
        ' KeyPreview lets the form's KeyUp see Escape whichever control has focus.
        Me.KeyPreview = True
        ' From here on the change handlers track the user's selections.
        b_FIRST_POP = False
        c_tb_simv.Select()
    End Sub
#End Region
    '===================================================================================================================================
    '                      собственные подпрограммы
    '===================================================================================================================================

#Region "собственные подпрограммы"
    'ComboBox_POP
    'ComboBox_SET
#Region "ComboBox_POP"
    '----- процедура первоначального заполнения Combobox
    Private Sub ComboBox_POP()
        ' sh_n counts rows read, so it equals the combo index of the item added in the same pass.
        Dim sh_n As Short
        c_CBx_Ksv.Items.Clear() '----- обнуление comboSbox
        ht_KAT_CBx.Clear()
        c_CBx_Ksv.DropDownStyle = ComboBoxStyle.DropDownList
        'заполнение comboSbox Группа
        db_SVe_Com.CommandText = "SELECT * FROM Svoistva_kat "
        db_SVe_Read = db_SVe_Com.ExecuteReader
        sh_n = 0
        Do While db_SVe_Read.Read()
            ' Example: the third category row has sh_n = 2, so "cb2" stores its sk_in, "in" &
            ' sk_in stores 2, and its name is added at index 2.
            ht_KAT_CBx("cb" & sh_n.ToString) = db_SVe_Read("sk_in")
            ht_KAT_CBx("in" & db_SVe_Read("sk_in").ToString) = sh_n
            sh_n = sh_n + 1
            c_CBx_Ksv.Items.Add(db_SVe_Read("sk_name")) '----- заполнение выпадающего списка
        Loop
        ' With no categories, the group list and the OK button are disabled so nothing can be
        ' saved.
        If sh_n = 0 Then
            c_CBx_Ksv.Enabled = False
            i_KAT_in = 0
            c_LB_KAT_.Text = "НУЖНО ДОБАВИТЬ КАК МИНИМУМ 1 ГРУППУ В СПРАВОЧНИК ГРУПП СВОЙСТВ"
            c_b_Y.Enabled = False
            MsgBox("НУЖНО ДОБАВИТЬ КАК МИНИМУМ 1 ГРУППУ В СПРАВОЧНИК ГРУПП СВОЙСТВ. Добавление свойства навозможно!")
        End If
        db_SVe_Read.Close()
        '
        c_CBx_otn.Items.Clear() '----- обнуление comboSbox
        ht_OTN_CBx.Clear()
        c_CBx_otn.DropDownStyle = ComboBoxStyle.DropDownList
        ' In the relation list, index and stored value are the same number.
        ht_OTN_CBx("cb" & "0") = 0
        ht_OTN_CBx("in" & "0") = 0
        c_CBx_otn.Items.Add("Общее свойство") '----- заполнение выпадающего списка
        ht_OTN_CBx("cb" & "1") = 1
        ht_OTN_CBx("in" & "1") = 1
        c_CBx_otn.Items.Add("Для Элементов") '----- заполнение выпадающего списка
        ht_OTN_CBx("cb" & "2") = 2
        ht_OTN_CBx("in" & "2") = 2
        c_CBx_otn.Items.Add("Для Деталей") '----- заполнение выпадающего списка
        '
        c_CBx_type.Items.Clear() '----- обнуление comboSbox
        ht_TYPE_CBx.Clear()
        c_CBx_type.DropDownStyle = ComboBoxStyle.DropDownList
        ht_TYPE_CBx("cb" & "0") = 0
        ht_TYPE_CBx("in" & "0") = 0
        c_CBx_type.Items.Add("Число") '----- заполнение выпадающего списка
        ht_TYPE_CBx("cb" & "1") = 1
        ht_TYPE_CBx("in" & "1") = 1
        c_CBx_type.Items.Add("Диапазон") '----- заполнение выпадающего списка
        ' The type map is not one-to-one with the index: "Текст" at index 2 is stored as 9. So
        ' "cb2" yields 9, and a stored type of 9 selects index 2 through "in9".
        ht_TYPE_CBx("cb" & "2") = 9
        ht_TYPE_CBx("in" & "9") = 2
        c_CBx_type.Items.Add("Текст") '----- заполнение выпадающего списка
        '
        c_cb_Krat.Items.Clear() '----- обнуление comboSbox
        ht_KRAT_CBx.Clear()
        c_cb_Krat.DropDownStyle = ComboBoxStyle.DropDownList
        'заполнение comboSbox Кратность
        db_SVe_Com.CommandText = "SELECT * FROM Krat ORDER BY K_mn"
        db_SVe_Read = db_SVe_Com.ExecuteReader
        sh_n = 0
        Do While db_SVe_Read.Read()
            ' Rows come ordered by K_mn, so list order follows that column. The "intt" text joins
            ' k_mn, k_name and k_size for the label.
            ht_KRAT_CBx("cb" & sh_n.ToString) = db_SVe_Read("k_mn")
            ht_KRAT_CBx("in" & db_SVe_Read("k_mn").ToString) = sh_n
            ht_KRAT_CBx("intt" & db_SVe_Read("k_mn").ToString) = "X " & db_SVe_Read("k_mn") & "  \ " & db_SVe_Read("k_name") & " \ * " & db_SVe_Read("k_size")
            sh_n = sh_n + 1
            c_cb_Krat.Items.Add(db_SVe_Read("k_name")) '----- заполнение выпадающего списка
        Loop
        db_SVe_Read.Close()
        '
        c_cb_UNIT.Items.Clear() '----- обнуление comboSbox
        ht_UNIT_CBx.Clear()
        c_cb_UNIT.DropDownStyle = ComboBoxStyle.DropDownList
        'заполнение comboSbox Единица измерения
        db_SVe_Com.CommandText = "SELECT * FROM Unit ORDER BY U_sm"
        db_SVe_Read = db_SVe_Com.ExecuteReader
        sh_n = 0
        Do While db_SVe_Read.Read()
            ' Units are keyed by the U_sm string. The label text joins U_sm, U_un and U_txt.
            ht_UNIT_CBx("cb" & sh_n.ToString) = db_SVe_Read("U_sm")
            ht_UNIT_CBx("in" & db_SVe_Read("U_sm").ToString) = sh_n
            ht_UNIT_CBx("intt" & db_SVe_Read("U_sm").ToString) = db_SVe_Read("U_sm") & " \ " & db_SVe_Read("U_un") & " \ " & db_SVe_Read("U_txt")
            sh_n = sh_n + 1
            c_cb_UNIT.Items.Add(db_SVe_Read("U_sm")) '----- заполнение выпадающего списка
        Loop
        db_SVe_Read.Close()
        '
    End Sub
#End Region
#Region "ComboBox_SET"
    '----- процедура установки значений по умолчанию в Combobox
    Private Sub ComboBox_SET(ByVal sh_ST As Short)
        ' если = 0 заполнять всё
        ' в диапазоне отбрасывать на 1 больше указаного
        If sh_ST = 0 Or sh_ST = 1 Then
            ' sh_ST picks which lists to set: 0 sets all of them, while 1 to 5 set relation,
            ' category, type, multiplicity or unit alone. Each converts the stored value into an
            ' index through its "in" key.
            c_CBx_otn.SelectedIndex = ht_OTN_CBx("in" & sh_OTN_val)
            c_LB_OTN_.Text = sh_OTN_val
        End If
        ' The category is skipped while i_KAT_in is 0, leaving the group list empty for a new
        ' record.
        If (sh_ST = 0 Or sh_ST = 2) And i_KAT_in > 0 Then
            c_CBx_Ksv.SelectedIndex = ht_KAT_CBx("in" & i_KAT_in)
            c_LB_KAT_.Text = i_KAT_in
        End If
        If sh_ST = 0 Or sh_ST = 3 Then
            c_CBx_type.SelectedIndex = ht_TYPE_CBx("in" & i_TYPE_val)
            c_LB_TYPE_.Text = i_TYPE_val
        End If
        If sh_ST = 0 Or sh_ST = 4 Then
            c_cb_Krat.SelectedIndex = ht_KRAT_CBx("in" & i_KRAT_val)
            ' The label shows the combined multiplicity text stored under "intt" during filling.
            c_LB_K_txt.Text = ht_KRAT_CBx("intt" & i_KRAT_val)
        End If
        If sh_ST = 0 Or sh_ST = 5 Then
            c_cb_UNIT.SelectedIndex = ht_UNIT_CBx("in" & s_UNIT)
            c_LB_U_txt.Text = ht_UNIT_CBx("intt" & s_UNIT)
        End If
    End Sub
#End Region

    Private Sub c_CBx_otn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBx_otn.SelectedIndexChanged
        If b_FIRST_POP Then Exit Sub
        ' Each handler reverses the mapping, turning the selected index into a database value
        ' through its "cb" key.
        sh_OTN_val = ht_OTN_CBx("cb" & c_CBx_otn.SelectedIndex)
        c_LB_OTN_.Text = sh_OTN_val
    End Sub

    Private Sub c_CBx_Ksv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBx_Ksv.SelectedIndexChanged
        If b_FIRST_POP Then Exit Sub
        ' The chosen group's sk_in replaces 0 here, which lets func_Prov_sv pass its category
        ' check.
        i_KAT_in = ht_KAT_CBx("cb" & c_CBx_Ksv.SelectedIndex)
        c_LB_KAT_.Text = i_KAT_in
    End Sub

    Private Sub c_CBx_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CBx_type.SelectedIndexChanged
        If b_FIRST_POP Then Exit Sub
        ' Example: choosing "Текст" at index 2 sets i_TYPE_val to 9, not 2.
        i_TYPE_val = ht_TYPE_CBx("cb" & c_CBx_type.SelectedIndex)
        c_LB_TYPE_.Text = i_TYPE_val
    End Sub

    Private Sub c_cb_Krat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_Krat.SelectedIndexChanged
        If b_FIRST_POP Then Exit Sub
        i_KRAT_val = ht_KRAT_CBx("cb" & c_cb_Krat.SelectedIndex)
        c_LB_K_txt.Text = ht_KRAT_CBx("intt" & i_KRAT_val)
    End Sub

    Private Sub c_cb_UNIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_cb_UNIT.SelectedIndexChanged
        If b_FIRST_POP Then Exit Sub
        ' The unit string is read first and then used to fetch its label text.
        s_UNIT = ht_UNIT_CBx("cb" & c_cb_UNIT.SelectedIndex)
        c_LB_U_txt.Text = ht_UNIT_CBx("intt" & s_UNIT)
    End Sub

    Private Sub frm_SPR_Sv_EDIT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Return is ignored, while Escape closes the form without saving.
        If e.KeyCode = Keys.Return Then Exit Sub
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

#End Region
    Private Sub c_b_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_Y.Click
        ' The form stays open whenever sub_YES returns False, whether the checks failed or the
        ' save did.
        If sub_YES() Then Me.Close()
    End Sub
    '===================================================================================================================================
    '                      подпрограммы обработки меню
    '===================================================================================================================================

#Region "подпрограммы обработки меню"
    Private Function sub_YES() As Boolean
        ' The result starts as True and is then overwritten by the checks or by the save call.
        sub_YES = True
        If func_Prov_sv() Then
            If ht_PUB_tmp.Item("SVe_r") = 1 Then
                '*************************************************************
                '  обновление записи
                '*************************************************************
                ht_PUB_EX.Clear()
                ' The update sends the row key SVe_in together with all fields. ht_PUB_EX is
                ' cleared above so no keys from earlier calls remain.
                ht_PUB_EX("SV_IN") = ht_PUB_tmp.Item("SVe_in")
                ht_PUB_EX("SV_NAME_K") = Trim(c_tb_simv.Text)
                ht_PUB_EX("SV_NAME_F") = Trim(c_tb_text.Text)
                ht_PUB_EX("SV_TYPE") = i_TYPE_val
                ht_PUB_EX("SV_ED") = sh_OTN_val
                ht_PUB_EX("U_SM") = s_UNIT
                ht_PUB_EX("K_MN") = i_KRAT_val
                ht_PUB_EX("SK_IN") = i_KAT_in
                ' The Boolean returned by the save routine becomes this function's result.
                sub_YES = DBpr__SV_EDIT(0)
            Else
                '*************************************************************
                '  Запись новой строки
                '*************************************************************
                ht_PUB_EX.Clear()
                ' A new row sends the same fields without SV_IN.
                ht_PUB_EX("SV_NAME_K") = Trim(c_tb_simv.Text)
                ht_PUB_EX("SV_NAME_F") = Trim(c_tb_text.Text)
                ht_PUB_EX("SV_TYPE") = i_TYPE_val
                ht_PUB_EX("SV_ED") = sh_OTN_val
                ht_PUB_EX("U_SM") = s_UNIT
                ht_PUB_EX("K_MN") = i_KRAT_val
                ht_PUB_EX("SK_IN") = i_KAT_in
                sub_YES = DBpr__SV_NEW(0)

            End If
            If Not sub_YES Then
                ' On failure, the text the save routine left under ERR_COMENT is shown.
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        Else
            sub_YES = False
        End If
    End Function

    Private Function func_Prov_sv() As Boolean
        Dim ss As String
        ' The checks run in order (symbol, description, group) and stop at the first failure. Each
        ' failure shows a message, focuses the field at fault and returns False. The trimmed text
        ' is written back into each box, and the OK/Cancel answer is not read.
        func_Prov_sv = True
        ss = Trim(c_tb_simv.Text)
        c_tb_simv.Text = ss
        If ss = "" Then
            func_Prov_sv = False
            MsgBox("Введите обозначение свойства(параметра)", MsgBoxStyle.OkCancel)
            c_tb_simv.Select()
        Else
            ss = Trim(c_tb_text.Text)
            c_tb_text.Text = ss
            If ss = "" Then
                func_Prov_sv = False
                MsgBox("Введите описание свойства(параметра)", MsgBoxStyle.OkCancel)
                c_tb_text.Select()
            Else
                ' A category of 0 means the user has not picked a group, which is the state of a
                ' new record.
                If i_KAT_in = 0 Then
                    func_Prov_sv = False
                    MsgBox("Укажите ГРУППУ свойства(параметра)", MsgBoxStyle.OkCancel)
                    c_CBx_Ksv.Select()
                Else
                End If
            End If
        End If
    End Function

    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_N.Click
        ' Cancel closes the form without writing anything.
        Me.Close()
    End Sub

#End Region

End Class
