' Shows the Detal_LOG table in a ListView, 500 rows per page, newest first, filtered by part id,
' by type and by part name. SQL_in_SET turns the filter controls into a string of "AND ..."
' conditions in SQL_IN. LV_log__POP then counts the matching rows, loads only the rows of the
' selected page and calls PAGE_EL_Set to lay out the page buttons. Every filter change resets the
' page to 1, while the page buttons only change i__PAGE_sel and reload. Pressing Delete in the
' list removes the focused record from the database.
Imports System.Data.OleDb

Public Class frm_DETAL_log

    ''' <summary>
    ''' One command object on the shared connection serves every count, select and delete on this
    ''' form.
    ''' </summary>
    Private db_DET_Command As New OleDbCommand
    Dim db_DET_Reader As OleDbDataReader
    ''' <summary>
    ''' Page buttons keyed "P0" (back), "P1" to "P8" (page numbers) and "P10" (next); there is no
    ''' "P9" key.
    ''' </summary>
    Dim col_EL_PAGE_BUT As New Collection

    ''' <summary>
    ''' Holds the total count after Load, and is overwritten with the filtered count by each
    ''' LV_log__POP.
    ''' </summary>
    Dim i_Rec_count As Integer             'количество записей 
    ''' <summary>
    ''' Selected page number, 1-based.
    ''' </summary>
    Dim i__PAGE_sel As Integer
    Dim i__PAGE_count As Integer
    ''' <summary>
    ''' Page size in rows, set in Load.
    ''' </summary>
    Dim i__PAGE_1count As Integer
    Dim b_First_POP As Boolean

    Dim b_F_din_ON As Boolean
    Dim b_F_typ_ON As Boolean
    Dim b_F_txt_ON As Boolean
    ''' <summary>
    ''' Comma-separated type codes for the IN clause, e.g. "2, 4, 8".
    ''' </summary>
    Dim s_TYP As String
    ''' <summary>
    ''' Concatenated filter conditions, each one starting with "AND " so that LV_log__POP can strip
    ''' the first.
    ''' </summary>
    Dim SQL_IN As String

    Private Sub frm_DETAL_log_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        db_DET_Command.Connection = o_DB_Connect

        b_First_POP = True

        col_EL_PAGE_BUT.Clear()
        col_EL_PAGE_BUT.Add(c_bt_P_Back, "P0")
        col_EL_PAGE_BUT.Add(c_bt_P1, "P1")
        col_EL_PAGE_BUT.Add(c_bt_P2, "P2")
        col_EL_PAGE_BUT.Add(c_bt_P3, "P3")
        col_EL_PAGE_BUT.Add(c_bt_P4, "P4")
        col_EL_PAGE_BUT.Add(c_bt_P5, "P5")
        col_EL_PAGE_BUT.Add(c_bt_P6, "P6")
        col_EL_PAGE_BUT.Add(c_bt_P7, "P7")
        col_EL_PAGE_BUT.Add(c_bt_P8, "P8")
        col_EL_PAGE_BUT.Add(c_bt_P_next, "P10")
        For i = 1 To 8
            ' Only buttons 1 to 8 get the shared numeric handler; back and next have their own
            ' Handles methods.
            AddHandler Me.Controls("c_gb_Elem").Controls("c_bt_P" & CStr(i)).Click, AddressOf BT_PAGE_click

        Next i
        i__PAGE_1count = 500
        i__PAGE_sel = 1

        'количество записей всего
        db_DET_Command.CommandText = "SELECT Count(*) FROM Detal_LOG"
        ' Unfiltered total, shown once in c_lb_all and kept there apart from the decrement on
        ' Delete.
        i_Rec_count = db_DET_Command.ExecuteScalar

        c_lb_all.Text = i_Rec_count

        '_______________________________________________________
        '       запрет на отметки при входе даже в отладочном режиме
        '_______________________________________________________
        If ht_PUB_tmp.Item("det_in") = 0 Then b_F_din_ON = False Else b_F_din_ON = True

        b_F_txt_ON = False


        ' Columns must exist before LV_log__POP adds subitems, and SQL_in_SET must build SQL_IN
        ' before the query runs.
        LV_log__SET()
        SQL_in_SET()
        LV_log__POP()

    End Sub


    Private Sub LV_log__SET()

        With c_LV_log
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .BackColor = Color.Snow
            .MultiSelect = False

            .View = View.Details
            .Columns.Add("N  ", 30)
            .Columns.Add("Время", 150)
            ' Width 0 hides the type column but keeps its subitem slot, so SHOW_REC can still read
            ' indexes 8 and 9.
            .Columns.Add("Тип", 000)
            .Columns.Add("N дет.", 50)
            .Columns.Add("Деталь", 160)
            .Columns.Add("было", 50)
            .Columns.Add("изм", 60)
            .Columns.Add("стало", 50)
            .Columns.Add("Описание операции", 600)
            .Columns.Add("Заметка", 300)
        End With

    End Sub

    Private Sub c_BT_fin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_BT_fin.Click
        Dim s_TMP As String

        ' When the id filter is on, a click turns it off; otherwise the text box value is
        ' validated and stored.
        If b_F_din_ON Then

            b_F_din_ON = False
            SQL_in_SET()
            LV_log__POP()
        Else
            s_TMP = Trim(c_tb_DIN.Text)
            ' The flag is set before the numeric check, so SQL_in_SET later decides using the
            ' stored id.
            b_F_din_ON = True
            If IsNumeric(s_TMP) Then
                '________________________________________________________________
                '               ЗАПОМИНАТЕМ  дл_ин  детали
                '                критерий поиска, в дальнейшем его можно убрать командой DEL 
                '________________________________________________________________
                ht_PUB_tmp.Item("det_in") = CInt(s_TMP)
                SQL_in_SET()
                LV_log__POP()
            Else
                ' A non-numeric id only colours the box; the query is not rebuilt.
                c_tb_DIN.BackColor = Color.Salmon
            End If

        End If
    End Sub

    Private Sub c_CB0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB0.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub c_CB1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB1.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub c_CB2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB2.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub c_CB3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB3.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub c_CB4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB4.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub c_CB5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_CB5.CheckedChanged
        Set_TYP()
        SQL_in_SET()
        LV_log__POP()
    End Sub

    Private Sub Set_TYP()
        s_TYP = ""
        If c_CB0.Checked Then s_TYP = ", 1"
        If c_CB1.Checked Then s_TYP &= ", 2"
        If c_CB2.Checked Then s_TYP &= ", 3"
        ' This one checkbox selects two type codes, 4 and 8.
        If c_CB3.Checked Then s_TYP &= ", 4, 8"
        If c_CB4.Checked Then s_TYP &= ", 5"
        If c_CB5.Checked Then s_TYP &= ", 6"
        If s_TYP = "" Then
            b_F_typ_ON = False
        Else
            b_F_typ_ON = True
            ' Drops the leading ", ", so CB1 plus CB3 turns ", 2, 4, 8" into "2, 4, 8".
            s_TYP = Mid(s_TYP, 3)

        End If


    End Sub

    Private Sub c_BT_ftxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_BT_ftxt.Click

        b_F_txt_ON = Not b_F_txt_ON
        SQL_in_SET()
        LV_log__POP()
        
    End Sub

    Private Sub SQL_in_SET()

        Dim s_TMP As String

        SQL_IN = ""
        i__PAGE_sel = 1     ' A changed filter starts again at page 1

        ' A stored id of 0 means no id, so the filter cannot stay on without a value.
        If b_F_din_ON = True And ht_PUB_tmp.Item("det_in") = 0 Then b_F_din_ON = False

        If b_F_din_ON Then

            SQL_IN = SQL_IN & "AND Dl_det_in = " & ht_PUB_tmp.Item("det_in") & " "

            c_BT_fin.Text = "Включен"
            c_BT_fin.BackColor = Color.HotPink

            c_tb_DIN.Text = ht_PUB_tmp.Item("det_in")
            c_tb_DIN.BackColor = Color.Snow
            c_tb_DIN.ReadOnly = True
        Else
            c_BT_fin.Text = "Отключен"
            c_BT_fin.BackColor = Color.Snow

            c_tb_DIN.BackColor = Color.LightCyan
            c_tb_DIN.ReadOnly = False

        End If

        If b_F_typ_ON Then SQL_IN = SQL_IN & "AND Dl_type IN ( " & s_TYP & " ) "

        s_TMP = ""
        If b_F_txt_ON Then
            s_TMP = Trim(c_tb_Dtxt.Text)
            ' A blank search text switches the text filter back off rather than matching
            ' everything.
            If s_TMP = "" Then b_F_txt_ON = False

        End If

        If b_F_txt_ON Then
            c_tb_Dtxt.Text = s_TMP
            c_BT_ftxt.Text = "Включен"
            c_BT_ftxt.BackColor = Color.HotPink

            c_tb_Dtxt.BackColor = Color.Snow
            c_tb_Dtxt.ReadOnly = True

            ' Single quotes are doubled so the typed text stays inside the SQL string literal.
            SQL_IN = SQL_IN & "AND Dl_det_name LIKE " & "'%" & s_TMP.Replace("'", "''") & "%'"
        Else
            c_BT_ftxt.Text = "Отключен"
            c_BT_ftxt.BackColor = Color.Snow

            c_tb_Dtxt.BackColor = Color.LightCyan
            c_tb_Dtxt.ReadOnly = False
        End If

    End Sub

    Private Sub PAGE_EL_Set()
        'колво станиц всегда должно быть не больше 9!!

        Dim i_pg As Integer
        Dim ii As Integer
        Dim i_1st_page_N_LINK As Integer

        For i = 0 To 8
            col_EL_PAGE_BUT("P" & CStr(i)).Visible = False
            col_EL_PAGE_BUT("P" & CStr(i)).BackColor = Color.Olive
        Next i

        col_EL_PAGE_BUT("P10").Visible = False

        ' The Integer assignment rounds the quotient, and the next line adds one page when rows
        ' remain. With 1200 rows, 2.4 becomes 2, and since 1200 > 1000 the result is 3 pages.
        i__PAGE_count = i_Rec_count / i__PAGE_1count
        If i_Rec_count > i__PAGE_count * i__PAGE_1count Then i__PAGE_count += 1

        '____________________________________________
        '       определение странины для показа      
        '____________________________________________
        ii = 1
        i_1st_page_N_LINK = ii + 7

        ' Moves the window of 8 numbers forward until it contains the selected page. For page 11,
        ' ii goes from 1 to 9, so the buttons show pages 9 to 16.
        Do While i_1st_page_N_LINK < i__PAGE_sel
            ii = ii + 8
            i_1st_page_N_LINK = ii + 7
        Loop

        For i = 1 To 8
            col_EL_PAGE_BUT("P" & CStr(i)).Text = CStr(ii + (i - 1))

            i_pg = (ii + (i - 1)) * i__PAGE_1count
            ' A button is shown only if its page starts within the records. With 1200 rows, page 3
            ' gives 1500 < 1700 and is shown; page 4 gives 2000 and is hidden.
            If i_pg < i_Rec_count + i__PAGE_1count Then col_EL_PAGE_BUT("P" & CStr(i)).Visible = True
        Next i

        'left button
        If ii = 1 Then
            col_EL_PAGE_BUT("P0").Visible = False
        Else
            col_EL_PAGE_BUT("P0").Visible = True
        End If

        'right button
        col_EL_PAGE_BUT("P10").Visible = (ii + 7 < i__PAGE_count)

        '________________________________________________
        '       подсвечиваем желтую клетку
        '________________________________________________
        col_EL_PAGE_BUT("P" & CStr(i__PAGE_sel - (ii - 1))).BackColor = Color.Yellow

    End Sub

    Private Sub LV_log__POP()
        ' заполняет лист вью номерами деталей

        Dim in_index As Integer = 1
        Dim item As New ListViewItem
        Dim b_continue As Boolean = True
        Dim s_TMP_txt As String


        '____________________________________________________________________
        '               строим перепечень фильтров
        '____________________________________________________________________

        SQL_IN = Trim(SQL_IN)
        If SQL_IN = "" Then
            s_TMP_txt = "FROM Detal_LOG"
        Else
            ' Mid from position 4 strips the first "AND", leaving a valid WHERE clause.
            s_TMP_txt = "FROM Detal_LOG WHERE " & Mid(SQL_IN, 4)
        End If

        '______________________________________________________________________
        'вычислениеколичества записей, отвечающих заданным условиям
        '______________________________________________________________________
        db_DET_Command.CommandText = "SELECT Count(*) " & s_TMP_txt
        i_Rec_count = db_DET_Command.ExecuteScalar

        ' This page count is recomputed with the rounding correction in PAGE_EL_Set before it is
        ' used.
        i__PAGE_count = CInt(i_Rec_count / i__PAGE_1count)

        c_LV_log.Items.Clear()
        db_DET_Command.CommandText = "SELECT * " & s_TMP_txt & " ORDER BY dl_time DESC"

        ' Reads rows in order and skips those before the page, because the query itself has no
        ' offset.
        db_DET_Reader = db_DET_Command.ExecuteReader
        in_index = 1
        Do While db_DET_Reader.Read() And b_continue
            ' Keeps rows with index in ((sel-1)*500, sel*500], so page 2 shows rows 501 to 1000.
            If (i__PAGE_sel - 1) * i__PAGE_1count < in_index And in_index <= i__PAGE_sel * i__PAGE_1count Then

                item = c_LV_log.Items.Add(db_DET_Reader("dl_in"))

                item.SubItems.Add(db_DET_Reader("dl_time"))
                item.SubItems.Add(db_DET_Reader("dl_type"))

                item.SubItems.Add(db_DET_Reader("dl_det_in"))
                item.SubItems.Add(db_DET_Reader("dl_det_name"))

                item.SubItems.Add(db_DET_Reader("dl_cnt_0"))
                item.SubItems.Add(db_DET_Reader("dl_cnt_edit"))
                item.SubItems.Add(db_DET_Reader("dl_cnt_new"))


                item.SubItems.Add(db_DET_Reader("dl_zap"))

                item.SubItems.Add(db_DET_Reader("dl_note"))

            Else
                ' The first row past the page stops the loop early.
                If in_index > i__PAGE_sel * i__PAGE_1count Then
                    in_index = i_Rec_count
                    b_continue = False
                End If
            End If
            in_index += 1

        Loop

        db_DET_Reader.Close()

        c_lb_sel.Text = i_Rec_count
        PAGE_EL_Set()

        ' Clears or refreshes the detail labels after the list was rebuilt.
        SHOW_REC()


    End Sub

    Private Sub BT_PAGE_click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' сработка нажатия клавиш на страницах
        '___________________________________________________________________________
        '
        '           заполняем листвью новыми номерами при нажатии
        '___________________________________________________________________________

        i__PAGE_sel = CInt(sender.Text)
        LV_log__POP()

    End Sub

    Private Sub c_bt_P_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_P_Back.Click
        ' Steps to the page just before the window; PAGE_EL_Set then shifts the window back, so 9
        ' to 16 goes to page 8 in window 1 to 8.
        i__PAGE_sel = CInt(col_EL_PAGE_BUT("P1").Text) - 1
        LV_log__POP()
    End Sub

    Private Sub c_bt_P_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_P_next.Click
        ' The page after the last button starts the next window, e.g. page 9 highlights P1 of 9 to
        ' 16.
        i__PAGE_sel = CInt(col_EL_PAGE_BUT("P8").Text) + 1
        LV_log__POP()
    End Sub

    Private Sub c_LV_log_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_log.SelectedIndexChanged
        SHOW_REC()
    End Sub

    Private Sub c_LV_log_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_log.KeyUp
        Dim c_TMP As String

        If e.KeyCode = Keys.Delete Then
            If IsNothing(c_LV_log.FocusedItem) Then
            Else
                ' The record key is the first column's text, which is dl_in.
                db_DET_Command.CommandText = "DELETE FROM Detal_log " & "WHERE Dl_in = " & c_LV_log.FocusedItem.SubItems(0).Text
                db_DET_Command.ExecuteNonQuery()
                LV_log__POP()
                c_LV_log.Focus()

                ' Keeps the unfiltered total label in step without a recount.
                c_TMP = CInt(c_lb_all.Text)
                If c_TMP > 0 Then
                    c_lb_all.Text = c_TMP - 1
                End If
            End If

            LV_log__POP()
        End If

    End Sub

    Private Sub SHOW_REC()

        If IsNothing(c_LV_log.FocusedItem) Then
            Label7.Text = ""
            Label8.Text = ""
        Else
            ' Index 8 is the operation description (dl_zap) and 9 is the note (dl_note), which
            ' follows the column order in LV_log__SET.
            Label7.Text = c_LV_log.FocusedItem.SubItems(8).Text
            Label8.Text = c_LV_log.FocusedItem.SubItems(9).Text
        End If

    End Sub

    Private Sub c_bt_LQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_LQuit.Click
        Me.Close()
    End Sub

End Class
