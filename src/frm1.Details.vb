' Shows and edits the selected detail (a Detal row) in this form's detail panel. DETAL_POPULATE
' reads the row joined with its Tree2 group, fills c_LV_det_sved and the text box, and looks up
' the housing picture in Korp. Button and double-click handlers put their input into the shared
' hashtable ht_PUB_tmp or ht_PUB_EX, open a modal form, read the result back from those tables,
' and then rebuild the view with pr_ELEM_INIT or pr_DETAL_INIT. The commands and readers are
' shared form fields, so each reader must be closed before its command runs again.
Partial Public Class frm1
    Inherits System.Windows.Forms.Form

    'DETAL
    Private Sub DETAL_POPULATE()

        ' Holds the small-image file name from Korp; it is appended to s_KRP_PIC_path to build the
        ' full path.
        Dim s_DB_File As String

        ' The join on det_tr2_in = tr_in brings tr_Name into the same row. The key is put into the
        ' SQL as a number, and only the first row returned is used.
        db_Command_1.CommandText = "SELECT * FROM Detal, Tree2 WHERE det_tr2_in = tr_in AND det_in = " & i_DETAL_Sel.ToString
        db_Reader_1 = db_Command_1.ExecuteReader
        If db_Reader_1.Read Then

            c_LV_det_sved.Items(2).SubItems(2).Text = ""
            ' The full name is stored in the row as the element prefix plus Det_name2; for
            ' example, "A1-" and "05" give "A1-05". If the stored value differs, it is rewritten
            ' through db_Command_2, because db_Reader_1 still holds db_Command_1 open.
            If s_ELEM_Sel & db_Reader_1.Item("Det_name2") <> db_Reader_1.Item("det_name_full") Then
                db_Command_2.CommandText = "UPDATE Detal SET det_name_full = ? WHERE det_in = " & i_DETAL_Sel.ToString
                db_Command_2.Parameters.Clear()
                db_Command_2.Parameters.AddWithValue("@full", CStr(s_ELEM_Sel & db_Reader_1.Item("Det_name2")))
                db_Command_2.ExecuteNonQuery()
                db_Command_2.Parameters.Clear()
            End If


            ' The displayed name is built again from the parts, not read from det_name_full.
            c_LV_det_sved.Items(0).SubItems(2).Text = s_ELEM_Sel & db_Reader_1.Item("Det_name2")

            ' Nullable text columns are checked with IsDBNull because assigning DBNull to a Text
            ' property throws.
            If IsDBNull(db_Reader_1.Item("det_note")) Then
                c_LV_det_sved.Items(1).SubItems(2).Text = ""
            Else
                c_LV_det_sved.Items(1).SubItems(2).Text = db_Reader_1.Item("det_note")
            End If

            c_LV_det_sved.Items(2).SubItems(2).Text = db_Reader_1.Item("tr_Name")
            ' The count is shown as raw text. Price and total get two decimals with digit
            ' grouping, and the total is price times count: 12.5 × 4 shows as "50.00".
            c_LV_det_sved.Items(3).SubItems(2).Text = db_Reader_1.Item("det_count").ToString
            c_LV_det_sved.Items(4).SubItems(2).Text = FormatNumber(db_Reader_1.Item("det_price").ToString, 2, TriState.True)
            c_LV_det_sved.Items(5).SubItems(2).Text = FormatNumber(CStr(db_Reader_1.Item("det_price") * db_Reader_1.Item("det_count")), 2, TriState.True)

            If IsDBNull(db_Reader_1.Item("det_text")) Then
                c_rt_DET_text.Text = ""
            Else
                c_rt_DET_text.Text = db_Reader_1.Item("det_text")
            End If

            ' s_DETAL_KRP_name is kept on the form because the housing button and the picture
            ' double-click read it later.
            If IsDBNull(db_Reader_1.Item("det_krp")) Then
                s_DETAL_KRP_name = ""
            Else
                s_DETAL_KRP_name = db_Reader_1.Item("det_krp")
            End If

            ' The housing button is enabled whenever a detail row is found; DETAL_DATA_CLEAR
            ' disables it again.
            c_bt_KRP_sel.Enabled = True
            If s_DETAL_KRP_name = "" Then
                c_pb_KRP.Image = Nothing
            Else
                ' The housing name may match any of three name columns, and the first matching row
                ' wins. The ? placeholders are positional, so the same value is added once for
                ' each placeholder, in order.
                db_KRP_Command.CommandText = "SELECT * FROM Korp WHERE krp_name = ? OR krp_name_2 = ? OR krp_name_3 = ? "
                db_KRP_Command.Parameters.Clear()
                db_KRP_Command.Parameters.AddWithValue("@n1", s_DETAL_KRP_name)
                db_KRP_Command.Parameters.AddWithValue("@n2", s_DETAL_KRP_name)
                db_KRP_Command.Parameters.AddWithValue("@n3", s_DETAL_KRP_name)
                db_KRP_Reader = db_KRP_Command.ExecuteReader
                If db_KRP_Reader.Read Then
                    If IsDBNull(db_KRP_Reader.Item("Krp_IMG_small")) Then
                        c_pb_KRP.Image = Nothing
                    Else
                        s_DB_File = db_KRP_Reader.Item("Krp_IMG_small")
                        ' The picture is loaded only if the file exists; backslashes in the stored
                        ' path become the platform separator.
                        If IO.File.Exists(s_KRP_PIC_path & s_DB_File) Then
                            c_pb_KRP.Image = Image.FromFile((s_KRP_PIC_path & s_DB_File).Replace("\"c, IO.Path.DirectorySeparatorChar))
                        Else
                            c_pb_KRP.Image = Nothing
                        End If
                    End If


                Else
                    c_pb_KRP.Image = Nothing
                End If
                ' Closing the reader and clearing the parameters lets c_pb_KRP_DoubleClick reuse
                ' db_KRP_Command.
                db_KRP_Reader.Close()
                db_KRP_Command.Parameters.Clear()
            End If

            c_lb_KRP_name.Text = s_DETAL_KRP_name

            ' Marker rows 6 and 7 are filled only for markers enabled in ht_MR; pr_Set_MR greys
            ' out the others.
            If ht_MR.Item("DM1_set") Then
                c_LV_det_sved.Items(6).SubItems(2).Text = fn_S_MR_read("DM1", i_DETAL_Sel)
            End If

            If ht_MR.Item("DM2_set") Then
                c_LV_det_sved.Items(7).SubItems(2).Text = fn_S_MR_read("DM2", i_DETAL_Sel)
            End If

            ' DET_POP_FOTO runs only when the detail row was found.
            DET_POP_FOTO()


        Else
            ' When no row matches, for example when i_DETAL_Sel is 0, the whole panel is blanked.
            DETAL_DATA_CLEAR()
        End If

        ' db_Reader_1 is closed on both paths; db_Command_1 cannot run again while it is open.
        db_Reader_1.Close()


    End Sub


    ''' <summary>
    ''' Resets the panel to its no-detail state. Marker rows show " - " instead of empty text, and
    ''' the housing button is disabled so no housing can be assigned without a detail.
    ''' </summary>
    Private Sub DETAL_DATA_CLEAR()
        c_LV_det_sved.Items(0).SubItems(2).Text = ""
        c_LV_det_sved.Items(1).SubItems(2).Text = ""
        c_LV_det_sved.Items(2).SubItems(2).Text = ""
        c_LV_det_sved.Items(3).SubItems(2).Text = ""
        c_LV_det_sved.Items(4).SubItems(2).Text = ""
        c_LV_det_sved.Items(5).SubItems(2).Text = ""
        c_LV_det_sved.Items(6).SubItems(2).Text = " - "
        c_LV_det_sved.Items(7).SubItems(2).Text = " - "
        c_rt_DET_text.Text = ""

        s_DETAL_KRP_name = ""

        s_DETAL_KRP_name = ""
        c_lb_KRP_name.Text = ""
        c_bt_KRP_sel.Enabled = False
        c_pb_KRP.Image = Nothing
    End Sub


    ''' <summary>
    ''' Opens the note editor with the stored det_text and set_edit False in ht_PUB_tmp. After the
    ''' dialog, set_edit True means the edited text in txt_note_edit must be saved.
    ''' </summary>
    Private Sub c_rt_DET_text_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_rt_DET_text.DoubleClick

        db_Command_2.CommandText = "SELECT Det_text FROM Detal WHERE Det_in = " & i_DETAL_Sel.ToString
        db_Reader_2 = db_Command_2.ExecuteReader
        If db_Reader_2.Read Then

            ht_PUB_tmp.Item("txt_note_edit") = db_Reader_2.Item("Det_text")
            ht_PUB_tmp.Item("set_edit") = False
            ' The reader is closed before the modal dialog opens, so db_Command_2 is free during
            ' the dialog and afterwards.
            db_Reader_2.Close()


            ' The dialog position is the form location plus the offsets of GroupBox1, c_TP_DET and
            ' the text box, minus 130 on X. For example, a form at (300,200), a group at (10,20),
            ' a tab at (4,4) and a box at (6,26) give Lx 190 and Ly 250.
            ht_PUB_tmp.Item("Lx") = Me.Location.X
            ht_PUB_tmp.Item("Ly") = Me.Location.Y

            ht_PUB_tmp.Item("Lx") = ht_PUB_tmp.Item("Lx") + Me.GroupBox1.Location.X
            ht_PUB_tmp.Item("Ly") = ht_PUB_tmp.Item("Ly") + Me.GroupBox1.Location.Y

            ht_PUB_tmp.Item("Lx") = ht_PUB_tmp.Item("Lx") + Me.c_TP_DET.Location.X
            ht_PUB_tmp.Item("Ly") = ht_PUB_tmp.Item("Ly") + Me.c_TP_DET.Location.Y

            ht_PUB_tmp.Item("Lx") = ht_PUB_tmp.Item("Lx") + Me.c_rt_DET_text.Location.X
            ht_PUB_tmp.Item("Ly") = ht_PUB_tmp.Item("Ly") + Me.c_rt_DET_text.Location.Y

            ht_PUB_tmp.Item("Lx") = ht_PUB_tmp.Item("Lx") - 130

            frm_NOTE_edit.ShowDialog()

        Else
            db_Reader_2.Close()
            ' On this path set_edit was never set in this call (the last call removed it), so the
            ' check below reads Nothing, which converts to False, and nothing is saved.
            MsgBox("Не найдена запись N" & i_DETAL_Sel.ToString)
        End If

        ' The save runs only when the editor left set_edit True.
        If ht_PUB_tmp.Item("set_edit") Then

            ht_PUB_EX.Clear()
            ht_PUB_EX.Item("EL_IN") = i_ELEM_Sel

            ht_PUB_EX.Item("DET_IN") = i_DETAL_Sel
            ht_PUB_EX.Item("DET_TEXT") = ht_PUB_tmp.Item("txt_note_edit")

            ' DBpr__DETAL_EDIT reads EL_IN, DET_IN and DET_TEXT from ht_PUB_EX. On False, the
            ' message in ERR_COMENT is shown.
            b_Edit_New = DBpr__DETAL_EDIT(0)

            If b_Edit_New = True Then
                ' The box is updated only after a successful save, so it matches the stored text.
                c_rt_DET_text.Text = ht_PUB_tmp.Item("txt_note_edit")
            Else
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If

        End If

        ' Both keys are removed so their values cannot carry over into a later call.
        ht_PUB_tmp.Remove("txt_note_edit")
        ht_PUB_tmp.Remove("set_edit")

    End Sub

    Private Sub c_Bt_Det_Gurnal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_Det_Gurnal.Click

        ' ht_PUB_tmp is not cleared here, so any other keys it holds stay visible to the log form.
        ht_PUB_tmp.Item("det_in") = i_DETAL_Sel

        frm_DETAL_log.ShowDialog()


    End Sub

    Private Sub c_Bt_Det_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_Det_Add.Click

        pr_DET_new()

    End Sub

    ''' <summary>
    ''' A det_in of 0 tells the edit form to create a new detail. tr_in and tr2_in come from the
    ''' node keys with their first character dropped, so "T15" gives 15; CInt throws if the rest is
    ''' not numeric.
    ''' </summary>
    Private Sub pr_DET_new()

        ht_PUB_tmp.Clear()

        ht_PUB_tmp.Item("tr_in") = CInt(Mid(s_Node1_sel, 2))
        ht_PUB_tmp.Item("el_in") = i_ELEM_Sel
        ht_PUB_tmp.Item("det_in") = 0
        ht_PUB_tmp.Item("tr2_in") = CInt(Mid(s_Node2_sel, 2))

        frm_DETAL_edit.ShowDialog()

        ' A positive DET_IN after the dialog is stored in i_DETAL_inSL_set before the element view
        ' is rebuilt.
        If ht_PUB_EX.Item("DET_IN") > 0 Then
            i_DETAL_inSL_set = ht_PUB_EX.Item("DET_IN")
        End If

        pr_ELEM_INIT()
        c_LV_det.Focus()


    End Sub

    Private Sub c_LV_det_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_LV_det.DoubleClick
        pr_DET_edit()
    End Sub

    ''' <summary>
    ''' Clear runs before Add because Add throws on a duplicate key. With no selected detail,
    ''' nothing happens.
    ''' </summary>
    Private Sub pr_DET_edit()

        ht_PUB_tmp.Clear()

        If i_DETAL_Sel > 0 Then
            ht_PUB_tmp.Add("tr_in", CInt(Mid(s_Node1_sel, 2)))
            ht_PUB_tmp.Add("el_in", i_ELEM_Sel)
            ht_PUB_tmp.Add("det_in", i_DETAL_Sel)
            ht_PUB_tmp.Add("tr2_in", CInt(Mid(s_Node2_sel, 2)))

            frm_DETAL_edit.ShowDialog()

            ' i_DETAL_inSL_set is set to the current detail whether or not the dialog saved
            ' anything.
            i_DETAL_inSL_set = i_DETAL_Sel

            pr_ELEM_INIT()
            c_LV_det.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler and c_Bt_Det_Do_Click open the same frm_DETAL_ex; they differ only in det_exe,
    ''' 0 here and 1 there.
    ''' </summary>
    Private Sub c_Bt_Det_cnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_Det_cnt.Click

        If i_DETAL_Sel > 0 Then
            ht_PUB_tmp.Clear()
            ht_PUB_tmp.Add("det_in", i_DETAL_Sel)
            ht_PUB_tmp.Add("det_exe", 0)

            frm_DETAL_ex.ShowDialog()

            i_DETAL_inSL_set = i_DETAL_Sel

            pr_ELEM_INIT()
            c_LV_det.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Same flow as c_Bt_Det_cnt_Click, but with det_exe set to 1.
    ''' </summary>
    Private Sub c_Bt_Det_Do_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_Det_Do.Click

        If i_DETAL_Sel > 0 Then
            ht_PUB_tmp.Clear()
            ht_PUB_tmp.Add("det_in", i_DETAL_Sel)
            ht_PUB_tmp.Add("det_exe", 1)

            frm_DETAL_ex.ShowDialog()

            i_DETAL_inSL_set = i_DETAL_Sel

            pr_ELEM_INIT()
            c_LV_det.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The detail is deleted and the element view refreshed only when the user answers Yes.
    ''' </summary>
    Private Sub c_Bt_Det_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_Det_Delete.Click
        Dim MyNewVar As Windows.Forms.DialogResult
        MyNewVar = MessageBox.Show("Удалить ДЕТАЛЬ ?!", "  ! ?? !", System.Windows.Forms.MessageBoxButtons.YesNo)

        If MyNewVar = System.Windows.Forms.DialogResult.Yes Then

            pr_DET_Del(i_DETAL_Sel)
            pr_ELEM_INIT()
        End If

    End Sub

    ''' <summary>
    ''' An id of 0 returns before ht_PUB_EX is touched. DET_IN is taken from i_DETAL_Sel, which
    ''' equals the argument for the one caller here.
    ''' </summary>
    Private Sub pr_DET_Del(ByVal i_Det_Delete As Long)

        If i_Det_Delete = 0 Then
            Exit Sub
        End If

        ht_PUB_EX.Clear()

        ht_PUB_EX.Item("DET_IN") = i_DETAL_Sel

        GUR_T8(0)


        ' An empty ERR_COMENT after GUR_T8 is treated as success; any other text is shown as an
        ' error.
        If ht_PUB_EX.Item("ERR_COMENT") = "" Then

        Else
            MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If


    End Sub

    ''' <summary>
    ''' SK_Reg 1 is set before the housing picker opens. The chosen name comes back in SK_SEL and is
    ''' saved by GUR_T2 from det_in, el_in and det_krp.
    ''' </summary>
    Private Sub c_bt_KRP_sel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_bt_KRP_sel.Click
        Dim s_Korp As String

        ht_PUB_tmp.Item("SK_Reg") = 1

        frm_SPR_korpus_2.ShowDialog()
        ' If SK_SEL is missing, the late-bound compare treats Nothing as "", so the case is
        ' handled like a cancel.
        If ht_PUB_tmp.Item("SK_SEL") = "" Then
        Else
            s_Korp = ht_PUB_tmp.Item("SK_SEL")


            ht_PUB_tmp.Clear()

            ht_PUB_tmp.Item("det_in") = i_DETAL_Sel
            ht_PUB_tmp.Item("el_in") = i_ELEM_Sel
            ht_PUB_tmp.Item("det_krp") = s_Korp

            GUR_T2()

            If ht_PUB_EX.Item("ERR_COMENT") = "" Then
            Else
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If


        ' The panel is reloaded in both cases, so s_DETAL_KRP_name reflects what is stored.
        DETAL_POPULATE()


        If IsNothing(c_LV_det.FocusedItem) Then
            Exit Sub
        End If

        ' Column 3 of the focused list row is patched so the list shows the new housing without a
        ' full rebuild.
        c_LV_det.FocusedItem.SubItems(3).Text = s_DETAL_KRP_name



    End Sub

    ''' <summary>
    ''' Collects up to three images (small, big, second big) under prefixes 1_, 2_ and 3_, each with
    ''' file (_f), path (_p) and note (_n); all three share Krp_note.
    ''' </summary>
    Private Sub c_pb_KRP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_pb_KRP.DoubleClick

        ht_PUB_tmp.Clear()

        db_KRP_Command.CommandText = "SELECT * FROM Korp WHERE krp_name = ? OR krp_name_2 = ? OR krp_name_3 = ? "
        db_KRP_Command.Parameters.Clear()
        db_KRP_Command.Parameters.AddWithValue("@n1", s_DETAL_KRP_name)
        db_KRP_Command.Parameters.AddWithValue("@n2", s_DETAL_KRP_name)
        db_KRP_Command.Parameters.AddWithValue("@n3", s_DETAL_KRP_name)
        db_KRP_Reader = db_KRP_Command.ExecuteReader
        If db_KRP_Reader.Read Then

            If IsDBNull(db_KRP_Reader.Item("Krp_IMG_small")) Then
            Else
                ht_PUB_tmp.Add("1_f", db_KRP_Reader.Item("Krp_IMG_small"))
                ht_PUB_tmp.Add("1_p", s_KRP_PIC_path)
                If IsDBNull(db_KRP_Reader.Item("Krp_note")) Then
                    ht_PUB_tmp.Add("1_n", "")
                Else
                    ht_PUB_tmp.Add("1_n", db_KRP_Reader.Item("Krp_note"))
                End If
            End If

            If IsDBNull(db_KRP_Reader.Item("Krp_IMG_big")) Then
            Else
                ht_PUB_tmp.Add("2_f", db_KRP_Reader.Item("Krp_IMG_big"))
                ht_PUB_tmp.Add("2_p", s_KRP_PIC_path)
                If IsDBNull(db_KRP_Reader.Item("Krp_note")) Then
                    ht_PUB_tmp.Add("2_n", "")
                Else
                    ht_PUB_tmp.Add("2_n", db_KRP_Reader.Item("Krp_note"))
                End If
            End If


            If IsDBNull(db_KRP_Reader.Item("Krp_IMG_2_big")) Then
            Else
                ht_PUB_tmp.Add("3_f", db_KRP_Reader.Item("Krp_IMG_2_big"))
                ht_PUB_tmp.Add("3_p", s_KRP_PIC_path)
                If IsDBNull(db_KRP_Reader.Item("Krp_note")) Then
                    ht_PUB_tmp.Add("3_n", "")
                Else
                    ht_PUB_tmp.Add("3_n", db_KRP_Reader.Item("Krp_note"))
                End If
            End If


        End If
        db_KRP_Reader.Close()
        db_KRP_Command.Parameters.Clear()

        ' With no matching housing or all image columns null, Count stays 0 and no viewer opens.
        If ht_PUB_tmp.Count > 0 Then
            frm_PIC_SHOW1.ShowDialog()
        End If



    End Sub


    ''' <summary>
    ''' sub_MR_read runs first so that ht_MR holds current marker settings. Rows 4 and 5 of the
    ''' element list and rows 6 and 7 of the detail list get a label and a visible button when
    ''' enabled, or grey cells and a hidden button when not.
    ''' </summary>
    Private Sub pr_Set_MR()

        sub_MR_read()

        With c_LV_el_sved

            If ht_MR.Item("EM1_set") Then
                .Items(4).SubItems(1).Text = "M1:" & ht_MR.Item("EM1_name")
                .Items(4).SubItems(2).Text = " "
                c_Bt_UE1.Visible = True

            Else
                .Items(4).SubItems(1).Text = "M1: -"
                .Items(4).SubItems(2).Text = " "
                .Items(4).SubItems(1).BackColor = Color.Gainsboro
                .Items(4).SubItems(2).BackColor = Color.Gainsboro
                c_Bt_UE1.Visible = False

            End If


            If ht_MR.Item("EM2_set") Then
                .Items(5).SubItems(1).Text = "M2:" & ht_MR.Item("EM2_name")
                .Items(5).SubItems(2).Text = " "
                c_Bt_UE2.Visible = True
            Else
                .Items(5).SubItems(1).Text = "M2: -"
                .Items(5).SubItems(2).Text = " "
                .Items(5).SubItems(1).BackColor = Color.Gainsboro
                .Items(5).SubItems(2).BackColor = Color.Gainsboro
                c_Bt_UE2.Visible = False
            End If
        End With


        With c_LV_det_sved

            If ht_MR.Item("DM1_set") Then
                .Items(6).SubItems(1).Text = "M1:" & ht_MR.Item("DM1_name")
                .Items(6).SubItems(2).Text = " "
                c_Bt_UD1.Visible = True

            Else
                .Items(6).SubItems(1).Text = "M1: -"
                .Items(6).SubItems(2).Text = " "
                .Items(6).SubItems(1).BackColor = Color.Gainsboro
                .Items(6).SubItems(2).BackColor = Color.Gainsboro
                c_Bt_UD1.Visible = False

            End If


            If ht_MR.Item("DM2_set") Then
                .Items(7).SubItems(1).Text = "M2:" & ht_MR.Item("DM2_name")
                .Items(7).SubItems(2).Text = " "
                c_Bt_UD2.Visible = True
            Else
                .Items(7).SubItems(1).Text = "M2: -"
                .Items(7).SubItems(2).Text = " "
                .Items(7).SubItems(1).BackColor = Color.Gainsboro
                .Items(7).SubItems(2).BackColor = Color.Gainsboro
                c_Bt_UD2.Visible = False
            End If
        End With


    End Sub

    ''' <summary>
    ''' Element codes EM1 and EM2 query Marker_E with Element_mr; detail codes DM1 and DM2 query
    ''' Marker_D with Detal_mr. Any other code leaves CommandText empty.
    ''' </summary>
    Private Function fn_S_MR_read(ByVal s_MR As String, ByVal EL_DET_in As Integer) As String

        fn_S_MR_read = ""

        db_Command_2.CommandText = ""

        If s_MR = "EM1" Or s_MR = "EM2" Then
            db_Command_2.CommandText = "SELECT * FROM Marker_E, Element_mr WHERE m_in = mr_in AND ed_in = " & EL_DET_in.ToString & " AND m_un = '" & s_MR & "' "
        End If


        If s_MR = "DM1" Or s_MR = "DM2" Then
            db_Command_2.CommandText = "SELECT * FROM Marker_D, Detal_mr WHERE m_in = mr_in AND ed_in = " & EL_DET_in.ToString & " AND m_un = '" & s_MR & "' "
        End If

        db_Reader_2 = db_Command_2.ExecuteReader

        ' Each m_km value is followed by the separator " \ ", so values "A" and "B" build "A \ B \
        ' ".
        Do While db_Reader_2.Read
            fn_S_MR_read = fn_S_MR_read & db_Reader_2.Item("m_km") & " \ "

        Loop

        db_Reader_2.Close()

        ' Any non-empty result ends with the three-character separator, which is cut off: "A \ B \
        ' " becomes "A \ B". No rows leave "".
        If Len(fn_S_MR_read) > 2 Then
            fn_S_MR_read = Mid(fn_S_MR_read, 1, Len(fn_S_MR_read) - 3)
        End If

    End Function


    ''' <summary>
    ''' Element marker buttons pass the code, MR_reg 1 and the element id, then rebuild the element
    ''' view; they do nothing when no element is selected.
    ''' </summary>
    Private Sub c_Bt_U1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_UE1.Click
        If i_ELEM_Sel = 0 Then Exit Sub

        ht_PUB_tmp.Clear()

        ht_PUB_tmp.Item("MR_kod") = "EM1"
        ht_PUB_tmp.Item("MR_reg") = 1
        ht_PUB_tmp.Item("ed_in") = i_ELEM_Sel

        frm_Spr_uk.ShowDialog()

        pr_ELEM_INIT()

    End Sub

    Private Sub c_Bt_U2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_UE2.Click
        If i_ELEM_Sel = 0 Then Exit Sub

        ht_PUB_tmp.Clear()

        ht_PUB_tmp.Item("MR_kod") = "EM2"
        ht_PUB_tmp.Item("MR_reg") = 1
        ht_PUB_tmp.Item("ed_in") = i_ELEM_Sel

        frm_Spr_uk.ShowDialog()

        pr_ELEM_INIT()

    End Sub


    ''' <summary>
    ''' Detail marker buttons pass the detail id and refresh through pr_DETAL_INIT instead of
    ''' pr_ELEM_INIT.
    ''' </summary>
    Private Sub c_Bt_UD1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_UD1.Click

        If i_DETAL_Sel = 0 Then Exit Sub

        ht_PUB_tmp.Clear()

        ht_PUB_tmp.Item("MR_kod") = "DM1"
        ht_PUB_tmp.Item("MR_reg") = 1
        ht_PUB_tmp.Item("ed_in") = i_DETAL_Sel

        frm_Spr_uk.ShowDialog()

        pr_DETAL_INIT()

    End Sub

    Private Sub c_Bt_UD2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_Bt_UD2.Click

        If i_DETAL_Sel = 0 Then Exit Sub

        ht_PUB_tmp.Clear()

        ht_PUB_tmp.Item("MR_kod") = "DM2"
        ht_PUB_tmp.Item("MR_reg") = 1
        ht_PUB_tmp.Item("ed_in") = i_DETAL_Sel

        frm_Spr_uk.ShowDialog()

        pr_DETAL_INIT()

    End Sub

    ''' <summary>
    ''' This routine has no Handles clause. It adds a file and repopulates the file list only while
    ''' element tab index 3 is selected.
    ''' </summary>
    Private Sub CM_PIC_m1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If c_TP_EL.SelectedIndex = 3 Then             'Файлы
            pr_FIL_ADD()
            c_LV_el_files_POPULATE()


        Else

        End If


    End Sub


End Class
