Imports Kurkulator

''' <summary>
''' One test for each fault that was mended in place, run through the job the fault
''' broke: stale keys in descriptions, the category delete, issue journaling, the journal trim, the
''' journal filters, an element cost of 1000 or more, an emptied number property, marker order,
''' detail marker columns and the units book.
''' </summary>
Public Class RegressionTests

  ''' <summary>
  ''' A left-button single click at (5, 5) with no wheel movement, shared by every mouse handler
  ''' these tests raise on list views.
  ''' </summary>
  Private Shared ReadOnly e_Mouse As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)

  ''' <summary>
  ''' Depth-first search that checks a node before its children and its children before its later
  ''' siblings, so with duplicate names the first in that order wins; gives Nothing when no node has
  ''' the text.
  ''' </summary>
  Private Shared Function FindNode(ByVal o_Nodes As TreeNodeCollection, ByVal s_Text As String) As TreeNode
    For Each o_Node As TreeNode In o_Nodes
      If o_Node.Text = s_Text Then Return o_Node
      Dim o_Found As TreeNode = FindNode(o_Node.Nodes, s_Text)
      If o_Found IsNot Nothing Then Return o_Found
    Next
    Return Nothing
  End Function

  ''' <summary>A category made through the tree's context menu, under the selected one when s_Parent is given.</summary>
  Private Shared Sub NewCategory(ByVal o_Main As frm1, ByVal s_Name As String, Optional ByVal s_Parent As String = Nothing)
    ' With no s_Parent, TreeMenu gets Nothing instead of a node; a parent name missing from the
    ' tree also gives Nothing through FindNode.
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, If(s_Parent Is Nothing, Nothing, FindNode(o_Main.c_tv_1.Nodes, s_Parent)), o_Main.KM_TR_new),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               ' The name typed here is the one SelectCategory and
                                               ' FindNode later look for by exact text.
                                               f.c_tb_node.Text = s_Name
                                               f.c_bt_ESave.PerformClick()
                                             End Sub))
  End Sub

  Private Shared Sub SelectCategory(ByVal o_Main As frm1, ByVal s_Name As String)
    ' A name not in the tree sets SelectedNode to Nothing; DoEvents then processes the window
    ' messages the selection change queued before the test goes on.
    o_Main.c_tv_1.SelectedNode = FindNode(o_Main.c_tv_1.Nodes, s_Name)
    Application.DoEvents()
  End Sub

  ''' <summary>The element dialog filled as a user does: type, leave the box, save.</summary>
  Private Shared Function FillElement(ByVal s_Name As String, ByVal s_Note As String) As Action(Of Form)
    Return App.Dialog(Of frm_ELEM_edit)(Sub(f)
                                          ' Each box gets focus before it is typed in, and the
                                          ' save button before it is clicked, so focus leaves each
                                          ' box the way it does for a user and any Leave or
                                          ' Validating handler on it runs.
                                          f.c_tb_E_name.Focus()
                                          f.c_tb_E_name.Text = s_Name
                                          f.c_tb_E_note.Focus()
                                          f.c_tb_E_note.Text = s_Note
                                          f.c_bt_ESave.Focus()
                                          f.c_bt_ESave.PerformClick()
                                        End Sub)
  End Function

  Private Shared Sub AddElement(ByVal o_Main As frm1, ByVal s_Name As String)
    ' The note is the name with " note" appended, so element "B" gets "B note", which the
    ' description test expects.
    App.Answering(Sub() o_Main.c_Bt_El_add.PerformClick(), FillElement(s_Name, s_Name & " note"))
  End Sub

  ''' <summary>Fresh databases, a category "R" with the place "Склад", and one element "R" selected.</summary>
  Private Shared Function StartWithElement() As frm1
    Dim o_Main As frm1 = App.Start()
    NewCategory(o_Main, "R")
    SelectCategory(o_Main, "R")
    ' The first node of the places tree is chosen before the element is added.
    o_Main.c_tv_2.SelectedNode = o_Main.c_tv_2.Nodes(0)
    AddElement(o_Main, "R")
    Return o_Main
  End Function

  Private Shared Sub SelectElement(ByVal o_Main As frm1, ByVal s_Name As String)
    Dim o_Item As ListViewItem = o_Main.c_LV_elem.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = s_Name)
    o_Main.c_LV_elem.Focus()
    o_Item.Focused = True
    o_Item.Selected = True
    Application.DoEvents()
  End Sub

  ''' <summary>The note editor answered with a new text and saved.</summary>
  Private Shared Function Note(ByVal s_Text As String) As Action(Of Form)
    Return App.Dialog(Of frm_NOTE_edit)(Sub(f)
                                          ' The whole text is replaced, not appended, and Button2
                                          ' is the button that saves it.
                                          f.c_RT_edit.Text = s_Text
                                          f.Button2.PerformClick()
                                        End Sub)
  End Function

  ' The description save took the keys an element edit had left in ht_PUB_EX, and the
  ' element edit took those a description save had left.
  <Fact>
  Public Sub Element_description_save_after_editing_another_element_changes_only_its_text()
    Dim o_Main As frm1 = StartWithElement()
    AddElement(o_Main, "B")
    SelectElement(o_Main, "R")
    ' Renaming R to A through its edit dialog leaves that edit's keys in ht_PUB_EX before B's
    ' description is saved.
    App.Answering(Sub() App.Raise(o_Main, "c_LV_elem_DoubleClick", EventArgs.Empty), FillElement("A", "a note"))

    SelectElement(o_Main, "B")
    App.Answering(Sub() App.Raise(o_Main, "c_rt_EL_text_DoubleClick", EventArgs.Empty), Note("about B"))
    Assert.Equal("about B", o_Main.c_rt_EL_text.Text)
    ' With only A and B in the table, the filter picks B's row; name, note and text are joined so
    ' one comparison covers all three.
    Assert.Equal("B|B note|about B", App.Sql("SELECT El_name || '|' || El_note || '|' || El_text FROM Element WHERE El_name <> 'A'"))

    SelectElement(o_Main, "A")
    App.Answering(Sub() App.Raise(o_Main, "c_LV_elem_DoubleClick", EventArgs.Empty), FillElement("A2", "a note"))
    ' In SQLite, NULL <> 'about B' is not true, so this count is 1 only when A2's text is non-NULL
    ' and is not B's description.
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Element WHERE El_name = 'A2' AND El_text <> 'about B'")))
  End Sub

  ' The detail description save took the suffix, place, price and count of the detail saved before.
  <Fact>
  Public Sub Detail_description_save_after_another_detail_changes_only_its_text()
    Dim o_Main As frm1 = StartWithElement()
    ' The second argument ends up as det_price, as the price asserts below check: 2 for 10k and 3
    ' for 4k7.
    AddDetail(o_Main, "10k", "2")
    AddDetail(o_Main, "4k7", "3")

    SelectDetail(o_Main, 0)
    App.Answering(Sub() App.Raise(o_Main, "c_rt_DET_text_DoubleClick", EventArgs.Empty), Note("first"))
    ' The second detail's description is saved right after the first one's, so any fields carried
    ' over would land on detail 2.
    SelectDetail(o_Main, 1)
    App.Answering(Sub() App.Raise(o_Main, "c_rt_DET_text_DoubleClick", EventArgs.Empty), Note("second"))

    Assert.Equal("10k|first", App.Sql("SELECT det_name2 || '|' || det_text FROM Detal WHERE det_in = 1"))
    ' Detail 1 keeps its own price of 2 and does not take 3 from the detail saved after it.
    Assert.Equal(2D, CDec(App.Sql("SELECT det_price FROM Detal WHERE det_in = 1")))
    Assert.Equal("4k7|second", App.Sql("SELECT det_name2 || '|' || det_text FROM Detal WHERE det_in = 2"))
    Assert.Equal(3D, CDec(App.Sql("SELECT det_price FROM Detal WHERE det_in = 2")))
  End Sub

  ' The category delete walked the places tree and used the key list of an earlier selection.
  <Fact>
  Public Sub Deleting_a_category_with_this_node_only_removes_its_subtree_and_elements()
    App.Start()
    AddNode("Tree", 1, "P", 0, 1)
    AddNode("Tree", 2, "Q", 0, 1)
    ' C is given 1 in the parent slot, so E, added in C, belongs to P's subtree while Q stays a
    ' separate top-level node.
    AddNode("Tree", 3, "C", 1, 2)
    TreeTestDb.AddElement(1, "E", 3, 0)
    Dim o_Main As frm1 = App.Restart()
    o_Main.c_CBox1.Checked = True
    ' Q is selected before P so that P's delete follows the selection of a different category.
    SelectCategory(o_Main, "Q")
    SelectCategory(o_Main, "P")
    ' The two Yes answers go to the two confirmations in the order they appear, and the second one
    ' is the question that names P.
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, FindNode(o_Main.c_tv_1.Nodes, "P"), o_Main.KM_TR_del), App.Yes, App.Yes)

    Assert.Equal(" Удалить категорию P ??? ", App.Messages(1))
    ' Only Q should remain among tree rows with a non-negative parent, so P and its child C are
    ' both gone.
    Assert.Equal("Q", App.Sql("SELECT group_concat(Tr_name) FROM Tree WHERE Tr_in_parent >= 0"))
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Element")))
    ' The tree control on screen must agree with the table and list Q alone at the top.
    Assert.Equal("Q", String.Join(",", o_Main.c_tv_1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
  End Sub

  ' An issue was journaled as a receipt without its amount; the journal's detail
  ' filter ran into the next clause.
  <Fact>
  Public Sub Issue_is_journaled_with_its_amount_and_the_journal_filters_combine()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "2")
    Receive(o_Main, Function(f) f.bt_Pl_10)
    ' One Receive call with three Min_1 presses: the count goes 0 + 10 − 3 = 7, and the newest
    ' journal row carries the whole −3 with type 4.
    Receive(o_Main, Function(f) f.bt_Min_1, Function(f) f.bt_Min_1, Function(f) f.bt_Min_1)

    Assert.Equal("7", o_Main.c_LV_det.Items(0).SubItems(2).Text)
    ' dl_in descending puts the newest row first.
    Assert.Equal(4, CInt(App.Sql("SELECT dl_type FROM Detal_LOG ORDER BY dl_in DESC")))
    Assert.Equal(-3.0, CDbl(App.Sql("SELECT dl_cnt_edit FROM Detal_LOG ORDER BY dl_in DESC")))
    Assert.Equal("Расход. Деталь(пакет) : N 1 {R10k} -3", App.Sql("SELECT dl_zap FROM Detal_LOG ORDER BY dl_in DESC"))

    Dim l_Shown As New Collections.Generic.List(Of String)
    App.Answering(Sub() o_Main.c_Bt_Det_Gurnal.PerformClick(),
                  App.Dialog(Of frm_DETAL_log)(Sub(f)
                                                 ' Try/Finally closes the journal through its quit
                                                 ' button even when a step throws, so the dialog is
                                                 ' never left open.
                                                 Try
                                                   l_Shown.Add(f.c_BT_fin.Text & " " & f.c_LV_log.Items.Count)
                                                   ' With this box checked, the column of every listed
                                                   ' row joins to "4", so exactly one row of type 4
                                                   ' remains.
                                                   f.c_CB3.Checked = True
                                                   l_Shown.Add(String.Join(",", f.c_LV_log.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text)))
                                                   ' The text filter "10k" is applied on top of the
                                                   ' checkbox filter; the assert expects one row and a
                                                   ' label of "1".
                                                   f.c_tb_Dtxt.Text = "10k"
                                                   f.c_BT_ftxt.PerformClick()
                                                   l_Shown.Add(f.c_LV_log.Items.Count & " " & f.c_lb_sel.Text)
                                                 Finally
                                                   f.c_bt_LQuit.PerformClick()
                                                 End Try
                                               End Sub))
    Assert.Equal({"Включен 3", "4", "1 1"}, l_Shown.ToArray)
  End Sub

  ' The trim entry written at start-up with more than 10000 journal rows had no name.
  <Fact>
  Public Sub Start_with_a_full_journal_trims_200_rows_and_journals_it()
    App.Start()
    ' A recursive CTE produces i = 1 to 10001, one more than 10000 rows, each of type 3 with text
    ' 'x'.
    App.Sql("INSERT INTO Detal_LOG (dl_in, dl_time, dl_type, dl_zap) WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10001) SELECT i, Now(), 3, 'x' FROM n")

    ' Setting a My.Forms default instance to Nothing disposes it, so the next access builds a new
    ' main window and its start-up code runs again.
    Kurkulator.My.MyProject.Forms.frm1 = Nothing
    App.Answering(Sub() Kurkulator.My.MyProject.Forms.frm1.Show(), App.Ok, App.Ok)

    Assert.Equal("Переполнение журнала! Удалено 200 записей.", App.Messages(1))
    ' 10001 rows minus the 200 trimmed leaves 9801, and the one trim entry makes 9802.
    Assert.Equal(9802, CInt(App.Sql("SELECT Count(*) FROM Detal_LOG")))
    Assert.Equal("10|Удаление 200|Переполнение: Удалено 200 старых записей.", App.Sql("SELECT dl_type || '|' || dl_det_name || '|' || dl_zap FROM Detal_LOG ORDER BY dl_in DESC"))
  End Sub

  ' A total of 1000 or more was written into the SQL with a digit group separator.
  <Fact>
  Public Sub Element_cost_of_1000_or_more_is_saved()
    Dim o_Main As frm1 = StartWithElement()
    ' The price "12,5" uses a decimal comma; ten +10 presses give 100 pieces, and 100 × 12.5 =
    ' 1250, which is past 1000.
    AddDetail(o_Main, "10k", "12,5")
    Receive(o_Main, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10,
                Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_10)

    Assert.Equal(1250D, CDec(App.Sql("SELECT el_cost FROM Element")))
    ' The summary row shows the count and the cost with two decimals and no digit group separator.
    Assert.Equal("100 дет. \  1250.00", o_Main.c_LV_el_sved.Items(2).SubItems(2).Text)
  End Sub

  ' An emptied number value was saved as 1 (VariantType.Null).
  <Fact>
  Public Sub Emptying_a_number_property_value_saves_null()
    Dim o_Main As frm1 = StartWithElement()
    ' ht_PUB_EX is cleared before each call so that no keys from the earlier call reach the next
    ' one.
    ht_PUB_EX.Clear()
    ht_PUB_EX("SK_NAME") = "Общие"
    Assert.True(DBpr__SVGR__ADD(0))
    ht_PUB_EX.Clear()
    ht_PUB_EX("SV_NAME_K") = "R"
    ht_PUB_EX("SV_NAME_F") = "Сопротивление"
    ht_PUB_EX("SV_TYPE") = 0
    ht_PUB_EX("SV_ED") = 1
    ht_PUB_EX("U_SM") = "--"
    ht_PUB_EX("K_MN") = 0
    ' Relies on the group just added having key 1 in the fresh databases.
    ht_PUB_EX("SK_IN") = 1
    Assert.True(DBpr__SV_NEW(0), CStr(ht_PUB_EX("ERR_COMENT")))
    o_Main.c_TP_EL.SelectedTab = o_Main.t_TPE_3
    Application.DoEvents()

    App.Answering(Sub() o_Main.c_bt_el_sv_add.PerformClick(),
                  App.Dialog(Of frm_SPR_Svoistva)(Sub(f)
                                                    ' The first property in the book is focused and
                                                    ' clicked, then confirmed, so it is added to element
                                                    ' R.
                                                    f.c_LV_sv.Items(0).Focused = True
                                                    App.Raise(f, "c_LV_sv_MouseClick", e_Mouse)
                                                    f.c_b_Y.PerformClick()
                                                  End Sub))
    Dim SetValue = Sub(s_Value As String)
                     o_Main.c_LV_el_sv.Items(0).Focused = True
                     App.Answering(Sub() App.Raise(o_Main, "c_LV_el_sv_MouseDoubleClick", e_Mouse),
                                   App.Dialog(Of frm_SV_VAL_edit)(Sub(f)
                                                                    f.c_tb_VAL_x.Text = s_Value
                                                                    f.c_b_Y.PerformClick()
                                                                    ' Closes the editor only when the Y click left it
                                                                    ' open, so no visible dialog outlives its answer.
                                                                    If f.Visible Then f.Close()
                                                                  End Sub))
                   End Sub
    ' A decimal-comma value is shown exactly as it was typed.
    SetValue("4,7")
    Assert.Equal("4,7", o_Main.c_LV_el_sv.Items(0).SubItems(2).Text)
    SetValue("")
    Assert.True(App.Messages.Count = 0, String.Join(" | ", App.Messages))
    ' An emptied value is shown as "_", and the stored cell must be a real database NULL.
    Assert.Equal("_", o_Main.c_LV_el_sv.Items(0).SubItems(2).Text)
    Assert.True(IsDBNull(App.Sql("SELECT es_val_x FROM Element_SV")))
  End Sub

  ' Deleting a marker value renumbered the rest in key order, losing the order set with Up.
  <Fact>
  Public Sub Deleting_a_marker_value_keeps_the_order_set_with_up()
    Dim o_Main As frm1 = App.Start()
    ' Each answer fills the short name and a long text built from it, then confirms.
    Dim Value = Function(s_Name As String) App.Dialog(Of frm_Spr_UK_edit)(Sub(f)
                                                                             f.c_tb_nk.Text = s_Name
                                                                             f.c_tb_nf.Text = s_Name & " text"
                                                                             f.c_b_Y.PerformClick()
                                                                           End Sub)
    Dim s_Order As String = ""
    App.Answering(Sub() o_Main.menu_2_2.PerformClick(),
                  App.Dialog(Of frm_Spr_uk)(Sub(f)
                                              For i = 1 To 3
                                                f.c_b_ADD.PerformClick()
                                                ' Disposing the default editor instance makes each
                                                ' Add open a fresh editor that takes the next queued
                                                ' answer.
                                                Kurkulator.My.MyProject.Forms.frm_Spr_UK_edit = Nothing
                                              Next
                                              f.c_b_UP.PerformClick()
                                              f.c_LV_UK.Items(0).Focused = True
                                              ' Going by the expected "C,B", Up moved C above B,
                                              ' giving A, C, B; removing row 0 (A) leaves C, B.
                                              f.c_b_REMOVE.PerformClick()
                                              s_Order = String.Join(",", f.c_LV_UK.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
                                              f.c_Bt_OK.PerformClick()
                                            End Sub),
                  Value("A"), Value("B"), Value("C"), App.Yes)
    Assert.Equal("C,B", s_Order)
    ' Sorting by m_pr before concatenating shows the renumbered priorities 1 and 2 follow the
    ' on-screen order C, B.
    Assert.Equal("C1,B2", App.Sql("SELECT group_concat(m_km || m_pr) FROM (SELECT * FROM Marker_E ORDER BY m_pr)"))
  End Sub

  ' The detail list was built before the marker settings were read, so U1/U2 never showed.
  <Fact>
  Public Sub Detail_list_shows_the_marker_columns_that_are_switched_on()
    Dim o_Main As frm1 = App.Start()
    ' Both menu items open the same marker book form, each with its own name and switch.
    For Each o_Menu As ToolStripMenuItem In {o_Main.menu_2_4, o_Main.menu_2_5}
      App.Answering(Sub() o_Menu.PerformClick(),
                    App.Dialog(Of frm_Spr_uk)(Sub(f)
                                                f.c_tb_UK_Name.Text = "Цвет"
                                                f.c_cb_UK_set.Checked = True
                                                f.c_Bt_OK.PerformClick()
                                              End Sub))
    Next
    ' A new run of the program starts with no marker settings read.
    ht_MR.Clear()
    o_Main = App.Restart()

    ' The seven fixed columns come first, then one column for each marker switched on.
    Assert.Equal("in,ДЕТАЛЬ,Кол-во,Корпус,Место,Цена,Прим,U1,U2", String.Join(",", o_Main.c_LV_det.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)))
  End Sub

  ' The units book had no Cancel and no Delete.
  <Fact>
  Public Sub Units_book_cancels_an_entry_and_deletes_a_unit()
    Dim o_Main As frm1 = App.Start()
    Dim l_Seen As New Collections.Generic.List(Of String)
    ' Joins column 1 of every row, which holds the short unit name.
    Dim Rows = Function(f As frm_SPR_unit) String.Join(",", f.c_LV_Unit.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
    App.Answering(Sub() o_Main.menu_2_8.PerformClick(),
                  App.Dialog(Of frm_SPR_unit)(Sub(f)
                                                f.c_bt_New.PerformClick()
                                                f.c_tb_Usm.Text = "V"
                                                f.c_bt_Cancel.PerformClick()
                                                ' After Cancel, only "--" is listed, Save is
                                                ' disabled, New is enabled and the short-name box is
                                                ' read-only again.
                                                l_Seen.Add(Rows(f) & " " & f.c_bt_Save.Enabled & " " & f.c_bt_New.Enabled & " " & f.c_tb_Usm.ReadOnly)

                                                f.c_bt_New.PerformClick()
                                                f.c_tb_Usm.Text = "V"
                                                f.c_tb_Uun.Text = "вольт"
                                                ' Saving with both names filled adds V after the
                                                ' existing "--" row.
                                                f.c_bt_Save.PerformClick()
                                                l_Seen.Add(Rows(f))

                                                f.c_LV_Unit.Items(1).Focused = True
                                                App.Raise(f, "c_LV_Unit_MouseClick", e_Mouse)
                                                f.c_bt_Delete.PerformClick()
                                                ' Row 1 is V; after it is deleted the short-name box
                                                ' is empty, hence the trailing space in "-- ".
                                                l_Seen.Add(Rows(f) & " " & f.c_tb_Usm.Text)
                                                f.c_bt_Exit.PerformClick()
                                              End Sub),
                  App.Yes)
    Assert.Equal({"-- False True True", "--,V", "-- "}, l_Seen.ToArray)
    Assert.Equal(" Точно удалить ? ", App.Messages(0))
    ' Only one unit is left in the table, matching the single "--" row in the list.
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Unit")))
  End Sub

End Class
