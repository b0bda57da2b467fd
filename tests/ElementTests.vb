Imports Kurkulator

''' <summary>
''' Elements: add / edit (job 6), delete (7), descriptions (8), markers (9), properties (11), and the
''' checks of frm_ELEM_edit and frm_SV_VAL_edit that refuse input.
''' </summary>
Public Class ElementTests

  ''' <summary>
  ''' A left double-click at (5, 5) shared by every handler raised by name; before raising it the
  ''' tests set Focused on the list item the handler should act on.
  ''' </summary>
  Private Shared ReadOnly e_Mouse As New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)

  ''' <summary>A category made through the tree's context menu, as a user makes the first one.</summary>
  Private Shared Sub NewCategory(ByVal o_Main As frm1, ByVal s_Name As String)
    ' The tree is focused first, as it is when a user opens its context menu.
    o_Main.c_tv_1.Focus()
    ' The menu click opens frm_TV_Edit, and the answer fills the node name and saves it.
    App.Answering(Sub() o_Main.KM_TR_new.PerformClick(),
           App.Dialog(Of frm_TV_Edit)(Sub(f)
                                        f.c_tb_node.Text = s_Name
                                        f.c_bt_ESave.PerformClick()
                                      End Sub))
  End Sub

  ''' <summary>
  ''' The dialog caught by the first answer of Refused; the later answers receive only the message
  ''' box, so they reach the dialog through this shared field, which allows one Refused sequence at
  ''' a time.
  ''' </summary>
  Private Shared o_Dlg As Form

  ''' <summary>
  ''' Answers for one dialog that is tried several times: each step fills it and presses its button,
  ''' each try is refused by a message box (kept in App.Messages), and after the last one the
  ''' dialog is closed. Steps run posted to the dialog, so the message box opens outside the answer.
  ''' </summary>
  Private Shared Function Refused(Of T As Form)(ByVal ParamArray ar_Steps() As Action(Of T)) As Action(Of Form)()
    ' For n steps there are n + 1 answers: the first catches the dialog, and each later one
    ' answers the message box refusing the previous step. With two steps: dialog, refusal of step
    ' 0 then step 1, refusal of step 1 then Close.
    Dim l_Answers As New Collections.Generic.List(Of Action(Of Form))
    l_Answers.Add(Sub(f)
                    o_Dlg = f
                    ' Posting the step lets the dialog finish opening first, so the message box
                    ' raised by the step becomes a separate dialog for the next answer.
                    f.BeginInvoke(Sub() ar_Steps(0)(DirectCast(f, T)))
                  End Sub)
    For i As Integer = 1 To ar_Steps.Length
      ' A copy of the loop variable, so each lambda keeps its own index instead of sharing the For
      ' variable.
      Dim i_Next As Integer = i
      l_Answers.Add(Sub(m)
                      ' Setting DialogResult on the modal message box closes it.
                      m.DialogResult = DialogResult.OK
                      If i_Next < ar_Steps.Length Then
                        o_Dlg.BeginInvoke(Sub() ar_Steps(i_Next)(DirectCast(o_Dlg, T)))
                      Else
                        ' After the last refusal the dialog is closed, which ends ShowDialog in
                        ' the code under test.
                        o_Dlg.BeginInvoke(Sub() o_Dlg.Close())
                      End If
                    End Sub)
    Next
    Return l_Answers.ToArray
  End Function

  ''' <summary>The element dialog filled as a user does: type, leave the box, save.</summary>
  Private Shared Sub Typed(ByVal f As frm_ELEM_edit, ByVal s_Name As String, ByVal s_Note As String)
    ' Focus is moved before each text is set and before the click, so focus-change handlers of the
    ' dialog run in the same order as for a user.
    f.c_tb_E_name.Focus()
    f.c_tb_E_name.Text = s_Name
    f.c_tb_E_note.Focus()
    f.c_tb_E_note.Text = s_Note
    f.c_bt_ESave.Focus()
    f.c_bt_ESave.PerformClick()
  End Sub

  ''' <summary>
  ''' Wraps Typed as the answer for one frm_ELEM_edit dialog.
  ''' </summary>
  Private Shared Function Fill(ByVal s_Name As String, ByVal s_Note As String) As Action(Of Form)
    Return App.Dialog(Of frm_ELEM_edit)(Sub(f) Typed(f, s_Name, s_Note))
  End Function

  ''' <summary>
  ''' Returns the main form with one element, noted "metal film", in a new category "Resistors"
  ''' created through the tree.
  ''' </summary>
  Private Shared Function StartWithElement(ByVal s_Name As String) As frm1
    Dim o_Main As frm1 = App.Start()
    NewCategory(o_Main, "Resistors")
    App.Answering(Sub() o_Main.c_Bt_El_add.PerformClick(), Fill(s_Name, "metal film"))
    Return o_Main
  End Function

  <Fact>
  Public Sub Element_is_added_and_then_edited()
    ' The name is padded with spaces; it is stored as "R1 10k", so the dialog trims it.
    Dim o_Main As frm1 = StartWithElement("  R1 10k  ")
    Assert.Equal("R1 10k", App.Sql("SELECT El_name FROM Element"))
    Assert.Equal("metal film", App.Sql("SELECT El_note FROM Element"))
    Assert.Equal("R1 10k", o_Main.c_LV_elem.Items(0).SubItems(1).Text)
    ' Row 1 of the element's info list shows the category name.
    Assert.Equal("Resistors", o_Main.c_LV_el_sved.Items(1).SubItems(2).Text)

    ' Double-click on the row opens the same dialog on the stored element.
    Dim s_Shown As String = Nothing
    ' The answer reads the name box before Fill overwrites it, which proves the dialog was loaded
    ' with the stored element.
    App.Answering(Sub() App.Raise(o_Main, "c_LV_elem_DoubleClick", EventArgs.Empty),
           Sub(f)
             s_Shown = DirectCast(f, frm_ELEM_edit).c_tb_E_name.Text
             Fill("R1 4.7k", "carbon")(f)
           End Sub)
    Assert.Equal("R1 10k", s_Shown)
    ' Still one row, so the edit updated the element rather than adding one.
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Element")))
    Assert.Equal("R1 4.7k", App.Sql("SELECT El_name FROM Element"))
    Assert.Equal("carbon", App.Sql("SELECT El_note FROM Element"))
    Assert.Equal("R1 4.7k", o_Main.c_LV_elem.Items(0).SubItems(1).Text)
    Assert.Equal("carbon", o_Main.c_LV_el_sved.Items(3).SubItems(2).Text)
  End Sub

  ''' <summary>A detail of the selected element, its place picked in the dialog's places tree.</summary>
  Private Shared Sub NewDetail(ByVal o_Main As frm1)
    ' The detail dialog's steps are posted, so the frm_TREE_select opened by c_bt_Tree_SEL is
    ' answered second; that answer picks the first root place and confirms, then the detail is
    ' saved.
    App.Answering(Sub() o_Main.c_Bt_Det_Add.PerformClick(),
           App.Dialog(Of frm_DETAL_edit)(Sub(f) f.BeginInvoke(Sub()
                                                                f.c_bt_Tree_SEL.PerformClick()
                                                                f.c_bt_ESave.PerformClick()
                                                              End Sub)),
           App.Dialog(Of frm_TREE_select)(Sub(f)
                                            f.c_tv_Kat_S.SelectedNode = f.c_tv_Kat_S.Nodes(0)
                                            f.c_bt_ESave.PerformClick()
                                          End Sub))
  End Sub

  <Fact>
  Public Sub Element_is_deleted_with_its_detail_only_when_confirmed()
    Dim o_Main As frm1 = StartWithElement("R1 10k")
    NewDetail(o_Main)
    ' A description is added so that the deletion is checked with detail text present.
    Note(o_Main, "c_rt_DET_text_DoubleClick", "reel of 4000")
    ' Answering the confirmation with No keeps the element.
    App.Answering(Sub() o_Main.c_Bt_El_Delete.PerformClick(), Sub(m) m.DialogResult = DialogResult.No)
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Element")))

    ' After Yes, the element and its detail rows are gone, one Detal_LOG row with dl_type 8 is
    ' written, and the lists and the detail text are emptied.
    App.Answering(Sub() o_Main.c_Bt_El_Delete.PerformClick(), App.Yes)
    Assert.Contains("Точно удальть", App.Messages(0))
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Element")))
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Detal")))
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Detal_LOG WHERE dl_type = 8")))
    Assert.Equal(0, o_Main.c_LV_elem.Items.Count)
    Assert.Equal(0, o_Main.c_LV_det.Items.Count)
    Assert.Equal("", o_Main.c_rt_DET_text.Text)
  End Sub

  ''' <summary>A description typed in the note editor that the double-click handler opens.</summary>
  Private Shared Sub Note(ByVal o_Main As frm1, ByVal s_Handler As String, ByVal s_Text As String)
    ' Raising the double-click handler opens frm_NOTE_edit, where Button2 saves the typed text.
    App.Answering(Sub() App.Raise(o_Main, s_Handler, EventArgs.Empty),
           App.Dialog(Of frm_NOTE_edit)(Sub(f)
                                          f.c_RT_edit.Text = s_Text
                                          f.Button2.PerformClick()
                                        End Sub))
  End Sub

  <Fact>
  Public Sub Descriptions_of_element_and_detail_are_edited()
    Dim o_Main As frm1 = StartWithElement("C1 100n")
    ' The trailing space is dropped both in El_text and in the shown text.
    Note(o_Main, "c_rt_EL_text_DoubleClick", "Ceramic X7R 50V ")
    Assert.Equal("Ceramic X7R 50V", App.Sql("SELECT El_text FROM Element"))
    Assert.Equal("Ceramic X7R 50V", o_Main.c_rt_EL_text.Text)

    NewDetail(o_Main)
    Note(o_Main, "c_rt_DET_text_DoubleClick", "reel of 4000")
    Assert.Equal("reel of 4000", App.Sql("SELECT det_text FROM Detal"))
    Assert.Equal("reel of 4000", o_Main.c_rt_DET_text.Text)
  End Sub

  ''' <summary>Two values in a marker book, and the marker switched on through the book (mode 0).</summary>
  Private Shared Sub NewMarker(ByVal o_Main As frm1, ByVal s_Kod As String, ByVal s_Tabl As String, ByVal o_Menu As ToolStripMenuItem)
    ' Adds the values "NEW" and "OLD" in that order, so "OLD" is the second value of a new book
    ' and is the one Mark picks.
    For Each s_Km As String In {"NEW", "OLD"}
      ' The shared table is cleared before each call, so no key from an earlier call leaks into
      ' the next; on failure ERR_COMENT becomes the assertion message.
      ht_PUB_EX.Clear()
      ht_PUB_EX("MR_SPR_TABL") = s_Tabl
      ht_PUB_EX("MR_UN") = s_Kod
      ht_PUB_EX("MR_KM") = s_Km
      ht_PUB_EX("MR_TXT") = s_Km & " stock"
      Assert.True(DBpr__MR_SPR_NEW(0), CStr(ht_PUB_EX("ERR_COMENT")))
    Next
    ' The menu item opens frm_Spr_uk; checking c_cb_UK_set and pressing OK switches the marker on,
    ' after which its button is visible.
    App.Answering(Sub() o_Menu.PerformClick(), App.Dialog(Of frm_Spr_uk)(Sub(f)
                                                                 f.c_cb_UK_set.Checked = True
                                                                 f.c_Bt_OK.PerformClick()
                                                               End Sub))
  End Sub

  ''' <summary>The marker dialog (mode 1): the second value clicked, then OK.</summary>
  Private Shared ReadOnly Mark As Action(Of Form) = App.Dialog(Of frm_Spr_uk)(Sub(f)
                                                                                 ' The item is focused before the click is raised, so
                                                                                 ' the handler takes item 1, the second value.
                                                                                 f.c_LV_UK.Items(1).Focused = True
                                                                                 App.Raise(f, "c_LV_UK_MouseClick", e_Mouse)
                                                                                 f.c_Bt_OK.PerformClick()
                                                                               End Sub)

  <Fact>
  Public Sub Element_and_detail_are_marked()
    Dim o_Main As frm1 = StartWithElement("C1 100n")
    NewMarker(o_Main, "EM1", "Marker_E", o_Main.menu_2_2)
    Assert.True(o_Main.c_Bt_UE1.Visible)
    App.Answering(Sub() o_Main.c_Bt_UE1.PerformClick(), Mark)
    ' mr_in 2 is the row of "OLD", which the info list also shows.
    Assert.Equal(2, CInt(App.Sql("SELECT mr_in FROM Element_MR WHERE ed_in = 1")))
    Assert.Equal("OLD", o_Main.c_LV_el_sved.Items(4).SubItems(2).Text)

    ' The second marker shares Element_MR: marking with it, or clearing it, leaves the first's mark.
    NewMarker(o_Main, "EM2", "Marker_E", o_Main.menu_2_3)
    App.Answering(Sub() o_Main.c_Bt_UE2.PerformClick(), Mark)
    ' The sum of 6 is EM1's mark 2 plus EM2's mark, so EM2's "OLD" has 4, its two values following
    ' EM1's two in Marker_E.
    Assert.Equal(6, CInt(App.Sql("SELECT Sum(mr_in) FROM Element_MR WHERE ed_in = 1")))
    App.Answering(Sub() o_Main.c_Bt_UE2.PerformClick(), App.Dialog(Of frm_Spr_uk)(Sub(f)
                                                                                f.c_Bt_Clear.PerformClick()
                                                                                f.c_Bt_OK.PerformClick()
                                                                              End Sub))
    ' Clearing EM2 leaves only EM1's mark of 2.
    Assert.Equal(2, CInt(App.Sql("SELECT Sum(mr_in) FROM Element_MR WHERE ed_in = 1")))
    Assert.Equal("OLD", o_Main.c_LV_el_sved.Items(4).SubItems(2).Text)

    NewDetail(o_Main)
    NewMarker(o_Main, "DM1", "Marker_D", o_Main.menu_2_4)
    App.Answering(Sub() o_Main.c_Bt_UD1.PerformClick(), Mark)
    ' Marker_D holds only DM1's two values, so "OLD" is again 2.
    Assert.Equal(2, CInt(App.Sql("SELECT mr_in FROM Detal_MR WHERE ed_in = 1")))
    Assert.Equal("OLD", o_Main.c_LV_det_sved.Items(6).SubItems(2).Text)
  End Sub

  ''' <summary>A range property in a group of its own, attached to the element through the property book.</summary>
  Private Shared Function StartWithProperty() As frm1
    Dim o_Main As frm1 = StartWithElement("C1 100n")
    ' Creates the group "Electrical" and then property "Vmax" with SK_IN 1, the group just made.
    ht_PUB_EX.Clear()
    ht_PUB_EX("SK_NAME") = "Electrical"
    Assert.True(DBpr__SVGR__ADD(0), CStr(ht_PUB_EX("ERR_COMENT")))
    ht_PUB_EX.Clear()
    ht_PUB_EX("SV_NAME_K") = "Vmax"
    ht_PUB_EX("SV_NAME_F") = "Rated voltage"
    ht_PUB_EX("SV_TYPE") = 1
    ht_PUB_EX("SV_ED") = 1
    ht_PUB_EX("U_SM") = "--"
    ht_PUB_EX("K_MN") = 0
    ht_PUB_EX("SK_IN") = 1
    Assert.True(DBpr__SV_NEW(0), CStr(ht_PUB_EX("ERR_COMENT")))

    ' The element's third tab is selected before its add button is pressed, as a user reaches it.
    o_Main.c_TP_EL.SelectedIndex = 2
    App.Answering(Sub() o_Main.c_bt_el_sv_add.PerformClick(),
           App.Dialog(Of frm_SPR_Svoistva)(Sub(f)
                                             ' The first property is focused and clicked, then
                                             ' c_b_Y attaches it.
                                             f.c_LV_sv.Items(0).Focused = True
                                             App.Raise(f, "c_LV_sv_MouseClick", e_Mouse)
                                             f.c_b_Y.PerformClick()
                                           End Sub))
    ' Item 0 is focused so that handlers raised later on c_LV_el_sv act on the attached property.
    o_Main.c_LV_el_sv.Items(0).Focused = True
    Return o_Main
  End Function

  ''' <summary>
  ''' Returns one step that fills minimum, nominal and maximum and confirms; it serves both a single
  ''' accepted try and the tries of Refused.
  ''' </summary>
  Private Shared Function Values(ByVal s_Min As String, ByVal s_X As String, ByVal s_Max As String) As Action(Of frm_SV_VAL_edit)
    Return Sub(f)
             f.c_tb_VAL_min.Text = s_Min
             f.c_tb_VAL_x.Text = s_X
             f.c_tb_VAL_max.Text = s_Max
             f.c_b_Y.PerformClick()
           End Sub
  End Function

  <Fact>
  Public Sub Property_is_attached_valued_and_removed()
    Dim o_Main As frm1 = StartWithProperty()
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Element_SV WHERE es_el_in = 1 AND es_sv_in = 1")))
    Assert.Equal("Vmax", o_Main.c_LV_el_sv.Items(0).SubItems(1).Text)

    App.Answering(Sub() App.Raise(o_Main, "c_LV_el_sv_MouseDoubleClick", e_Mouse),
           App.Dialog(Of frm_SV_VAL_edit)(Values("10", "50.5", "100")))
    Assert.Equal(50.5, CDbl(App.Sql("SELECT es_val_x FROM Element_SV")))
    ' The list shows the nominal 50.5 as "50,5", with a comma.
    Assert.Equal("10 - 50,5 - 100", o_Main.c_LV_el_sv.Items(0).SubItems(2).Text)

    ' Focusing and clicking the row selects it for the delete button; App.Yes then confirms.
    o_Main.c_LV_el_sv.Items(0).Focused = True
    App.Raise(o_Main, "c_LV_el_sv_MouseClick", e_Mouse)
    App.Answering(Sub() o_Main.c_bt_el_sv_del.PerformClick(), App.Yes)
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Element_SV")))
    Assert.Equal(0, o_Main.c_LV_el_sv.Items.Count)
  End Sub

  <Fact>
  Public Sub Element_dialog_refuses_empty_duplicate_and_uncategorised_names()
    Dim o_Main As frm1 = StartWithElement("R1 10k")
    ' A name of spaces is refused as empty, and the existing name "R1 10k" as a duplicate.
    App.Answering(Sub() o_Main.c_Bt_El_add.PerformClick(),
           Refused(Of frm_ELEM_edit)(Sub(f) Typed(f, "   ", "empty"),
                                     Sub(f) Typed(f, "R1 10k", "same name")))
    Assert.Equal({"Введите наименование !", "ERR-009 - Дубликат. Элемент с таким наименованием существует."}, App.Messages)

    App.Answering(Sub() o_Main.c_Bt_El_add.PerformClick(), Fill("C1 100n", ""))
    App.Answering(Sub() App.Raise(o_Main, "c_LV_elem_DoubleClick", EventArgs.Empty),
           Refused(Of frm_ELEM_edit)(Sub(f) Typed(f, "R1 10k", "renamed onto the other")))
    ' App.Messages holds only this call's message: renaming the other element onto "R1 10k" is a
    ' duplicate too.
    Assert.Equal({"ERR-009 - Дубликат. Элемент с таким наименованием существует."}, App.Messages)

    ' A new element with no category given (el_Kat 0) is refused too.
    ht_PUB_tmp.Clear()
    ht_PUB_tmp("el_in") = 0
    ht_PUB_tmp("el_Kat") = 0
    ' The dialog's default instance is shown directly, with only el_in and el_Kat set.
    App.Answering(Sub() Kurkulator.My.MyProject.Forms.frm_ELEM_edit.ShowDialog(),
           Refused(Of frm_ELEM_edit)(Sub(f) Typed(f, "L1 10u", "")))
    Assert.Equal({"Укажите категорию !"}, App.Messages)
    ' The shared table is cleared so that these keys do not reach later code.
    ht_PUB_tmp.Clear()

    ' None of the refused tries changed the two stored names.
    Assert.Equal({"R1 10k", "C1 100n"}, {App.Sql("SELECT El_name FROM Element WHERE El_in = 1"), App.Sql("SELECT El_name FROM Element WHERE El_in = 2")})
    Assert.Equal(2, CInt(App.Sql("SELECT Count(*) FROM Element")))
  End Sub

  <Fact>
  Public Sub Value_dialog_refuses_text_and_misordered_range()
    Dim o_Main As frm1 = StartWithProperty()
    ' The four tries are refused in turn: "abc" is not a number, minimum 200 exceeds maximum 100
    ' (the empty nominal is let through), nominal 150 exceeds 100, and nominal 50 is below minimum
    ' 60.
    App.Answering(Sub() App.Raise(o_Main, "c_LV_el_sv_MouseDoubleClick", e_Mouse),
           Refused(Of frm_SV_VAL_edit)(Values("60", "abc", "100"),
                                       Values("200", "", "100"),
                                       Values("10", "150", "100"),
                                       Values("60", "50", "100")))
    Assert.Equal({"Нужно ввести число.", "'МИНИМ' больше  'МАКС.'", "'НОМИНАЛ' больше  'МАКС.'", "'НОМИНАЛ' меньше  'МИНИМ.'"}, App.Messages)
    ' es_val_max is still 0, so no refused try saved anything.
    Assert.Equal(0.0, CDbl(App.Sql("SELECT es_val_max FROM Element_SV")))
  End Sub

End Class
