Public Class frm_SPR_Sv_kat
    ''' <summary>
    ''' One command object is shared by the list fill and the double-click lookup. It is bound to
    ''' o_DB_Connect in Load, so no query can run before the form has loaded.
    ''' </summary>
    Private db_SVK_Com As New OleDb.OleDbCommand
    ''' <summary>
    ''' The reader is opened and closed inside LV_S_pop, and it must be closed before db_SVK_Com
    ''' runs another query.
    ''' </summary>
    Private db_SVK_Read As OleDb.OleDbDataReader
    Private LVsvk_lvi As New ListViewItem
    ''' <summary>
    ''' Holds the result of the last DBpr__SVGR__ call; when it is False, the text left in
    ''' ht_PUB_EX("ERR_COMENT") is shown.
    ''' </summary>
    Private b_REZ_1 As Boolean
    Private Sub frm_SPR_Sv_kat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        db_SVK_Com.Connection = o_DB_Connect

        ' The columns must exist before rows are added, so the setup runs before the fill.
        LV_S_set()
        LV_S_pop()
    End Sub
    Private Sub LV_S_set()

        With c_LV_ksv

            .Clear()
            .FullRowSelect = True
            .GridLines = True 'сетка
            .HideSelection = False 'показывать выбор всегда
            .MultiSelect = False
            .View = View.Details ' view, If show in report view
            ' This zero-width column keeps the sk_in key hidden; the item Text, read back as
            ' SubItems(0), is what the edit and delete handlers use.
            .Columns.Add(("in"), 0)
            .Columns.Add(("ГРУППА"), 280)

        End With
    End Sub
    Private Sub LV_S_pop()

        c_LV_ksv.Items.Clear()

        db_SVK_Com.CommandText = "SELECT * FROM Svoistva_kat"
        db_SVK_Read = db_SVK_Com.ExecuteReader()

        While db_SVK_Read.Read

            ' The item text is sk_in, so SubItems(0) carries the key and the visible ГРУППА column
            ' gets sk_name.
            LVsvk_lvi = c_LV_ksv.Items.Add((db_SVK_Read("sk_in")))
            With LVsvk_lvi.SubItems
                .Add(db_SVK_Read("sk_name"))
            End With

        End While

        db_SVK_Read.Close()

    End Sub

    ''' <summary>
    ''' Passes the key and the current name to frm_TXT_Edit through ht_PUB_tmp, then saves the
    ''' edited name with DBpr__SVGR__EDIT.
    ''' </summary>
    Private Sub c_LV_ksv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_LV_ksv.DoubleClick

        'Import
        ht_PUB_tmp.Item("te_IN") = c_LV_ksv.FocusedItem.SubItems.Item(0).Text

        db_SVK_Com.CommandText = "SELECT sk_name FROM Svoistva_kat WHERE sk_in = ?"
        db_SVK_Com.Parameters.Clear()
        ' OleDb binds parameters by position to the ?, so "@sk_in" is only a label; CInt turns key
        ' text such as "7" into 7.
        db_SVK_Com.Parameters.AddWithValue("@sk_in", CInt(ht_PUB_tmp.Item("te_IN")))
        ht_PUB_tmp.Item("te_TXT") = db_SVK_Com.ExecuteScalar()
        ' Cleared again so this parameter is not carried into later queries such as the SELECT in
        ' LV_S_pop.
        db_SVK_Com.Parameters.Clear()
        ht_PUB_tmp.Item("te_LB") = " Введите наименование категории свойств"

        ' Modal call; the code below saves only when te_YN was set to 1 by the time it returns.
        frm_TXT_Edit.ShowDialog()

        'Export
        If ht_PUB_tmp.Item("te_YN") = 1 Then

            ' Emptied first so keys left from earlier calls do not reach the edit routine.
            Call ht_PUB_EX.Clear()

            ht_PUB_EX.Item("SK_IN") = ht_PUB_tmp.Item("te_IN")
            ht_PUB_EX.Item("SK_NAME") = Trim(ht_PUB_tmp.Item("te_TXT"))

            b_REZ_1 = DBpr__SVGR__EDIT(0)

            If b_REZ_1 = True Then

            Else
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)

            End If

        End If

        ' The list is reloaded whether the edit was saved, failed or cancelled.
        LV_S_pop()
    End Sub
    Private Sub c_b_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_New.Click

        ' Key 0 and empty text open the shared editor blank for a new entry.
        ht_PUB_tmp.Item("te_IN") = 0
        ht_PUB_tmp.Item("te_TXT") = ""
        ht_PUB_tmp.Item("te_LB") = " Введите наименование новой категории свойств"

        frm_TXT_Edit.ShowDialog()

        If ht_PUB_tmp.Item("te_YN") = 1 Then

            Dim s_T1 As String

            s_T1 = Trim(ht_PUB_tmp.Item("te_TXT"))
            ' Trimming and lowercasing catch any spelling of the reserved name, e.g. " НЕ Указано
            ' " becomes "не указано" and is refused.
            s_T1 = LCase(s_T1)
            If s_T1 = "не указано" Then

                MsgBox("Нельзя создать такую группу! Имя 'НЕ УКАЗАНО' зарезервированно! ")

            Else

                ht_PUB_EX.Clear()

                ht_PUB_EX.Item("SK_NAME") = Trim(ht_PUB_tmp.Item("te_TXT"))

                ' Only SK_NAME is passed, because a new row has no key yet.
                b_REZ_1 = DBpr__SVGR__ADD(0)

                If b_REZ_1 = True Then

                Else
                    MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)

                End If

            End If

        End If

        LV_S_pop()

    End Sub

    Private Sub c_b_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_DEL.Click

        ' With no focused row, the handler leaves at once and skips the reload.
        If c_LV_ksv.FocusedItem Is Nothing Then Exit Sub

        If MsgBox(" Точно удалить ? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ht_PUB_tmp.Item("te_IN") = c_LV_ksv.FocusedItem.SubItems.Item(0).Text

            ' Key -1 gets a second warning that all properties of this group will be deleted.
            If ht_PUB_tmp.Item("te_IN") = -1 Then

                If MsgBox("Все свойства, относящиеся к этой группе, будут уделены ! ПРОДОЛЖИТЬ ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Call ht_PUB_EX.Clear()

                    ht_PUB_EX.Item("SK_IN") = "-1"

                    b_REZ_1 = DBpr__SVGR__DELETE(0)

                    If b_REZ_1 = True Then

                    Else
                        MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                    End If
                End If

            Else

                Call ht_PUB_EX.Clear()

                ht_PUB_EX.Item("SK_IN") = ht_PUB_tmp.Item("te_IN")

                b_REZ_1 = DBpr__SVGR__DELETE(0)

                If b_REZ_1 = True Then

                Else
                    MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                End If

            End If
        End If
        ' Runs even when the user answers No, so the list always shows the current table.
        LV_S_pop()
    End Sub
    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_N.Click
        Me.Close()

    End Sub
End Class
