' Lets the user pick another part record from the Detal table that shares the current part's
' element, name2 value, location and price, excluding the current part itself. On load, the
' context is read from the shared hashtable ht_PUB_tmp, the list columns are built and one query
' fills the list. Selecting a row stores its hidden index and enables the confirm button.
' Confirming re-reads that record and writes det_name2_2, det_in_2 and el_in_2 back into
' ht_PUB_tmp before closing.
Imports System.Data.OleDb

Public Class frm_DETAL_select
    Private db_DS_Command As New OleDbCommand
    Private db_DS_Reader As OleDbDataReader
    ''' <summary>
    ''' Det_in of the selected row; 0 means nothing is chosen, which keeps the confirm button
    ''' disabled.
    ''' </summary>
    Dim i_Din_sel As Integer

    Private Sub frm_DETAL_select_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        db_DS_Command.Connection = o_DB_Connect


        c_lb_DP_Tree1.Text = ht_PUB_tmp.Item("tr_name")
        c_lb_DP_elem.Text = ht_PUB_tmp.Item("el_name")

        c_lb_DP_Mesto.Text = ht_PUB_tmp.Item("tr2_name_1")


        'начальная иниализация -номера выбранной куке
        i_Din_sel = 0 ' dbl кнопка в начальное положение
        c_bt_ds_YES.Enabled = False

        c_LV_det_SET()
        c_LV_det_POPULATE()

    End Sub

    Private Sub c_LV_det_SET()

        With c_LV_det
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .BackColor = Color.Snow
            .MultiSelect = False
            .View = View.Details
            ' A zero-width hidden column holds Det_in, which the selection handler reads back.
            .Columns.Add("in", 0) ' индекс
            .Columns.Add("ДЕТАЛЬ", 160)
            .Columns.Add("Цена", 70)
            .Columns.Add("Кол-во", 70)
        End With


    End Sub

    Private Sub c_LV_det_POPULATE()

        Dim lstViewItem As New ListViewItem

        c_LV_det.Items.Clear()

        ' Commas in the price become dots so that, for example, "12,50" is written into the SQL as
        ' 12.50; det_name2 goes in as the positional ? parameter.
        db_DS_Command.CommandText = "SELECT * FROM Detal WHERE Det_el_in = " & _
            ht_PUB_tmp.Item("el_in") & " AND det_name2 = ? AND Det_in <> " & _
            ht_PUB_tmp.Item("det_in") & " AND Det_tr2_in = " & _
            ht_PUB_tmp.Item("tr2_in_1") & " AND Det_price = " & _
            Replace(ht_PUB_tmp.Item("det_price"), ",", ".")
        ' The command object is reused, so old parameters are cleared first.
        db_DS_Command.Parameters.Clear()
        db_DS_Command.Parameters.AddWithValue("@det_name2", Convert.ToString(ht_PUB_tmp.Item("det_name2")))

        db_DS_Reader = db_DS_Command.ExecuteReader 'получаем запись

        Do While db_DS_Reader.Read()

            lstViewItem = c_LV_det.Items.Add(db_DS_Reader.Item("det_in"))

            With lstViewItem.SubItems
                .Add(db_DS_Reader.Item("det_name_full"))
                .Add(db_DS_Reader.Item("det_price"))
                .Add(db_DS_Reader.Item("det_count"))
            End With

        Loop

        ' The reader is closed so the shared command can run the confirm query later.
        db_DS_Reader.Close()

    End Sub

    Private Sub c_LV_det_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_det.SelectedIndexChanged

        ' The hidden column's text is converted implicitly to Integer.
        i_Din_sel = c_LV_det.FocusedItem.SubItems(0).Text

        If i_Din_sel > 0 Then
            c_bt_ds_YES.Enabled = True
        Else
            c_bt_ds_YES.Enabled = False
        End If
    End Sub


    Private Sub c_bt_ds_YES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ds_YES.Click
        Dim b_vozvrat As Boolean

        b_vozvrat = False


        ' If the record is not found, b_vozvrat stays False, so a message is shown and the form
        ' stays open.
        If i_Din_sel > 0 Then

            db_DS_Command.CommandText = "SELECT * FROM Detal WHERE Det_in = " & i_Din_sel
            db_DS_Command.Parameters.Clear()
            db_DS_Reader = db_DS_Command.ExecuteReader 'получаем запись

            If db_DS_Reader.Read Then
                ht_PUB_tmp.Item("det_name2_2") = db_DS_Reader.Item("Det_name2") 'пакет деталей
                ht_PUB_tmp.Item("det_in_2") = i_Din_sel ' индекс детали
                ht_PUB_tmp.Item("el_in_2") = db_DS_Reader.Item("Det_el_in")
                b_vozvrat = True
            End If
            db_DS_Reader.Close()
        End If


        If b_vozvrat = True Then
            Me.Close()

        Else
            MsgBox("Не удалось выбрать пакет", Microsoft.VisualBasic.MsgBoxStyle.OkOnly)
        End If


    End Sub

    Private Sub c_bt_ds_NO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ds_NO.Click
        ' Cancelling writes nothing to ht_PUB_tmp.
        Me.Close()
    End Sub

End Class
