' Shows the rows of the Unit table in a list view and lets the user add, edit and delete them
' through OleDb. Picking a row stores its u_in key in i_U_SEL, and sb_TXT_POP loads that row into
' three text boxes. New and Edit set i_REGIM, and frm_REG_set locks or unlocks the controls to
' match. Save checks the input, passes the values to the DBpr__UNIT_* procedures through the
' shared ht_PUB_EX table, then returns to browse mode and refills the list. Handlers set i_REGIM
' first, then call sb_TXT_POP, then frm_REG_set, so the boxes hold the right text before their
' lock state is applied.
Imports System.Data.OleDb
Public Class frm_SPR_unit
    ''' <summary>
    ''' Every query reuses this one command and overwrites CommandText before each ExecuteReader, so
    ''' each reader must be closed before the next query runs.
    ''' </summary>
    Dim db_U_Command As New OleDbCommand
    Dim db_U_Read As OleDbDataReader
    Dim LVI_Un As New ListViewItem
    ''' <summary>
    ''' Holds the u_in key of the chosen row; 0 means no row, and sb_TXT_POP then clears the boxes.
    ''' </summary>
    Dim i_U_SEL As Integer      'Номер вибраной строки
    ''' <summary>
    ''' Read by frm_REG_set and c_bt_Save_Click; any value other than 1 or 2, including the starting
    ''' 0, means browse mode.
    ''' </summary>
    Dim i_REGIM As Int16        '1 - добавление    2 - редактирование                
    Dim b_First_L As Boolean    'Первое входжение 
    ''' <summary>
    ''' Holds the result of the last DBpr__UNIT_* call; True means the database change succeeded.
    ''' </summary>
    Dim b_USV As Boolean       ' = true если в базу занесение новой величины прошло успешно

    Private Sub frm_SPR_unit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The connection must be attached before sb_LV_Unit_POP runs its first query.
        db_U_Command.Connection = o_DB_Connect

        b_First_L = True 'Первое входжение 
        
        i_U_SEL = 0

        With Me.c_LV_Unit
            '----------------шабллон для протокола
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            ' A zero-width hidden column holds u_in; the key and mouse handlers read it through
            ' SubItems(0) to get the row key.
            .Columns.Add("in", 0)
            .Columns.Add("Зн.", 40)
            .Columns.Add("Величина", 100)
            ' The description column takes the remaining width; 154 is the 140 of the other
            ' columns plus 14 spare.
            .Columns.Add("Описание", c_LV_Unit.Width - 154)
        End With

        sb_LV_Unit_POP()

        ' i_REGIM is still 0 when the form opens, so the form starts in browse state.
        frm_REG_set()

    End Sub
    Private Sub frm_REG_set()
        ' Modes 1 and 2 lock the list, open the boxes and enable only Save and Cancel.
        Select Case i_REGIM
            Case 1
                c_LV_Unit.Enabled = False
                c_tb_Usm.ReadOnly = False
                c_tb_Usm.BackColor = Color.PaleGreen
                c_tb_Uun.ReadOnly = False
                c_tb_Uun.BackColor = Color.PaleGreen
                c_tb_Utxt.ReadOnly = False
                c_tb_Utxt.BackColor = Color.PaleGreen
                c_bt_New.Enabled = False
                c_bt_Edit.Enabled = False
                c_bt_Delete.Enabled = False
                c_bt_Save.Enabled = True
                c_bt_Cancel.Enabled = True
            Case 2
                c_LV_Unit.Enabled = False
                c_tb_Usm.ReadOnly = False
                c_tb_Usm.BackColor = Color.PaleGreen
                c_tb_Uun.ReadOnly = False
                c_tb_Uun.BackColor = Color.PaleGreen
                c_tb_Utxt.ReadOnly = False
                c_tb_Utxt.BackColor = Color.PaleGreen
                c_bt_New.Enabled = False
                c_bt_Edit.Enabled = False
                c_bt_Delete.Enabled = False
                c_bt_Save.Enabled = True
                c_bt_Cancel.Enabled = True
            ' Browse mode always turns Edit and Delete off; only sb_TXT_POP turns them on, once a
            ' row has been loaded.
            Case Else '0
                c_LV_Unit.Enabled = True
                c_tb_Usm.ReadOnly = True
                c_tb_Usm.BackColor = Color.Snow
                c_tb_Uun.ReadOnly = True
                c_tb_Uun.BackColor = Color.Snow
                c_tb_Utxt.ReadOnly = True
                c_tb_Utxt.BackColor = Color.Snow
                c_bt_New.Enabled = True
                c_bt_Edit.Enabled = False
                c_bt_Delete.Enabled = False
                c_bt_Save.Enabled = False
                c_bt_Cancel.Enabled = False
        End Select
    End Sub
    Private Sub sb_LV_Unit_POP()                                                        'Таблица величин
        c_LV_Unit.Items.Clear()            'очищаем для последующего заполнения
        ' Rows are sorted by the short symbol, and each row fills the four columns in order: key,
        ' symbol, unit and description.
        db_U_Command.CommandText = "SELECT * FROM Unit ORDER BY u_sm"
        db_U_Read = db_U_Command.ExecuteReader
        While db_U_Read.Read
            LVI_Un = Me.c_LV_Unit.Items.Add(db_U_Read("u_in"))                          '1 ячейка - N
            LVI_Un.SubItems.Add(db_U_Read("u_sm"))                                      '2 ячейка - сокращеннной величины
            LVI_Un.SubItems.Add(db_U_Read("u_un"))                                      '3 ячейка - величины
            LVI_Un.SubItems.Add(db_U_Read("u_txt"))                                     '4 ячейка - полное название
        End While
        ' The reader must be closed here, or the next ExecuteReader on the shared command fails.
        db_U_Read.Close()
    End Sub
    Private Sub c_LV_Unit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_Unit.KeyUp
        ' FocusedItem is Nothing when the list is empty; the selection then drops to 0.
        If c_LV_Unit.FocusedItem Is Nothing Then
            i_U_SEL = 0
        Else
            ' The hidden column's text is converted implicitly to Integer; this handler also
            ' covers arrow-key moves.
            i_U_SEL = c_LV_Unit.FocusedItem.SubItems(0).Text           'Номер вибраной строки
        End If
        sb_TXT_POP()

    End Sub
    Private Sub c_LV_Unit_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c_LV_Unit.MouseClick
        i_U_SEL = c_LV_Unit.FocusedItem.SubItems(0).Text           'Номер вибраной строки
        sb_TXT_POP()
    End Sub
    Private Sub sb_TXT_POP()
        If i_U_SEL = 0 Then                                         'нет строки для чтения
            c_tb_Usm.Text = ""
            c_tb_Uun.Text = ""
            c_tb_Utxt.Text = ""
            c_bt_Edit.Enabled = False
            c_bt_Delete.Enabled = False
        Else                                                                                'читаем выбраную строку
            ' The key is joined into the SQL as a bare number.
            db_U_Command.CommandText = "SELECT * FROM Unit WHERE u_in = " & i_U_SEL
            db_U_Read = db_U_Command.ExecuteReader
            ' If no row has this key, for example after a delete, the selection is reset and the
            ' boxes are cleared.
            If db_U_Read.Read Then
                c_tb_Usm.Text = db_U_Read("u_sm") & ""
                c_tb_Uun.Text = db_U_Read("u_un") & ""
                c_tb_Utxt.Text = db_U_Read("u_txt") & ""
                c_bt_Edit.Enabled = True
                c_bt_Delete.Enabled = True

            Else        'нет такой строки для чтения
                i_U_SEL = 0
                c_tb_Usm.Text = ""
                c_tb_Uun.Text = ""
                c_tb_Utxt.Text = ""
                c_bt_Edit.Enabled = False
                c_bt_Delete.Enabled = False

            End If
            db_U_Read.Close()
        End If
    End Sub

    Private Sub c_bt_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_New.Click
        ' Clearing the selection first makes sb_TXT_POP empty the boxes, so a new entry starts
        ' blank.
        i_U_SEL = 0
        i_REGIM = 1             'добавление новой величины
        sb_TXT_POP()
        frm_REG_set()

    End Sub

    Private Sub c_bt_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Edit.Click
        ' i_U_SEL is kept, and the reload replaces any stray text with the stored values.
        i_REGIM = 2             ' редактирование выбраной величины
        sb_TXT_POP()
        frm_REG_set()
    End Sub

    Private Sub c_bt_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Save.Click

        ' If a save fails, i_REGIM is left unchanged, so the user stays in input mode and can
        ' correct the values.
        Select Case i_REGIM
            Case 1      '   добавление новой величины
                If fn_ADD_NEW_save() Then
                    i_REGIM = 0         'выход из режима добавления
                    sb_TXT_POP()
                    frm_REG_set()
                    ' The list is refilled last so that a new or changed row appears in u_sm
                    ' order.
                    sb_LV_Unit_POP()
                End If

            Case 2      '   редактирование выбраной величины
                If fn_EDIT_save() Then
                    i_REGIM = 0         'выход из режима редактирования
                    sb_TXT_POP()
                    frm_REG_set()
                    sb_LV_Unit_POP()
                End If

        End Select

    End Sub
    Private Sub c_bt_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Cancel.Click
        ' The reload brings back the stored values when editing, or blank boxes when adding,
        ' because i_U_SEL is 0 in that case.
        i_REGIM = 0             'выход из режима без сохранения
        sb_TXT_POP()
        frm_REG_set()
    End Sub

    Private Sub c_bt_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Delete.Click
        ' Whatever the answer, the boxes and the list are reloaded afterwards; once the row is
        ' gone, sb_TXT_POP finds no match and resets i_U_SEL to 0.
        If MsgBox(" Точно удалить ? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The table is cleared so that keys left from an earlier call don't reach the
            ' procedure.
            ht_PUB_EX.Clear()
            ht_PUB_EX("U_IN") = i_U_SEL
            b_USV = DBpr__UNIT_DELETE(0)
            If b_USV Then
            Else
                ' When a call fails, the procedure's error text is read from the ERR_COMENT key.
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If
        sb_TXT_POP()
        sb_LV_Unit_POP()
    End Sub
    ''' <summary>
    ''' After trimming, u_sm must be 1–5 characters and u_un 1–50, while u_txt is not checked. For
    ''' example, "  kg " trims to "kg" (length 2) and passes, but a 6-character symbol fails.
    ''' </summary>
    Private Function fn_ADD_NEW_save() As Boolean                                       '   добавление новой величины
        Dim b_L_NEW As Boolean = True

        Dim u_sm As String = Trim(c_tb_Usm.Text)
        Dim u_un As String = Trim(c_tb_Uun.Text)
        Dim u_txt As String = Trim(c_tb_Utxt.Text)


        If Len(u_sm) > 5 Then
            MsgBox("Обозначение: длинный текст.")
            c_tb_Usm.Focus()
           
            b_L_NEW = False
        ElseIf Len(u_sm) = 0 Then
            MsgBox("Обозначение: пустой текст.")
            c_tb_Usm.Focus()
            b_L_NEW = False
        End If
        ' The second check runs only if the first passed, so the user sees one message at a time.
        If b_L_NEW Then
            If Len(u_un) > 50 Then
                MsgBox("Обозначение: длинный текст.")
                c_tb_Uun.Focus()
                b_L_NEW = False
            ElseIf Len(u_un) = 0 Then
                MsgBox("Обозначение: Пустой текст.")
                c_tb_Uun.Focus()
                b_L_NEW = False
            End If
        End If

        If b_L_NEW Then                                                                 'запись в базу новой величины

            ' The procedure gets its input from the keys U_SM, U_UN and TXT_NOTE.
            ht_PUB_EX.Clear()

            ht_PUB_EX("U_SM") = u_sm
            ht_PUB_EX("U_UN") = u_un
            ht_PUB_EX("TXT_NOTE") = u_txt

            b_USV = DBpr__UNIT_NEW(0)                                                   '  запись в базу новой величины

            If b_USV Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                ' Returning False keeps the form in add mode.
                b_L_NEW = False
            End If

        End If

        Return b_L_NEW

    End Function
    ''' <summary>
    ''' Uses the same rules as the add check, and also sends U_IN from i_U_SEL to name the row to
    ''' change.
    ''' </summary>
    Private Function fn_EDIT_save() As Boolean                                      ' редактирование выбраной величины

        Dim b_L_EDIT As Boolean = True

        Dim u_sm As String = Trim(c_tb_Usm.Text)
        Dim u_un As String = Trim(c_tb_Uun.Text)
        Dim u_txt As String = Trim(c_tb_Utxt.Text)


        If Len(u_sm) > 5 Then
            MsgBox("Обозначение: длинный текст.")
            c_tb_Usm.Focus()

            b_L_EDIT = False
        ElseIf Len(u_sm) = 0 Then
            MsgBox("Обозначение: пустой текст.")
            c_tb_Usm.Focus()
            b_L_EDIT = False
        End If
        If b_L_EDIT Then
            If Len(u_un) > 50 Then
                MsgBox("Обозначение: длинный текст.")
                c_tb_Uun.Focus()
                b_L_EDIT = False
            ElseIf Len(u_un) = 0 Then
                MsgBox("Обозначение: Пустой текст.")
                c_tb_Uun.Focus()
                b_L_EDIT = False
            End If
        End If

        If b_L_EDIT Then                                                       ' запись в базу измененая величина
            ht_PUB_EX.Clear()

            ht_PUB_EX("U_IN") = i_U_SEL
            ht_PUB_EX("U_SM") = u_sm
            ht_PUB_EX("U_UN") = u_un
            ht_PUB_EX("TXT_NOTE") = u_txt

            b_USV = DBpr__UNIT_EDIT(0)          'запись в базу измененая величина

            If b_USV Then
                
            Else
                
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                b_L_EDIT = False
            End If

        End If

        Return b_L_EDIT


    End Function

    Private Sub c_bt_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Exit.Click
        ' The mode is reset to browse before the form closes.
        i_REGIM = 0         'выход из режима добавления
        Me.Close()
    End Sub
End Class
