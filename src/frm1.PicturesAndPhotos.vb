' Manages the picture slots of the selected element (scheme plans, slots 0 to 4) and of the
' selected part (photos, slots 0 to 3), plus the element's attached-file list. A slot button click
' stores the slot number, clears the panel, then repopulates it from the database. Repopulating
' paints filled slots green and the chosen slot orange, and loads the chosen slot's image and
' note. Adding, picking, deleting and note edits pass their arguments to DBpr__ functions through
' the shared ht_PUB_EX table and read back ERR_COMENT on failure. Every query here reuses
' db_Command_2 and db_Reader_2, and each routine closes the reader after its loop.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frm1

    ''' <summary>
    ''' Acts only when the tab control is on index 3: it runs FIL_DEL and then reloads the element
    ''' file list from Element_Files.
    ''' </summary>
    Private Sub CM_PIC_m2_Click(sender As Object, e As EventArgs)
        If c_TP_EL.SelectedIndex = 3 Then
            FIL_DEL()
            c_LV_el_files_POPULATE()
        Else

        End If


    End Sub

    '=========================================== !! ЭЛЕМЕНТ !! ========================================
    '-------------------- вкладка ПЛАН СХЕМЫ -------------------------


    Private Sub Elem_CLEAR_SHEM()

        ' Tan is the neutral colour. Elem_POP_SHEM only paints slots that have a record in
        ' LimeGreen and the chosen slot in DarkOrange, so all five must start from Tan.
        c_bt_SH0.BackColor = Color.Tan
        c_bt_SH1.BackColor = Color.Tan
        c_bt_SH2.BackColor = Color.Tan
        c_bt_SH3.BackColor = Color.Tan
        c_bt_SH4.BackColor = Color.Tan

        ' Buttons start disabled. Elem_POP_SHEM re-enables add and select for a nonzero slot, and
        ' PICsh_show enables delete only when the chosen slot has a record.
        c_bt_SH_add.Enabled = False
        c_bt_SH_sel.Enabled = False
        c_bt_SH_del.Enabled = False
        c_txt_SH_note.Text = " нет "


        ' Image.FromFile keeps the source file open until the image is disposed, so the old
        ' picture is disposed rather than just dropped. Clearing s_PIC_SH_Name also blocks note
        ' editing until a picture is shown again.
        If IsNothing(c_Pic_SH.Image) Then

        Else
            c_Pic_SH.Image.Dispose()
            c_Pic_SH.Image = Nothing
        End If
        s_PIC_SH_Name = ""

    End Sub


    ''' <summary>
    ''' Reads every Element_SH row of the selected element and dispatches on ish_nom. It never
    ''' resets colours, so Elem_CLEAR_SHEM has to run first or colours from an earlier slot would
    ''' remain.
    ''' </summary>
    Private Sub Elem_POP_SHEM()


        ' Slot 0 has no database case, so adding or picking a picture there is disabled. For slots
        ' 1 to 4 both start enabled, and PICsh_show turns them off again if the slot is already
        ' filled.
        If i_PIC_sel_SH = 0 Then
            c_bt_SH_add.Enabled = False
            c_bt_SH_sel.Enabled = False
        Else
            c_bt_SH_add.Enabled = True
            c_bt_SH_sel.Enabled = True
        End If

        db_Command_2.CommandText = "SELECT * FROM Element_SH WHERE ish_el_in = " & i_ELEM_Sel.ToString
        db_Reader_2 = db_Command_2.ExecuteReader

        ' Example: suppose there are rows with ish_nom 1 and 3 and slot 3 is chosen. Button 1 is
        ' painted green and slot 3's picture is loaded. Rows with any other ish_nom value match no
        ' case and are ignored.
        Do While db_Reader_2.Read
            Select Case db_Reader_2("ish_nom")
                Case 1
                    If i_PIC_sel_SH = 1 Then
                        PICsh_show(db_Reader_2("ish_files").ToString)
                    Else
                        c_bt_SH1.BackColor = Color.LimeGreen
                    End If
                Case 2
                    If i_PIC_sel_SH = 2 Then
                        PICsh_show(db_Reader_2("ish_files").ToString)
                    Else
                        c_bt_SH2.BackColor = Color.LimeGreen
                    End If
                Case 3
                    If i_PIC_sel_SH = 3 Then
                        PICsh_show(db_Reader_2("ish_files").ToString)
                    Else
                        c_bt_SH3.BackColor = Color.LimeGreen
                    End If
                Case 4
                    If i_PIC_sel_SH = 4 Then
                        PICsh_show(db_Reader_2("ish_files").ToString)
                    Else
                        c_bt_SH4.BackColor = Color.LimeGreen
                    End If
            End Select
        Loop

        ' The reader is closed only after the loop because PICsh_show reads ish_note from its
        ' current row.
        db_Reader_2.Close()
        ' ----- новая выбранная картинка
        Select Case i_PIC_sel_SH
            ' Painted after the loop, so the chosen slot is orange whether or not it has a record,
            ' including slot 0.
            Case 0
                c_bt_SH0.BackColor = Color.DarkOrange
            Case 1
                c_bt_SH1.BackColor = Color.DarkOrange
            Case 2
                c_bt_SH2.BackColor = Color.DarkOrange
            Case 3
                c_bt_SH3.BackColor = Color.DarkOrange
            Case 4
                c_bt_SH4.BackColor = Color.DarkOrange
        End Select

    End Sub


    ''' <summary>
    ''' Called from inside the Elem_POP_SHEM read loop with the chosen slot's file name. It records
    ''' the name and enables delete even when the file is missing on disk, and takes the note from
    ''' the reader's current row.
    ''' </summary>
    Private Sub PICsh_show(ByVal s_EF_t As String)

        s_PIC_SH_Name = s_EF_t
        c_bt_SH_del.Enabled = True
        c_bt_SH_add.Enabled = False
        c_bt_SH_sel.Enabled = False


        If File.Exists(s_DB_E_pic_path & s_EF_t) Then
            ' The existence check uses the stored path as is, while the load turns every backslash
            ' into the platform directory separator.
            c_Pic_SH.Image = Image.FromFile((s_DB_E_pic_path & s_EF_t).Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' A NULL note shows as an empty box. A missing file shows a warning text instead of
            ' the note and leaves the picture box empty.
            If IsDBNull(db_Reader_2("ish_note")) Then
                c_txt_SH_note.Text = ""
            Else
                c_txt_SH_note.Text = db_Reader_2("ish_note")
            End If

        Else
            c_txt_SH_note.Text = " Файл не найден !!! "
        End If

    End Sub


    ''' <summary>
    ''' Each slot button follows the same order: set the slot, clear, then repopulate. Skipping the
    ''' clear would leave colours from the earlier slot, because repopulating never resets them.
    ''' </summary>
    Private Sub c_bt_SH0_Click(sender As Object, e As EventArgs) Handles c_bt_SH0.Click

        i_PIC_sel_SH = 0
        Elem_CLEAR_SHEM()
        Elem_POP_SHEM()

    End Sub

    Private Sub c_bt_SH1_Click(sender As Object, e As EventArgs) Handles c_bt_SH1.Click

        i_PIC_sel_SH = 1
        Elem_CLEAR_SHEM()
        Elem_POP_SHEM()

    End Sub

    Private Sub c_bt_SH2_Click(sender As Object, e As EventArgs) Handles c_bt_SH2.Click

        i_PIC_sel_SH = 2
        Elem_CLEAR_SHEM()
        Elem_POP_SHEM()

    End Sub

    Private Sub c_bt_SH3_Click(sender As Object, e As EventArgs) Handles c_bt_SH3.Click

        i_PIC_sel_SH = 3
        Elem_CLEAR_SHEM()
        Elem_POP_SHEM()

    End Sub

    Private Sub c_bt_SH4_Click(sender As Object, e As EventArgs) Handles c_bt_SH4.Click

        i_PIC_sel_SH = 4
        Elem_CLEAR_SHEM()
        Elem_POP_SHEM()

    End Sub

    ''' <summary>
    ''' Builds a table of all filled slots for the viewer. For each row with a file it adds keys
    ''' "&lt;ish_nom&gt;_f", "_p" and "_n". For example, slot 2 yields "2_f" (file name), "2_p"
    ''' (picture folder) and "2_n" (note, empty when NULL).
    ''' </summary>
    Private Sub c_Pic_SH_DoubleClick(sender As Object, e As EventArgs) Handles c_Pic_SH.DoubleClick

        ht_PUB_tmp.Clear()

        db_Command_2.CommandText = "SELECT * FROM Element_SH WHERE ish_el_in = " & i_ELEM_Sel & " ORDER BY ish_nom"
        db_Reader_2 = db_Command_2.ExecuteReader

        Do While db_Reader_2.Read
            If IsDBNull(db_Reader_2("ish_files")) Then

            Else
                ' Hashtable.Add throws on a repeated key, so two rows with the same ish_nom for
                ' one element would raise an exception here.
                ht_PUB_tmp.Add(db_Reader_2("ish_nom") & "_f", db_Reader_2("ish_files"))
                ht_PUB_tmp.Add(db_Reader_2("ish_nom") & "_p", s_DB_E_pic_path)
                If IsDBNull(db_Reader_2("ish_note")) Then
                    ht_PUB_tmp.Add(db_Reader_2("ish_nom") & "_n", "")
                Else
                    ht_PUB_tmp.Add(db_Reader_2("ish_nom") & "_n", db_Reader_2("ish_note"))
                End If
            End If
        Loop
        db_Reader_2.Close()

        ' The viewer opens only when at least one slot has a file; ht_PUB_tmp is filled before
        ' ShowDialog is called.
        If ht_PUB_tmp.Count > 0 Then
            frm_PIC_SHOW1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Double-click switches the note into edit mode, shown by the LightGreen background, but only
    ''' while a picture file name is loaded for the chosen slot.
    ''' </summary>
    Private Sub c_txt_SH_note_DoubleClick(sender As Object, e As EventArgs) Handles c_txt_SH_note.DoubleClick
        If s_PIC_SH_Name = "" Then
            c_txt_SH_note.ReadOnly = True
            c_txt_SH_note.BackColor = Color.WhiteSmoke
        Else
            c_txt_SH_note.ReadOnly = False
            c_txt_SH_note.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box saves only when it was in edit mode. After an Enter save the box is already
    ''' read-only, so the note is not written a second time.
    ''' </summary>
    Private Sub c_txt_SH_note_LostFocus(sender As Object, e As EventArgs) Handles c_txt_SH_note.LostFocus
        If c_txt_SH_note.ReadOnly = True Then

        Else
            SH_note_save()
        End If
        c_txt_SH_note.ReadOnly = True
        c_txt_SH_note.BackColor = Color.WhiteSmoke

    End Sub

    Private Sub c_txt_SH_note_KeyDown(sender As Object, e As KeyEventArgs) Handles c_txt_SH_note.KeyDown
        If c_txt_SH_note.ReadOnly Then

        Else
            ' KeyData includes modifiers, so only a plain Enter or Escape matches. Escape drops
            ' the edit and reloads through Elem_POPULATE instead of saving.
            Select Case e.KeyData
                Case Keys.Enter
                    SH_note_save()
                Case Keys.Escape
                    c_txt_SH_note.ReadOnly = True
                    c_txt_SH_note.BackColor = Color.WhiteSmoke
                    Elem_POPULATE()
            End Select

        End If
    End Sub


    ''' <summary>
    ''' Passes the element, slot and note to DBpr__PIC_EL_NOTE through ht_PUB_EX. A False result
    ''' shows ERR_COMENT from the same table.
    ''' </summary>
    Private Sub SH_note_save()

        ht_PUB_EX.Clear()
        ht_PUB_EX("EL_IN") = i_ELEM_Sel
        ht_PUB_EX("PIC_EN") = i_PIC_sel_SH
        ' The note is trimmed and cut to 50 characters. A 60-character note keeps its first 50,
        ' and a note of only spaces is saved as an empty string.
        ht_PUB_EX("TXT_NOTE") = Mid(Trim(c_txt_SH_note.Text), 1, 50)

        b_Edit_New = DBpr__PIC_EL_NOTE(0)

        If b_Edit_New Then

        Else
            MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                            MessageBoxButtons.OK)
        End If

        ' Locking the box here keeps the following LostFocus from saving again.
        c_txt_SH_note.ReadOnly = True
        c_txt_SH_note.BackColor = Color.WhiteSmoke
        ' обновить дерево
        Elem_POPULATE()

    End Sub

    ''' <summary>
    ''' Adds a new file only to an empty slot; with a picture shown it skips straight to
    ''' pr_ELEM_INIT.
    ''' </summary>
    Private Sub SH_ADD()

        If IsNothing(c_Pic_SH.Image) Then
            ht_PUB_tmp.Clear()
            ' Mode 1 is passed to frm_OPEN_IMG. Its result is read afterwards from the ht_PUB_tmp
            ' keys F_path and F_name.
            ht_PUB_tmp("Reg_img") = 1
            frm_OPEN_IMG.ShowDialog()
            ' A missing F_name key returns Nothing, and in Visual Basic Nothing compares equal to
            ' "". So both a cancelled dialog and an unfilled one end here without reinitialising.
            If ht_PUB_tmp("F_name") = "" Then
                Exit Sub
            End If

            ht_PUB_EX.Clear()
            ht_PUB_EX("EL_IN") = i_ELEM_Sel
            ht_PUB_EX("A_FILE_PATH") = ht_PUB_tmp("F_path")
            ht_PUB_EX("A_FILE_NAME") = ht_PUB_tmp("F_name")
            ht_PUB_EX("PIC_EN") = i_PIC_sel_SH

            b_Edit_New = DBpr__PIC_EL_ADD(0)

            If b_Edit_New Then

            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                                MessageBoxButtons.OK)
            End If
        Else
        End If
        ' Runs after the filled-slot path and after the database call, whether that call succeeded
        ' or failed.
        pr_ELEM_INIT()

    End Sub

    ''' <summary>
    ''' Deletion needs a loaded picture and a Yes answer. pr_ELEM_INIT runs in every case, even when
    ''' nothing was removed.
    ''' </summary>
    Private Sub SH_DEL()

        If IsNothing(c_Pic_SH.Image) Then
        Else
            If MessageBox.Show("УДАЛИТЬ !?", "  ! ?? !", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                ht_PUB_EX.Clear()
                ht_PUB_EX("EL_IN") = i_ELEM_Sel
                ht_PUB_EX("PIC_EN") = i_PIC_sel_SH

                b_Edit_New = DBpr__PIC_EL_DEL(0)

                If b_Edit_New Then

                Else
                    MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                                    MessageBoxButtons.OK)
                End If
            End If
        End If

        pr_ELEM_INIT()


    End Sub


    ''' <summary>
    ''' Links an existing file instead of uploading one, and works only for an empty slot. It opens
    ''' the dialog in mode 2 with the element number in ed_in. Only the chosen name, without a path,
    ''' is passed to DBpr__PIC_EL_SEL.
    ''' </summary>
    Private Sub SH_SEL_BD()

        If IsNothing(c_Pic_SH.Image) Then

        Else
            Exit Sub
        End If

        ht_PUB_tmp.Clear()
        ht_PUB_tmp("Reg_img") = 2
        ht_PUB_tmp("ed_in") = i_ELEM_Sel
        frm_OPEN_IMG.ShowDialog()
        If ht_PUB_tmp("F_name") = "" Then
            Exit Sub
        End If

        ht_PUB_EX.Clear()
        ht_PUB_EX("EL_IN") = i_ELEM_Sel
        ht_PUB_EX("A_FILE_NAME") = ht_PUB_tmp("F_name")
        ht_PUB_EX("PIC_EN") = i_PIC_sel_SH

        b_Edit_New = DBpr__PIC_EL_SEL(0)

        If b_Edit_New Then

        Else
            MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                            MessageBoxButtons.OK)
        End If

    End Sub


    ''' <summary>
    ''' Add and select act only for a positive element number. Delete has no such check and relies
    ''' on SH_DEL's own picture test.
    ''' </summary>
    Private Sub c_bt_SH_add_Click(sender As Object, e As EventArgs) Handles c_bt_SH_add.Click
        If i_ELEM_Sel > 0 Then
            SH_ADD()
            Elem_POP_SHEM()
        End If
    End Sub

    Private Sub c_bt_SH_del_Click(sender As Object, e As EventArgs) Handles c_bt_SH_del.Click
        SH_DEL()
        Elem_POP_SHEM()
    End Sub

    Private Sub c_bt_SH_sel_Click(sender As Object, e As EventArgs) Handles c_bt_SH_sel.Click
        If i_ELEM_Sel > 0 Then
            SH_SEL_BD()
            Elem_POP_SHEM()
        End If
    End Sub


    '-------------------------------------------------  !! ДЕТАЛЬ !!   ------------------------------------------
    '-------------------- вкладка ФОТО ДЕТАЛИ -------------------------

    Private Sub DET_CLEAR_FOTO()

        ' Mirrors the element scheme panel for part photos, with four slot buttons and no select
        ' button.
        c_bt_DF0.BackColor = Color.Tan
        c_bt_DF1.BackColor = Color.Tan
        c_bt_DF2.BackColor = Color.Tan
        c_bt_DF3.BackColor = Color.Tan

        c_bt_DF_add.Enabled = False
        c_bt_DF_del.Enabled = False
        c_txt_DF_note.Text = " нет "


        If IsNothing(c_Pic_DF.Image) Then

        Else
            c_Pic_DF.Image.Dispose()
            c_Pic_DF.Image = Nothing
        End If
        s_PIC_DF_Name = ""

    End Sub

    ''' <summary>
    ''' Works like Elem_POP_SHEM over Detal_SH, keyed by dsh_det_in and dsh_nom with slots 1 to 3.
    ''' </summary>
    Private Sub DET_POP_FOTO()


        If i_PIC_DF_sel = 0 Then
            c_bt_DF_add.Enabled = False
        Else
            c_bt_DF_add.Enabled = True
        End If

        db_Command_2.CommandText = "SELECT * FROM Detal_SH WHERE dsh_det_in = " & i_DETAL_Sel.ToString
        db_Reader_2 = db_Command_2.ExecuteReader

        Do While db_Reader_2.Read
            Select Case db_Reader_2("dsh_nom")
                Case 1
                    If i_PIC_DF_sel = 1 Then
                        PIC_DF_show(db_Reader_2("dsh_files").ToString)
                    Else
                        c_bt_DF1.BackColor = Color.LimeGreen
                    End If
                Case 2
                    If i_PIC_DF_sel = 2 Then
                        PIC_DF_show(db_Reader_2("dsh_files").ToString)
                    Else
                        c_bt_DF2.BackColor = Color.LimeGreen
                    End If
                Case 3
                    If i_PIC_DF_sel = 3 Then
                        PIC_DF_show(db_Reader_2("dsh_files").ToString)
                    Else
                        c_bt_DF3.BackColor = Color.LimeGreen
                    End If
            End Select
        Loop

        db_Reader_2.Close()

        ' ----- новая выбранная картинка
        Select Case i_PIC_DF_sel
            Case 1
                c_bt_DF1.BackColor = Color.DarkOrange
            Case 2
                c_bt_DF2.BackColor = Color.DarkOrange
            Case 3
                c_bt_DF3.BackColor = Color.DarkOrange
            ' Any selection outside 1 to 3, not just 0, paints the first button orange.
            Case Else
                c_bt_DF0.BackColor = Color.DarkOrange
        End Select

    End Sub

    ''' <summary>
    ''' Works like PICsh_show for parts and reads dsh_note from the reader row that DET_POP_FOTO is
    ''' positioned on.
    ''' </summary>
    Private Sub PIC_DF_show(ByVal s_EF_t As String)

        s_PIC_DF_Name = s_EF_t
        c_bt_DF_del.Enabled = True
        c_bt_DF_add.Enabled = False


        If File.Exists(s_DB_D_pic_path & s_EF_t) Then
            c_Pic_DF.Image = Image.FromFile((s_DB_D_pic_path & s_EF_t).Replace("\"c, IO.Path.DirectorySeparatorChar))
            If IsDBNull(db_Reader_2("dsh_note")) Then
                c_txt_DF_note.Text = ""
            Else
                c_txt_DF_note.Text = db_Reader_2("dsh_note")
            End If

        Else
            c_txt_DF_note.Text = " Файл не найден !!! "
        End If

    End Sub

    Private Sub c_bt_DF0_Click(sender As Object, e As EventArgs) Handles c_bt_DF0.Click
        i_PIC_DF_sel = 0
        DET_CLEAR_FOTO()
        DET_POP_FOTO()


    End Sub

    Private Sub c_bt_DF1_Click(sender As Object, e As EventArgs) Handles c_bt_DF1.Click
        i_PIC_DF_sel = 1
        DET_CLEAR_FOTO()
        DET_POP_FOTO()

    End Sub

    Private Sub c_bt_DF2_Click(sender As Object, e As EventArgs) Handles c_bt_DF2.Click

        i_PIC_DF_sel = 2
        DET_CLEAR_FOTO()
        DET_POP_FOTO()

    End Sub

    Private Sub c_bt_DF3_Click(sender As Object, e As EventArgs) Handles c_bt_DF3.Click

        i_PIC_DF_sel = 3
        DET_CLEAR_FOTO()
        DET_POP_FOTO()

    End Sub

    ''' <summary>
    ''' Builds the same viewer table as the element version from Detal_SH, with keys
    ''' "&lt;dsh_nom&gt;_f", "_p" and "_n" and the part picture folder.
    ''' </summary>
    Private Sub c_Pic_DF_DoubleClick(sender As Object, e As EventArgs) Handles c_Pic_DF.DoubleClick

        ht_PUB_tmp.Clear()

        db_Command_2.CommandText = "SELECT * FROM Detal_SH WHERE dsh_det_in = " & i_DETAL_Sel & " ORDER BY dsh_nom"
        db_Reader_2 = db_Command_2.ExecuteReader

        Do While db_Reader_2.Read
            If IsDBNull(db_Reader_2("dsh_files")) Then

            Else
                ht_PUB_tmp.Add(db_Reader_2("dsh_nom") & "_f", db_Reader_2("dsh_files"))
                ht_PUB_tmp.Add(db_Reader_2("dsh_nom") & "_p", s_DB_D_pic_path)
                If IsDBNull(db_Reader_2("dsh_note")) Then
                    ht_PUB_tmp.Add(db_Reader_2("dsh_nom") & "_n", "")
                Else
                    ht_PUB_tmp.Add(db_Reader_2("dsh_nom") & "_n", db_Reader_2("dsh_note"))
                End If
            End If
        Loop
        db_Reader_2.Close()

        If ht_PUB_tmp.Count > 0 Then
            frm_PIC_SHOW1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Editing is allowed only while a part photo name is loaded for the chosen slot.
    ''' </summary>
    Private Sub c_txt_DF_note_DoubleClick(sender As Object, e As EventArgs) Handles c_txt_DF_note.DoubleClick
        If s_PIC_DF_Name = "" Then
            c_txt_DF_note.ReadOnly = True
            c_txt_DF_note.BackColor = Color.WhiteSmoke
        Else
            c_txt_DF_note.ReadOnly = False
            c_txt_DF_note.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub c_txt_DF_note_LostFocus(sender As Object, e As EventArgs) Handles c_txt_DF_note.LostFocus
        If c_txt_DF_note.ReadOnly = True Then

        Else
            DF_note_save()
        End If
        c_txt_DF_note.ReadOnly = True
        c_txt_DF_note.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' As for the element note, Escape discards the edit and reloads through DETAL_POPULATE.
    ''' </summary>
    Private Sub c_txt_DF_note_KeyDown(sender As Object, e As KeyEventArgs) Handles c_txt_DF_note.KeyDown
        If c_txt_DF_note.ReadOnly Then

        Else
            Select Case e.KeyData
                Case Keys.Enter
                    DF_note_save()
                Case Keys.Escape
                    c_txt_DF_note.ReadOnly = True
                    c_txt_DF_note.BackColor = Color.WhiteSmoke

                    DETAL_POPULATE()

            End Select
        End If
    End Sub


    Private Sub DF_note_save()
        ' Only a box in edit colour is saved. Because a save ends by setting WhiteSmoke, a second
        ' call right after returns at once.
        If c_txt_DF_note.BackColor = Color.WhiteSmoke Then
            Exit Sub
        Else
        End If

        ht_PUB_EX.Clear()
        ht_PUB_EX("DET_IN") = i_DETAL_Sel
        ht_PUB_EX("PIC_DN") = i_PIC_DF_sel
        ' Uses the same trim and 50-character limit as the element note, under the DET_IN and
        ' PIC_DN keys.
        ht_PUB_EX("TXT_NOTE") = Mid(Trim(c_txt_DF_note.Text), 1, 50)

        b_Edit_New = DBpr__PIC_DET_NOTE(0)

        If b_Edit_New Then

        Else
            MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                            MessageBoxButtons.OK)
        End If

        c_txt_DF_note.ReadOnly = True
        c_txt_DF_note.BackColor = Color.WhiteSmoke
        ' обновить дерево

        DETAL_POPULATE()

    End Sub

    ''' <summary>
    ''' Follows the same flow as SH_ADD with the DET_IN and PIC_DN keys and DBpr__PIC_DET_ADD,
    ''' ending with pr_DETAL_INIT.
    ''' </summary>
    Private Sub DF_ADD()

        If IsNothing(c_Pic_DF.Image) Then
            ht_PUB_tmp.Clear()
            ht_PUB_tmp("Reg_img") = 1
            frm_OPEN_IMG.ShowDialog()
            If ht_PUB_tmp("F_name") = "" Then
                Exit Sub
            End If

            ht_PUB_EX.Clear()
            ht_PUB_EX("DET_IN") = i_DETAL_Sel
            ht_PUB_EX("A_FILE_PATH") = ht_PUB_tmp("F_path")
            ht_PUB_EX("A_FILE_NAME") = ht_PUB_tmp("F_name")
            ht_PUB_EX("PIC_DN") = i_PIC_DF_sel

            b_Edit_New = DBpr__PIC_DET_ADD(0)

            If b_Edit_New Then

            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                                MessageBoxButtons.OK)
            End If
        Else
        End If
        pr_DETAL_INIT()

    End Sub

    ''' <summary>
    ''' Unlike SH_DEL, this asks for confirmation whether or not a photo is loaded. pr_DETAL_INIT
    ''' runs after either answer.
    ''' </summary>
    Private Sub DF_DEL()

        If MessageBox.Show("УДАЛИТЬ !?", "  ! ?? !", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then

            ht_PUB_EX.Clear()
            ht_PUB_EX("DET_IN") = i_DETAL_Sel
            ht_PUB_EX("PIC_DN") = i_PIC_DF_sel

            b_Edit_New = DBpr__PIC_DET_DELETE(0)

            If b_Edit_New Then

            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !",
                                MessageBoxButtons.OK)
            End If


        End If

        pr_DETAL_INIT()

    End Sub

    Private Sub c_bt_DF_add_Click(sender As Object, e As EventArgs) Handles c_bt_DF_add.Click
        ' Add works only for slots 1 to 3 and a positive part number. And evaluates both sides,
        ' which does no harm for these plain comparisons.
        If i_PIC_DF_sel > 0 And i_PIC_DF_sel < 4 Then
            If i_DETAL_Sel > 0 Then
                DF_ADD()
                DET_POP_FOTO()
            End If
        End If
    End Sub


    Private Sub c_bt_DF_del_Click(sender As Object, e As EventArgs) Handles c_bt_DF_del.Click
        DF_DEL()
        DET_POP_FOTO()
    End Sub

    ''' <summary>
    ''' Lists the selected element's Element_Files rows. Each row shows ef_in followed by ef_type,
    ''' ef_note and ef_file subitems, with a NULL note or file shown as empty text.
    ''' </summary>
    Private Sub c_LV_el_files_POPULATE()
        '-----------------------------
        Dim txt As String
        Dim lvitem1 As New ListViewItem

        ' Clearing first keeps repeated calls from stacking duplicate rows.
        c_LV_el_files.Items.Clear()
        db_Command_2.CommandText = "SELECT * FROM Element_Files WHERE Ef_el_in = " & i_ELEM_Sel.ToString
        db_Reader_2 = db_Command_2.ExecuteReader

        Do While db_Reader_2.Read
            lvitem1 = c_LV_el_files.Items.Add(db_Reader_2("ef_in"))
            lvitem1.SubItems.Add(db_Reader_2("ef_type"))
            If IsDBNull(db_Reader_2("ef_note")) Then
                txt = ""
            Else
                txt = db_Reader_2("ef_note")
            End If
            lvitem1.SubItems.Add(txt)
            If IsDBNull(db_Reader_2("ef_file")) Then
                txt = ""
            Else
                txt = db_Reader_2("ef_file")
            End If
            lvitem1.SubItems.Add(txt)
        Loop
        db_Reader_2.Close()
        ' Both add buttons are enabled after every load, even when the list is empty.
        c_bt_el_File_add.Enabled = True
        c_bt_el_WWW_add.Enabled = True

    End Sub

End Class
