' Handles the selected element's attached files and web links, its property list, the
' reference-book menus, help and exit. Data passes between the form and the database routines
' through shared hashtables: ht_PUB_EX is cleared and filled with inputs such as "EL_IN" or
' "FILE_IN", then a DBpr__ routine is called. Its Boolean result lands in b_Edit_New, and on False
' the text in ht_PUB_EX("ERR_COMENT") is shown. ht_PUB_tmp carries values into and back out of
' modal dialogs. i_ELEM_Sel holds the selected element's key, and after each change the affected
' list is reloaded from the database.
Imports System.IO
Imports System.Data.OleDb


Partial Public Class frm1
    Inherits System.Windows.Forms.Form

#Region "../###########  РАЗДЕЛ - 5  Редактирование файлов и WWW ссылок устройств ############"
    ''' <summary>
    ''' c_LV_el_files columns are 0 key, 1 type letter, 2 note and 3 file name or URL, the order
    ''' UPD_1str_files writes them in; a click copies the focused row's note into the note box and
    ''' enables delete.
    ''' </summary>
    Private Sub c_LV_el_files_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_el_files.Click
        If c_LV_el_files.Items.Count > 0 Then
            c_tb_FileNote.Text = c_LV_el_files.FocusedItem.SubItems(2).Text
            c_bt_el_File_del.Enabled = True
        Else
            c_tb_FileNote.Text = ""
            c_bt_el_File_del.Enabled = False
        End If
    End Sub
    Private Sub c_LV_el_files_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_el_files.DoubleClick
        Dim v_FILE_name As String
        Dim v_type As String

        ' UCase makes the type letter match regardless of case, so "f" and "F" both open as a
        ' file; any letter other than F or W falls to Case Else and nothing happens.
        v_type = UCase(c_LV_el_files.FocusedItem.SubItems(1).Text)
        v_FILE_name = c_LV_el_files.FocusedItem.SubItems(3).Text

        Select Case v_type
            Case "F"
                ' The stored name is appended straight to s_DB_FILES_path with no separator added
                ' here, so that prefix has to supply its own trailing separator.
                If File.Exists(s_DB_FILES_path & v_FILE_name) = True Then
                    Try
                        ' Mono's shell execute does not pass a document on to xdg-open here, so under Mono
                        ' xdg-open is started directly, with the path's "\" made "/".
                        If IO.Path.DirectorySeparatorChar = "/"c Then Process.Start("xdg-open", """" & (s_DB_FILES_path & v_FILE_name).Replace("\"c, "/"c) & """") Else Process.Start(s_DB_FILES_path & v_FILE_name)
                    Catch
                        MsgBox("Не удалось открыть файл:  " & v_FILE_name)
                    End Try
                Else
                    MsgBox("Не найден файл:  " & v_FILE_name)
                End If

            ' A link gets no existence check; any exception from starting it is reported as an
            ' incorrect link.
            Case "W"
                Try
                    ' A web link is handed to the shell as it is, which opens it with the default
                    ' handler (under Mono, xdg-open, as for a file).
                    If IO.Path.DirectorySeparatorChar = "/"c Then Process.Start("xdg-open", """" & v_FILE_name.Replace("\"c, "/"c) & """") Else Process.Start(v_FILE_name)
                Catch
                    MsgBox("Некорректная ссылка :  " & v_FILE_name)
                End Try

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Double-click unlocks the note for editing only while a row is focused, and the green
    ''' background marks edit mode; LostFocus, Enter or Escape lock it again.
    ''' </summary>
    Private Sub c_tb_FileNote_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_tb_FileNote.DoubleClick
        If IsNothing(c_LV_el_files.FocusedItem) Then
            c_tb_FileNote.ReadOnly = True
            c_tb_FileNote.BackColor = Color.WhiteSmoke
        Else
            c_tb_FileNote.ReadOnly = False
            c_tb_FileNote.BackColor = Color.LightGreen
        End If
    End Sub
    ''' <summary>
    ''' Leaving the box saves an unlocked edit, so clicking elsewhere commits the text; only Escape
    ''' discards it.
    ''' </summary>
    Private Sub c_tb_FileNote_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_tb_FileNote.LostFocus
        If c_tb_FileNote.ReadOnly = False Then Call FILE_note_save()

        c_tb_FileNote.ReadOnly = True
        c_tb_FileNote.BackColor = Color.WhiteSmoke
    End Sub
    Private Sub c_tb_FileNote_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_tb_FileNote.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                If c_tb_FileNote.ReadOnly = True Then Exit Sub
                Call FILE_note_save()

            ' Escape re-reads the row from the database, which overwrites the typed text with the
            ' stored note.
            Case Keys.Escape
                If c_tb_FileNote.ReadOnly = True Then Exit Sub
                c_tb_FileNote.ReadOnly = True
                c_tb_FileNote.BackColor = Color.WhiteSmoke
                Call UPD_1str_files()

            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Saves the note of the focused row, keyed by column 0, then re-reads that row so the list
    ''' shows what was stored. After an Enter save the box is read-only, so the LostFocus that
    ''' follows does not save a second time.
    ''' </summary>
    Private Sub FILE_note_save()
        ht_PUB_EX.Clear()
        ht_PUB_EX("FILE_IN") = c_LV_el_files.FocusedItem.SubItems(0).Text
        ' The note is trimmed and cut to its first 100 characters; a 130-character note keeps
        ' characters 1 to 100.
        ht_PUB_EX("TXT_NOTE") = Mid(Trim(c_tb_FileNote.Text), 1, 100)
        b_Edit_New = DBpr__FILE_EL_NOTE(0)
        If b_Edit_New = False Then MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        c_tb_FileNote.ReadOnly = True
        c_tb_FileNote.BackColor = Color.WhiteSmoke
        Call UPD_1str_files()
    End Sub
    ''' <summary>
    ''' Refreshes only the focused row from Element_FILES instead of reloading the whole list.
    ''' </summary>
    Private Sub UPD_1str_files()
        db_Command_2.CommandText = "SELECT * FROM Element_FILES  WHERE ef_in = ?"
        db_Command_2.Parameters.Clear()
        ' OleDb binds "?" placeholders by position, so the "@ef_in" name is only a label; CLng
        ' needs column 0 to hold a number.
        db_Command_2.Parameters.AddWithValue("@ef_in", CLng(c_LV_el_files.FocusedItem.SubItems(0).Text))
        db_Reader_2 = db_Command_2.ExecuteReader
        ' When no row matches, the list row and note box keep their current text.
        If db_Reader_2.Read Then
            c_LV_el_files.FocusedItem.SubItems(0).Text = db_Reader_2("ef_in")
            c_LV_el_files.FocusedItem.SubItems(1).Text = db_Reader_2("ef_type")
            c_LV_el_files.FocusedItem.SubItems(2).Text = db_Reader_2("ef_note")
            c_LV_el_files.FocusedItem.SubItems(3).Text = db_Reader_2("ef_file")
            c_tb_FileNote.Text = db_Reader_2("ef_note")
        End If
        ' The reader is closed and the parameters cleared so db_Command_2 can be reused by the
        ' other routines that run queries on it.
        db_Reader_2.Close()
        db_Command_2.Parameters.Clear()
    End Sub
    Private Sub c_bt_el_File_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_File_add.Click
        ' A key of zero or less means no element is selected, so nothing is attached.
        If i_ELEM_Sel <= 0 Then Exit Sub
        Call pr_FIL_ADD()
        Call c_LV_el_files_POPULATE()
    End Sub
    ''' <summary>
    ''' Lets the user pick a file and stores it against the selected element. The chosen path is
    ''' split into its directory with a trailing "\" and its name, so C:\Docs\a.pdf gives "C:\Docs\"
    ''' and "a.pdf". Cancelling skips the insert, but the list is still reloaded.
    ''' </summary>
    Private Sub pr_FIL_ADD()
        Dim file_pen As String

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            file_pen = OpenFileDialog1.FileName

            ht_PUB_EX.Clear()
            ht_PUB_EX("EL_IN") = i_ELEM_Sel
            ht_PUB_EX("A_FILE_PATH") = FileIO.FileSystem.GetFileInfo(file_pen).DirectoryName & "\"
            ht_PUB_EX("A_FILE_NAME") = FileIO.FileSystem.GetFileInfo(file_pen).Name
            b_Edit_New = DBpr__FILE_EL_ADD(0)
            If b_Edit_New = False Then
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If
        Call c_LV_el_files_POPULATE()
    End Sub
    ''' <summary>
    ''' frm_FILES_SEL returns the chosen name in ht_PUB_tmp("F_name"). A name of two characters or
    ''' fewer, including an empty one, is treated as no choice, and nothing is inserted.
    ''' </summary>
    Private Sub c_bt_el_file_sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_file_sel.Click
        ht_PUB_tmp("ed_in") = i_ELEM_Sel
        frm_FILES_SEL.ShowDialog()
        If Len(ht_PUB_tmp("F_name")) > 2 Then
            ht_PUB_EX.Clear()
            ht_PUB_EX("EL_IN") = i_ELEM_Sel
            ht_PUB_EX("A_FILE_NAME") = ht_PUB_tmp("F_name")
            b_Edit_New = DBpr__FILE_EL_SEL(0)
            If b_Edit_New = False Then MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If
        Call c_LV_el_files_POPULATE()
    End Sub
    Private Sub c_bt_el_WWW_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_WWW_add.Click
        If i_ELEM_Sel <= 0 Then Exit Sub
        Call pr_ADD_URL()
        Call c_LV_el_files_POPULATE()
    End Sub
    ''' <summary>
    ''' "Reg" = 1 opens the link dialog for a new entry, and the dialog sets it to 0 on cancel. Only
    ''' a value still equal to 1 after the dialog closes inserts the URL and comment it returned;
    ''' any other value does nothing.
    ''' </summary>
    Private Sub pr_ADD_URL()
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("Reg") = 1
        ht_PUB_tmp("URL") = ""
        ht_PUB_tmp("Coment") = ""

        frm_WWW_edit.ShowDialog()
        If ht_PUB_tmp("Reg") = 0 Then Exit Sub

        If ht_PUB_tmp("Reg") = 1 Then
            ht_PUB_EX.Clear()
            ht_PUB_EX("EL_IN") = i_ELEM_Sel
            ht_PUB_EX("A_FILE_NAME") = ht_PUB_tmp("URL")
            ht_PUB_EX("TXT_NOTE") = ht_PUB_tmp("Coment")
            b_Edit_New = DBpr__FILE_EL_WWW(0)
            If b_Edit_New = False Then MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If
    End Sub
    Private Sub c_bt_el_File_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_File_del.Click
        Call FIL_DEL()
        Call c_LV_el_files_POPULATE()
    End Sub
    ''' <summary>
    ''' Deletes the focused attachment by its key in column 0, and only after the user answers Yes;
    ''' an empty list or a missing focus returns early.
    ''' </summary>
    Private Sub FIL_DEL()
        Dim v_IN_file As String
        Dim v_type_file As String

        If c_LV_el_files.Items.Count = 0 Then Exit Sub
        If c_LV_el_files.FocusedItem Is Nothing Then Exit Sub

        If MessageBox.Show("УДАЛИТЬ !?", "  ! ?? !", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then

            v_IN_file = c_LV_el_files.FocusedItem.SubItems(0).Text
            v_type_file = c_LV_el_files.FocusedItem.SubItems(1).Text

            ht_PUB_EX.Clear()
            ht_PUB_EX("FILE_IN") = v_IN_file
            b_Edit_New = DBpr__FILE_EL_DELETE(0)
            If b_Edit_New = False Then MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If
    End Sub
#End Region

#Region "___________    РАЗДЕЛ - 4  Редактирование основных ПАРАМЕТРОВ устройства   _________________"
    ''' <summary>
    ''' Rebuilds the property list of the selected element. A key of 0 disables both buttons and
    ''' leaves the list empty; otherwise only add is enabled here.
    ''' </summary>
    Private Sub LV_SVE_pop()
        Dim LSt_pen As New ListViewItem
        c_LV_el_sv.Items.Clear()
        If i_ELEM_Sel = 0 Then
            c_bt_el_sv_add.Enabled = False
            c_bt_el_sv_del.Enabled = False
        Else
            c_bt_el_sv_add.Enabled = True
            ' The element key is built into the SQL text as a number string, and only properties
            ' with sv_ed 0 or 1 are listed, ordered by short name.
            db_Command_2.CommandText = "SELECT * FROM Element_Sv, Svoistva, Krat, Svoistva_kat WHERE sv_in = es_sv_in AND es_k_mn = k_mn AND Sv_sk_in = sk_in AND es_el_in = " & i_ELEM_Sel.ToString & " AND ( sv_ed = 0 OR sv_ed = 1 ) ORDER BY sv_name_k "
            db_Reader_2 = db_Command_2.ExecuteReader
            Dim Max_pen As String, Min_pen As String, Zn_pen As String, v_val_txt As String, w_pen As Object, v_Err_pov As Boolean
            Dim u_pen As String
            Do While db_Reader_2.Read
                LSt_pen = c_LV_el_sv.Items.Add(db_Reader_2("es_sv_in"))
                LSt_pen.SubItems.Add(db_Reader_2("sv_name_k"))

                ' A null stored value is shown as "_", so a missing maximum still takes its place
                ' in the range text.
                v_Err_pov = IsDBNull(db_Reader_2("es_val_max"))
                If v_Err_pov = True Then Max_pen = "_" Else Max_pen = db_Reader_2("es_val_max")

                v_Err_pov = IsDBNull(db_Reader_2("es_val_x"))
                If v_Err_pov = True Then Zn_pen = "_" Else Zn_pen = db_Reader_2("es_val_x")

                v_Err_pov = IsDBNull(db_Reader_2("es_val_min"))
                If v_Err_pov = True Then Min_pen = "_" Else Min_pen = db_Reader_2("es_val_min")

                v_Err_pov = IsDBNull(db_Reader_2("es_val_txt"))
                If v_Err_pov = True Then v_val_txt = "_" Else v_val_txt = db_Reader_2("es_val_txt")

                ' sv_type picks the display: 0 shows the single value, 1 shows "min - value - max"
                ' (min 1, value 5, max 10 gives "1 - 5 - 10"), 9 shows the text value, and any
                ' other type shows "Err.TYPE".
                w_pen = db_Reader_2("sv_type")
                Select Case w_pen
                    Case 0
                        LSt_pen.SubItems.Add(Zn_pen)
                    Case 1
                        LSt_pen.SubItems.Add(Min_pen & " - " & Zn_pen & " - " & Max_pen)
                    Case 9
                        LSt_pen.SubItems.Add(v_val_txt)
                    Case Else
                        LSt_pen.SubItems.Add("Err.TYPE")
                End Select

                ' The unit is k_un, then ".", then sv_u_sm, unless k_un is "--", when sv_u_sm
                ' stands alone; k_un "m" with sv_u_sm "A" gives "m.A".
                u_pen = db_Reader_2("k_un")
                If u_pen = "--" Then
                    u_pen = ""
                Else
                    u_pen = u_pen & "."
                End If

                u_pen = u_pen & db_Reader_2("sv_u_sm")
                LSt_pen.SubItems.Add(u_pen)

                ' Full name, category name and sv_type follow as extra columns after the unit.
                LSt_pen.SubItems.Add(db_Reader_2("sv_name_f"))
                LSt_pen.SubItems.Add(db_Reader_2("sk_name"))
                LSt_pen.SubItems.Add(db_Reader_2("sv_type"))
            Loop
            db_Reader_2.Close()
        End If
    End Sub
    ''' <summary>
    ''' Delete is enabled once the list has rows.
    ''' </summary>
    Private Sub c_LV_el_sv_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c_LV_el_sv.MouseClick
        If c_LV_el_sv.Items.Count > 0 Then
            c_bt_el_sv_del.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' "E_D" = "e" opens the value editor for the property key in column 0 of the selected element;
    ''' the list is reloaded after the dialog closes.
    ''' </summary>
    Private Sub c_LV_el_sv_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles c_LV_el_sv.MouseDoubleClick
        If IsNothing(c_LV_el_sv.FocusedItem) Then Exit Sub
        ht_PUB_tmp("E_D") = "e"
        ht_PUB_tmp("SV_in") = c_LV_el_sv.FocusedItem.SubItems(0).Text
        ht_PUB_tmp("i__Sel") = i_ELEM_Sel
        frm_SV_VAL_edit.ShowDialog()
        Call LV_SVE_pop()
    End Sub
    ''' <summary>
    ''' With SV_kod and SV_REG both 1, the property reference opens in the context of the selected
    ''' element; the list is reloaded after it closes.
    ''' </summary>
    Private Sub c_bt_el_sv_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_sv_add.Click
        ht_PUB_tmp("SV_kod") = 1
        ht_PUB_tmp("i__Sel") = i_ELEM_Sel
        ht_PUB_tmp("SV_REG") = 1
        frm_SPR_Svoistva.ShowDialog()
        Call LV_SVE_pop()
    End Sub
    ''' <summary>
    ''' With no focused row the empty branch deletes nothing, but the list is still reloaded at the
    ''' end.
    ''' </summary>
    Private Sub c_bt_el_sv_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_el_sv_del.Click
        If IsNothing(c_LV_el_sv.FocusedItem) Then
        Else
            If MsgBox("Удалить свойство ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ht_PUB_EX.Clear()
                ht_PUB_EX("EL_IN") = i_ELEM_Sel
                ht_PUB_EX("SV_IN") = c_LV_el_sv.FocusedItem.SubItems(0).Text
                b_Edit_New = DBpr__SV_EL_DELETE(0)
                If b_Edit_New = False Then MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If
        Call LV_SVE_pop()
    End Sub
#End Region

#Region "##### МЕНЮ  СПРАВОЧНИКИ - Подменю  ########################"
    ''' <summary>
    ''' The menu bar stays disabled while the dialog is open. Before the dialog, the picture in
    ''' c_pb_KRP is disposed and cleared; afterwards pr_DETAL_INIT runs.
    ''' </summary>
    Private Sub menu_2_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_1.Click
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("SK_Reg") = 0
        MenuStrip1.Enabled = False
        If IsNothing(c_pb_KRP.Image) Then
        Else
            c_pb_KRP.Image.Dispose()
            c_pb_KRP.Image = Nothing
        End If

        frm_SPR_korpus_2.ShowDialog()

        Call pr_DETAL_INIT()
        MenuStrip1.Enabled = True
    End Sub
    ''' <summary>
    ''' Menus 2_2 to 2_5 share one pattern: frm_Spr_uk opens with a code in "MR_kod", and the "name"
    ''' it returns is stored in ht_MR under that code plus "_name" before pr_Set_MR. Only the EM1
    ''' and EM2 menus also call pr_ELEM_INIT.
    ''' </summary>
    Private Sub menu_2_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_2.Click
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("MR_kod") = "EM1"
        ht_PUB_tmp("MR_reg") = 0
        ht_PUB_tmp("ed_in") = 0
        frm_Spr_uk.ShowDialog()
        ht_MR("EM1_name") = ht_PUB_tmp("name")
        Call pr_Set_MR()
        ht_PUB_tmp.Clear()
        Call pr_ELEM_INIT()
    End Sub
    Private Sub menu_2_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_3.Click
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("MR_kod") = "EM2"
        ht_PUB_tmp("MR_reg") = 0
        ht_PUB_tmp("ed_in") = 0
        frm_Spr_uk.ShowDialog()
        ht_MR("EM2_name") = ht_PUB_tmp("name")
        Call pr_Set_MR()
        ht_PUB_tmp.Clear()
        Call pr_ELEM_INIT()
    End Sub
    Private Sub menu_2_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_4.Click
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("MR_kod") = "DM1"
        ht_PUB_tmp("MR_reg") = 0
        ht_PUB_tmp("ed_in") = 0
        frm_Spr_uk.ShowDialog()
        ht_MR("DM1_name") = ht_PUB_tmp("name")
        Call pr_Set_MR()
        ht_PUB_tmp.Clear()
    End Sub
    Private Sub menu_2_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_5.Click
        ht_PUB_tmp.Clear()
        ht_PUB_tmp("MR_kod") = "DM2"
        ht_PUB_tmp("MR_reg") = 0
        ht_PUB_tmp("ed_in") = 0
        frm_Spr_uk.ShowDialog()
        ht_MR("DM2_name") = ht_PUB_tmp("name")
        Call pr_Set_MR()
        ht_PUB_tmp.Clear()
    End Sub
    ''' <summary>
    ''' SV_kod and SV_REG set to 0 open the property reference on its own, not tied to an element as
    ''' in the add button; the form is disposed after it closes.
    ''' </summary>
    Private Sub menu_2_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_6.Click
        ht_PUB_tmp("SV_kod") = 0
        ht_PUB_tmp("SV_REG") = 0
        frm_SPR_Svoistva.ShowDialog()
        frm_SPR_Svoistva.Dispose()
    End Sub
    Private Sub menu_2_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_7.Click
        frm_SPR_Sv_kat.ShowDialog()
        frm_SPR_Sv_kat.Dispose()
    End Sub
    Private Sub menu_2_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_2_8.Click
        frm_SPR_unit.ShowDialog()
        frm_SPR_unit.Dispose()
    End Sub
#End Region

#Region "#### МЕНЮ  СПРАВКА  - Справка - О программе  ______________________"
    ''' <summary>
    ''' The help PDF is looked up under s_PRG_path and opened the same way as an attached file,
    ''' including the xdg-open route when the path separator is "/".
    ''' </summary>
    Private Sub Menu_3_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_3_1.Click
        If File.Exists(s_PRG_path & "\Help\Help1.pdf") = True Then
            Try
                If IO.Path.DirectorySeparatorChar = "/"c Then Process.Start("xdg-open", """" & (s_PRG_path & "\Help\Help1.pdf").Replace("\"c, "/"c) & """") Else Process.Start(s_PRG_path & "\Help\Help1.pdf")
            Catch
                MsgBox("Не удалось открыть файл:  " & s_PRG_path & "\Help\Help1.pdf")
            End Try
        Else
            MsgBox("Не найден файл: " & s_PRG_path & "\Help\Help1.pdf")
        End If
    End Sub
    Private Sub Menu_3_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_3_2.Click
        frm_o_prog.ShowDialog()
        frm_o_prog.Dispose()
    End Sub
#End Region

#Region "#### МЕНЮ  - ВЫХОД   __________________________"
    ''' <summary>
    ''' Application.Exit closes every open form and ends the message loop.
    ''' </summary>
    Private Sub Munu_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Munu_exit.Click
        Application.Exit()
    End Sub
#End Region

End Class
