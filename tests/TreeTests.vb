Imports Kurkulator

''' <summary>Trees and rows made for the tree and element list tests, and the tree menu clicked as a user does.</summary>
Friend Module TreeTestDb
  ''' <summary>The tree menu opened by a right click on a node of a tree, then one of its items clicked.</summary>
  Public Sub TreeMenu(ByVal o_Main As frm1, ByVal o_Tree As TreeView, ByVal o_Node As TreeNode, ByVal o_Item As ToolStripMenuItem)
    ' The tree's tab is shown first, because a control on a hidden tab page cannot take focus and
    ' the menu should open over a visible tree.
    ShowTree(o_Tree)
    o_Tree.Focus()
    ' DoEvents lets the tab change and the focus change be processed before the assertion reads
    ' Focused.
    Application.DoEvents()
    Assert.True(o_Tree.Focused, o_Tree.Name & " has no focus")
    ' The right click: the mouse over the node (or below all nodes), then the menu opens there.
    Dim o_At As New Drawing.Point(5, o_Tree.ClientSize.Height - 5)
    If o_Node IsNot Nothing Then
      ' EnsureVisible scrolls the node into view so its Bounds lie inside the client area; the
      ' point 3 pixels inside its top-left corner then falls on the node itself.
      o_Node.EnsureVisible()
      o_At = New Drawing.Point(o_Node.Bounds.X + 3, o_Node.Bounds.Y + 3)
    End If
    ' The cursor is put on the same point, so any handler that reads Cursor.Position while the
    ' menu opens finds the mouse over the chosen node or the empty space.
    Cursor.Position = o_Tree.PointToScreen(o_At)
    o_Main.c_CM_tree.Show(o_Tree, o_At)
    ' The menu is closed before the item is clicked, so the item's handler runs with no menu open,
    ' as it does after a real click.
    o_Main.c_CM_tree.Close()
    o_Item.PerformClick()
  End Sub

  ''' <summary>The tab of the tree opened: the places tree is on the second tab.</summary>
  Public Sub ShowTree(ByVal o_Tree As TreeView)
    ' The tree's parent is its TabPage and that page's parent is the TabControl; any other layout
    ' makes DirectCast throw InvalidCastException.
    DirectCast(o_Tree.Parent.Parent, TabControl).SelectedTab = DirectCast(o_Tree.Parent, TabPage)
    Application.DoEvents()
  End Sub

  ''' <summary>Clicks Save of the node dialog; a dialog that stays open (refused) is closed so no test hangs.</summary>
  Public Sub SaveNode(ByVal f As frm_TV_Edit)
    f.c_bt_ESave.PerformClick()
    ' A refused save leaves the form visible; setting DialogResult on a form shown as a dialog
    ' closes it, so the test goes on instead of waiting.
    If f.Visible Then f.DialogResult = DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' Joins the second column of each row in list order, e.g. rows for C1 and R1 give "C1,R1"; an
  ''' empty list gives an empty string.
  ''' </summary>
  Public Function Names(ByVal o_List As ListView) As String
    Return String.Join(",", o_List.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text))
  End Function
  ''' <summary>
  ''' The table name is joined into the SQL text, while the values go as ? parameters in the order
  ''' given; parent 0 marks a top node, and parent 1 in Tree2 hangs a place under the shipped place
  ''' 1.
  ''' </summary>
  Public Sub AddNode(ByVal s_Table As String, ByVal i_In As Integer, ByVal s_Name As String, ByVal i_Parent As Integer, ByVal i_Level As Integer)
    Sql("INSERT INTO " & s_Table & " (Tr_in, Tr_name, Tr_in_parent, Tr_note, Tr_level) VALUES (?, ?, ?, '', ?)", i_In, s_Name, i_Parent, i_Level)
  End Sub

  ''' <summary>
  ''' Element row with zero cost and empty note and text; i_Kat is the Tr_in of its category in
  ''' Tree.
  ''' </summary>
  Public Sub AddElement(ByVal i_In As Integer, ByVal s_Name As String, ByVal i_Kat As Integer, ByVal i_Count As Integer)
    Sql("INSERT INTO Element (El_in, El_name, El_kat, El_count, El_cost, El_note, El_text) VALUES (?, ?, ?, ?, 0, '', '')", i_In, s_Name, i_Kat, i_Count)
  End Sub

  ''' <summary>
  ''' Detail row named "d" and its key, e.g. key 3 gives "d3"; i_El is the element's El_in and
  ''' i_Place the Tr_in of its place in Tree2.
  ''' </summary>
  Public Sub AddDetal(ByVal i_In As Integer, ByVal i_El As Integer, ByVal i_Count As Integer, ByVal i_Place As Integer)
    Sql("INSERT INTO Detal (det_in, det_el_in, det_name2, det_count, det_tr2_in) VALUES (?, ?, ?, ?, ?)", i_In, i_El, "d" & i_In, i_Count, i_Place)
  End Sub

  ''' <summary>
  ''' Nodes are found by the key "n" and Tr_in at any depth, e.g. -1 gives "n-1"; a missing key
  ''' throws IndexOutOfRangeException, so checks for absence call Find directly.
  ''' </summary>
  Public Function Node(ByVal o_Tree As TreeView, ByVal i_In As Integer) As TreeNode
    Return o_Tree.Nodes.Find("n" & i_In, True)(0)
  End Function
End Module

Public Class TreeTests
  <Fact>
  Public Sub Browsing_the_trees_lists_the_subtree_and_this_node_only_narrows_it()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    AddNode("Tree", 2, "Резисторы", 1, 2)
    AddNode("Tree", 3, "SMD", 2, 3)
    AddNode("Tree2", 2, "Шкаф", 1, 2)
    AddNode("Tree2", 3, "Полка", 2, 3)
    AddElement(1, "C1", 1, 4)
    AddElement(2, "R1", 2, 2)
    AddElement(3, "R2", 3, 5)
    AddDetal(1, 1, 4, 1)
    AddDetal(2, 2, 2, 3)
    AddDetal(3, 3, 5, 2)
    Dim o_Main As frm1 = Restart()

    o_Main.c_tv_1.SelectedNode = Node(o_Main.c_tv_1, 1)
    ' Category 1 lists its own element and those of its subcategories: C1 (kat 1), R1 (kat 2 under
    ' 1), R2 (kat 3 under 2).
    Assert.Equal("C1,R1,R2", Names(o_Main.c_LV_elem))
    Assert.Equal("Пассивные", o_Main.c_tb_Tree1.Text)
    o_Main.c_CBox1.Checked = True
    ' With c_CBox1 checked only the selected node's own elements stay, and only C1 has kat 1.
    Assert.Equal("C1", Names(o_Main.c_LV_elem))
    o_Main.c_CBox1.Checked = False
    o_Main.c_tv_1.SelectedNode = Node(o_Main.c_tv_1, 2)
    Assert.Equal("R1,R2", Names(o_Main.c_LV_elem))

    ' Only the elements with details in the chosen place and below it.
    o_Main.c_CBox4.Checked = False
    o_Main.c_tv_1.SelectedNode = Node(o_Main.c_tv_1, 1)
    ShowTree(o_Main.c_tv_2)
    o_Main.c_tv_2.SelectedNode = Node(o_Main.c_tv_2, 2)
    Assert.Equal("Шкаф", o_Main.c_tb_Tree2.Text)
    ' Place 2 and its child 3 hold detail 3 (R2) and detail 2 (R1); detail 1 of C1 is at place 1,
    ' outside that subtree, so C1 drops out.
    Assert.Equal("R1,R2", Names(o_Main.c_LV_elem))
    o_Main.c_CBox3.Checked = True
    ' With c_CBox3 checked only place 2 itself counts, where just R2's detail 3 lies.
    Assert.Equal("R2", Names(o_Main.c_LV_elem))
    ' The third column shows 5, the count of R2's detail at place 2.
    Assert.Equal("5", o_Main.c_LV_elem.Items(0).SubItems(2).Text)
  End Sub

  <Fact>
  Public Sub Category_and_subcategory_are_added_from_the_tree_menu()
    Dim o_Main As frm1 = App.Start()
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, Nothing, o_Main.KM_TR_new),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               f.c_tb_node.Text = " Резисторы "
                                               SaveNode(f)
                                             End Sub))
    Assert.Equal("Резисторы", o_Main.c_tv_1.Nodes(0).Text)
    ' The name is stored trimmed, as a top node with parent 0 and level 1, and takes key 1 in the
    ' empty table.
    Assert.Equal(1, Sql("SELECT Tr_in FROM Tree WHERE Tr_name = ? AND Tr_in_parent = 0 AND Tr_level = 1", "Резисторы"))

    Dim s_Parent As String = Nothing
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, Node(o_Main.c_tv_1, 1), o_Main.KM_TR_new),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               s_Parent = f.c_lb_rod.Text
                                               f.c_tb_node.Text = "SMD"
                                               SaveNode(f)
                                             End Sub))
    Assert.Equal("Резисторы", s_Parent)
    Assert.Equal("SMD", Node(o_Main.c_tv_1, 2).Text)
    Assert.Equal("Резисторы", Node(o_Main.c_tv_1, 2).Parent.Text)
    ' Opened on node 1, the dialog shows that node as parent, and the new node gets key 2, parent
    ' 1 and level 2, one below its parent.
    Assert.Equal(1, Sql("SELECT Count(*) FROM Tree WHERE Tr_in = 2 AND Tr_name = 'SMD' AND Tr_in_parent = 1 AND Tr_level = 2"))
  End Sub

  <Fact>
  Public Sub Place_gets_the_next_key_and_a_name_differing_only_in_case_is_refused()
    App.Start()
    ' Place 7 sits under the shipped place 1; the new place then gets key 8, one above the largest
    ' key 7, which is not the row count of 3.
    AddNode("Tree2", 7, "Шкаф", 1, 2)
    Dim o_Main As frm1 = Restart()
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_2, Node(o_Main.c_tv_2, 1), o_Main.KM_TR_new),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               f.c_tb_node.Text = "Полка"
                                               SaveNode(f)
                                             End Sub))
    Assert.Equal("Полка", Node(o_Main.c_tv_2, 8).Text)
    Assert.Equal(1, Sql("SELECT Count(*) FROM Tree2 WHERE Tr_in = 8 AND Tr_name = 'Полка' AND Tr_in_parent = 1"))

    Dim b_Open As Boolean
    ' Renaming it to an existing name under the same place, in small letters, is refused and the dialog stays open.
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_2, Node(o_Main.c_tv_2, 8), o_Main.KM_TR_edit),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               ' "Шкаф" already exists as key 7 under place 1, and
                                               ' "шкаф" differs only in case, so this save is
                                               ' refused with ERR-009.
                                               f.c_tb_node.Text = "шкаф"
                                               f.c_bt_ESave.PerformClick()
                                               b_Open = f.Visible
                                               f.c_tb_node.Text = "Полка 1"
                                               SaveNode(f)
                                             End Sub), App.Ok)
    Assert.Contains("ERR-009", App.Messages(0))
    Assert.True(b_Open)
    Assert.Equal("Полка 1", Node(o_Main.c_tv_2, 8).Text)
    ' No row besides 7 carries the refused name, so node 8 was never stored under it.
    Assert.Equal(0, Sql("SELECT Count(*) FROM Tree2 WHERE Tr_name = 'шкаф' AND Tr_in <> 7"))
  End Sub

  <Fact>
  Public Sub Category_is_renamed_and_moved_under_another_picked_in_the_tree()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    AddNode("Tree", 2, "Активные", 0, 1)
    AddNode("Tree", 3, "Резисторы", 2, 2)
    Dim o_Main As frm1 = Restart()
    Dim s_Old As String = Nothing, s_New As String = Nothing
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, Node(o_Main.c_tv_1, 3), o_Main.KM_TR_edit),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               ' Read before any edit: node 3 sits under Активные.
                                               s_Old = f.c_tb_node.Text & "/" & f.c_lb_rod.Text
                                               f.c_tb_node.Text = "Резисторы SMD"
                                               ' This opens frm_TREE_select, whose handler picks
                                               ' node n1 and saves, so the dialog's parent label
                                               ' turns to Пассивные.
                                               f.c_bt_M2_SEL.PerformClick()
                                               s_New = f.c_lb_rod.Text
                                               SaveNode(f)
                                             End Sub),
                  App.Dialog(Of frm_TREE_select)(Sub(t)
                                                   t.c_tv_Kat_S.SelectedNode = t.c_tv_Kat_S.Nodes.Find("n1", True)(0)
                                                   t.c_bt_ESave.PerformClick()
                                                 End Sub))
    Assert.Equal("Пассивные", s_New)
    Assert.Equal("Резисторы/Активные", s_Old)
    Assert.Equal("Пассивные", Node(o_Main.c_tv_1, 3).Parent.Text)
    Assert.Equal("Резисторы SMD", Node(o_Main.c_tv_1, 3).Text)
    ' The level stays 2 because the old and the new parent are both at level 1.
    Assert.Equal(1, Sql("SELECT Count(*) FROM Tree WHERE Tr_in = 3 AND Tr_name = 'Резисторы SMD' AND Tr_in_parent = 1 AND Tr_level = 2"))
  End Sub

  <Fact>
  Public Sub Place_is_deleted_with_its_subplaces_and_their_details()
    App.Start()
    AddNode("Tree2", 2, "Шкаф", 1, 2)
    AddNode("Tree2", 3, "Полка", 2, 3)
    AddNode("Tree", 1, "Резисторы", 0, 1)
    AddElement(1, "R1", 1, 3)
    AddDetal(1, 1, 2, 3)
    ' Detail 1 at place 3, under place 2, goes with the deleted subtree; detail 2 at the shipped
    ' place 1 stays.
    AddDetal(2, 1, 1, 1)
    Dim o_Main As frm1 = Restart()
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_2, Node(o_Main.c_tv_2, 2), o_Main.KM_TR_del), App.Yes)
    Assert.Equal(0, o_Main.c_tv_2.Nodes.Find("n2", True).Length + o_Main.c_tv_2.Nodes.Find("n3", True).Length)
    Assert.Equal(1, Sql("SELECT Count(*) FROM Tree2"))
    Assert.Equal(2, Sql("SELECT det_in FROM Detal"))
    ' The deleted detail 1 leaves one row in Detal_LOG.
    Assert.Equal(1, Sql("SELECT Count(*) FROM Detal_LOG WHERE dl_det_in = 1"))

    ' The last place goes too: the element list and the element's page still fill with no place.
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_2, Node(o_Main.c_tv_2, 1), o_Main.KM_TR_del), App.Yes)
    Assert.Equal(0, Sql("SELECT Count(*) FROM Tree2"))
    Assert.Equal("R1", Names(o_Main.c_LV_elem))
    SelectElement(o_Main, "R1")
    Assert.Equal("R1", o_Main.c_LV_el_sved.Items(0).SubItems(2).Text)
    ' This shows 0, not R1's El_count of 3, since both of R1's details went with their places.
    Assert.Equal("0", o_Main.c_LV_elem.Items(0).SubItems(2).Text)
  End Sub

  <Fact>
  Public Sub Category_without_subcategories_is_deleted_with_its_elements()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    AddNode("Tree", 2, "Резисторы", 1, 2)
    AddElement(1, "R1", 2, 2)
    AddElement(2, "C1", 1, 0)
    AddDetal(1, 1, 2, 1)
    Dim o_Main As frm1 = Restart()
    ' Two Yes answers are passed for this delete, one more than the place delete above uses.
    App.Answering(Sub() TreeMenu(o_Main, o_Main.c_tv_1, Node(o_Main.c_tv_1, 2), o_Main.KM_TR_del), App.Yes, App.Yes)
    Assert.Empty(o_Main.c_tv_1.Nodes.Find("n2", True))
    Assert.Equal("Пассивные", o_Main.c_tv_1.Nodes(0).Text)
    Assert.Equal(1, Sql("SELECT Count(*) FROM Tree"))
    ' R1 of category 2 is gone together with its detail; C1 of the kept category 1 is the single
    ' row left.
    Assert.Equal(2, Sql("SELECT El_in FROM Element"))
    Assert.Equal(0, Sql("SELECT Count(*) FROM Detal"))
  End Sub

  <Fact>
  Public Sub A_broken_tree_is_repaired_at_start_and_strays_are_parked_under_minus_one()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    ' Level 0 under a level-1 parent, which the start repairs to 2.
    AddNode("Tree", 2, "Резисторы", 1, 0)
    ' Parent 9 does not exist.
    AddNode("Tree", 3, "Сирота", 9, 2)
    AddNode("Tree", 4, "Сам себе", 4, 2)
    ' Nodes 5 and 6 are each other's parents, a cycle that never reaches a top node.
    AddNode("Tree", 5, "Круг А", 6, 2)
    AddNode("Tree", 6, "Круг Б", 5, 3)
    AddElement(1, "R1", 1, 1)
    ' Place 99 does not exist in Tree2.
    AddDetal(1, 1, 1, 99)
    Dim o_Main As frm1 = Restart()

    Assert.Equal(2, Sql("SELECT Tr_level FROM Tree WHERE Tr_in = 2"))
    Assert.Equal("Резисторы", Node(o_Main.c_tv_1, 2).Text)
    ' The strays are gathered under a new top node with key -1 and the text НЕ УКАЗАНО.
    Dim o_Parked As TreeNode = Node(o_Main.c_tv_1, -1)
    Assert.Equal("НЕ УКАЗАНО", o_Parked.Text)
    Assert.Null(o_Parked.Parent)
    Assert.Equal("Круг А,Круг Б,Сам себе,Сирота", String.Join(",", o_Parked.Nodes.Cast(Of TreeNode).Select(Function(x) x.Text).OrderBy(Function(x) x)))
    ' All four strays get parent -1 and level 2, including Круг Б, which was stored at level 3.
    Assert.Equal(4, Sql("SELECT Count(*) FROM Tree WHERE Tr_in_parent = -1 AND Tr_level = 2"))

    ' A detail whose place is gone goes to the "not given" place, which goes when no detail is left there.
    Assert.Equal(-1, Sql("SELECT det_tr2_in FROM Detal WHERE det_in = 1"))
    Assert.Equal("Не указанно", Node(o_Main.c_tv_2, -1).Text)
    ' Moving every detail to the shipped place 1 leaves the -1 place empty for the next start.
    Sql("UPDATE Detal SET det_tr2_in = 1")
    o_Main = Restart()
    Assert.Empty(o_Main.c_tv_2.Nodes.Find("n-1", True))
    Assert.Equal(0, Sql("SELECT Count(*) FROM Tree2 WHERE Tr_in = -1"))
  End Sub
End Class
