Imports Kurkulator

''' <summary>Detail steps as a user takes them from the main window, shared by the detail and regression tests.</summary>
Friend Module DetailSteps
  ''' <summary>The answer for frm_TREE_select: picks the node of that name and saves.</summary>
  Public Function PickPlace(ByVal s_Name As String) As Action(Of Form)
    ' The named place's tr_in is read from Tree2, and the node whose key is "n" plus that number
    ' is found, for example "n1" for tr_in 1. Find searches all levels, and (0) throws if no node
    ' has that key. c_bt_ESave then confirms the choice; closing without it leaves no place
    ' chosen, as a later test shows.
    Return App.Dialog(Of frm_TREE_select)(Sub(f)
                                            f.c_tv_Kat_S.ExpandAll()
                                            Dim o_Node As TreeNode = f.c_tv_Kat_S.Nodes.Find("n" & CStr(App.Sql("SELECT tr_in FROM Tree2 WHERE tr_name = ?", s_Name)), True)(0)
                                            f.c_tv_Kat_S.SelectedNode = o_Node
                                            f.c_bt_ESave.PerformClick()
                                          End Sub)
  End Function

  ''' <summary>A new detail "R" + s_Name priced s_Price at the place "Склад", through c_Bt_Det_Add.</summary>
  Public Sub AddDetail(ByVal o_Main As frm1, ByVal s_Name As String, ByVal s_Price As String)
    ' Two answers are given in the order the windows open: frm_DETAL_edit first, then the place
    ' tree that c_bt_Tree_SEL opens from inside it. The detail is shown as "R" plus s_Name because
    ' the element is named R.
    App.Answering(Sub() o_Main.c_Bt_Det_Add.PerformClick(),
                  App.Dialog(Of frm_DETAL_edit)(Sub(f)
                                                  TypeInto(f.c_tb_DET_name, s_Name, f.c_tb_D_note)
                                                  TypeInto(f.c_tb_D_price, s_Price, f.c_tb_Korp)
                                                  f.c_bt_Tree_SEL.PerformClick()
                                                  f.c_bt_ESave.PerformClick()
                                                End Sub),
                  PickPlace("Склад"))
  End Sub

  ''' <summary>Quantity dialog (c_Bt_Det_cnt) on the selected detail: the step buttons clicked, then Save.</summary>
  Public Sub Receive(ByVal o_Main As frm1, ByVal ParamArray ar_Steps() As Func(Of frm_DETAL_ex, Button))
    ' Each step is a function from the dialog to one of its buttons, so callers can name buttons
    ' before the dialog exists. For example, bt_Pl_10, bt_Pl_1, bt_Pl_1 add up to 12, and
    ' c_bt_ESave then stores that change.
    App.Answering(Sub() o_Main.c_Bt_Det_cnt.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                For Each o_Step In ar_Steps
                                                  o_Step(f).PerformClick()
                                                Next
                                                f.c_bt_ESave.PerformClick()
                                              End Sub))
  End Sub

  Public Sub SelectDetail(ByVal o_Main As frm1, ByVal i_Row As Integer)
    ' The list gets focus before the row is marked, and DoEvents lets selection handlers run, so
    ' the main window's buttons act on row i_Row.
    o_Main.c_LV_det.Focus()
    o_Main.c_LV_det.Items(i_Row).Focused = True
    o_Main.c_LV_det.Items(i_Row).Selected = True
    Application.DoEvents()
  End Sub
End Module

''' <summary>
''' Details (stock batches) of an element and their journal, run from the main window as a user does:
''' a category, an element and the details are made through the program's own routines and dialogs.
''' </summary>
Public Class DetailTests

  ''' <summary>The journal's types, oldest first, e.g. "1,3,2".</summary>
  Private Shared Function Types() As String
    ' The shared command is used on whatever connection it currently has; the journal table
    ' Detal_LOG is read through it. The reader is closed before returning, so the command can run
    ' again. An empty journal gives "".
    Dim o_Cmd As Object = db_M1_command
    o_Cmd.Parameters.Clear()
    o_Cmd.CommandText = "SELECT dl_type FROM Detal_LOG ORDER BY dl_in"
    Dim o_Reader As Object = o_Cmd.ExecuteReader()
    Dim l_Types As New Collections.Generic.List(Of String)
    Do While o_Reader.Read()
      l_Types.Add(CStr(o_Reader("dl_type")))
    Loop
    o_Reader.Close()
    Return String.Join(",", l_Types)
  End Function

  Private Shared Function LastZap() As String
    ' Ordered by dl_in descending, the first row is the newest entry, so this returns its dl_zap
    ' text.
    Return CStr(App.Sql("SELECT dl_zap FROM Detal_LOG ORDER BY dl_in DESC"))
  End Function

  ''' <summary>
  ''' Fresh databases, a category "R" saved by frm_TV_Edit as the tree menu opens it, and an element "R"
  ''' added with c_Bt_El_add; the element is selected, the place "Склад" being the one the window starts on.
  ''' </summary>
  Private Shared Function StartWithElement() As frm1
    ' frm_TV_Edit reads the ht_PUB_tmp keys when the tree menu opens it, so they are set before
    ' ShowDialog and cleared once the category is saved. App.Restart then gives a main window
    ' whose first tree holds the new category.
    App.Start()
    ht_PUB_tmp.Clear()
    ht_PUB_tmp("Reg") = 1
    ht_PUB_tmp("TV_in") = 0
    ht_PUB_tmp("TV_in_par") = 0
    ht_PUB_tmp("TV_tab") = 1
    App.Answering(Sub() Kurkulator.My.MyProject.Forms.frm_TV_Edit.ShowDialog(),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               f.c_tb_node.Text = "R"
                                               f.c_bt_ESave.PerformClick()
                                             End Sub))
    ht_PUB_tmp.Clear()
    Dim o_Main As frm1 = App.Restart()
    ' Selecting the category node gives c_Bt_El_add the category the element goes under.
    o_Main.c_tv_1.SelectedNode = o_Main.c_tv_1.Nodes(0)
    App.Answering(Sub() o_Main.c_Bt_El_add.PerformClick(),
                  App.Dialog(Of frm_ELEM_edit)(Sub(f)
                                                 ' Focus is moved onto the name box and then onto the
                                                 ' note box before saving, as a user would do.
                                                 f.c_tb_E_name.Focus()
                                                 f.c_tb_E_name.Text = "R"
                                                 f.c_tb_E_note.Focus()
                                                 f.c_bt_ESave.PerformClick()
                                               End Sub))
    Assert.Equal(1, o_Main.c_LV_elem.Items.Count)
    Return o_Main
  End Function

  Private Shared Sub DoubleClickDetail(ByVal o_Main As frm1)
    ' The private double-click handler is called through reflection, with the list as sender and
    ' empty event data.
    GetType(frm1).GetMethod("c_LV_det_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o_Main, {o_Main.c_LV_det, EventArgs.Empty})
  End Sub

  <Fact>
  Public Sub Adding_and_editing_a_detail_is_journaled_and_keeps_the_price()
    Dim o_Main As frm1 = StartWithElement()
    ' The price is typed with a comma. The list shows it with two decimals, "12,30", and the table
    ' stores 12.3. Adding writes one journal entry of type 1.
    AddDetail(o_Main, "10k", "12,3")

    Assert.Equal(1, o_Main.c_LV_det.Items.Count)
    Assert.Equal("R10k", o_Main.c_LV_det.Items(0).SubItems(1).Text)
    Assert.Equal("Склад", o_Main.c_LV_det.Items(0).SubItems(4).Text)
    Assert.Equal("12,30", o_Main.c_LV_det.Items(0).SubItems(5).Text)
    Assert.Equal(12.3D, CDec(App.Sql("SELECT det_price FROM Detal")))
    Assert.Equal("1", Types())
    Assert.Contains("Деталь : N 1  {R10k} . Место: {Склад} . Цана: {12.3}", LastZap())

    SelectDetail(o_Main, 0)
    App.Answering(Sub() DoubleClickDetail(o_Main),
                  App.Dialog(Of frm_DETAL_edit)(Sub(f)
                                                  Assert.Equal("12,30", f.c_tb_D_price.Text)
                                                  TypeInto(f.c_tb_DET_name, "4k7", f.c_tb_D_note)
                                                  ' A dot is accepted too, and the table stores 7.5.
                                                  ' The edit adds a type 2 entry whose text puts each
                                                  ' new value before the old one.
                                                  TypeInto(f.c_tb_D_price, "7.5", f.c_tb_Korp)
                                                  f.c_bt_ESave.PerformClick()
                                                End Sub))
    Assert.Equal("R4k7", o_Main.c_LV_det.Items(0).SubItems(1).Text)
    Assert.Equal(7.5D, CDec(App.Sql("SELECT det_price FROM Detal")))
    Assert.Equal("1,2", Types())
    Assert.Contains("{R4k7} <- {R10k} . Цена: {7,5} <- {12,3}", LastZap())
  End Sub

  <Fact>
  Public Sub Deleting_a_detail_is_journaled()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "2")
    ' Two pieces are received first, so the delete has a count to remove.
    Receive(o_Main, Function(f) f.bt_Pl_1, Function(f) f.bt_Pl_1)

    App.Answering(Sub() o_Main.c_Bt_Det_Delete.PerformClick(), App.Yes)

    ' The first recorded message is the confirmation that App.Yes answers.
    Assert.Equal("Удалить ДЕТАЛЬ ?!", App.Messages(0))
    Assert.Equal(0, o_Main.c_LV_det.Items.Count)
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Detal")))
    ' Add (1), receipt (3) and delete (8) are each journaled. The delete entry has dl_cnt_edit -2,
    ' the removed count as a negative number.
    Assert.Equal("1,3,8", Types())
    Assert.Equal("Удаление пакета. Деталь(пакет) : N 1 {R10k} . 2 шт.", LastZap())
    Assert.Equal(-2.0, CDbl(App.Sql("SELECT dl_cnt_edit FROM Detal_LOG WHERE dl_type = 8")))
  End Sub

  <Fact>
  Public Sub Receipt_changes_the_quantity_and_is_journaled_with_its_comment()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "12,3")

    ' The title shows that c_Bt_Det_cnt opens the quantity form of frm_DETAL_ex. 10 + 1 + 1 gives
    ' the new count 12.
    App.Answering(Sub() o_Main.c_Bt_Det_cnt.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                Assert.Equal("Изменение количества", f.Text)
                                                f.bt_Pl_10.PerformClick()
                                                f.bt_Pl_1.PerformClick()
                                                f.bt_Pl_1.PerformClick()
                                                Assert.Equal("12", f.с_lb_cnt1_new.Text)
                                                ' The comment typed here is what the type 3 entry
                                                ' stores in dl_note.
                                                f.c_lb_DP_note.Text = "first lot"
                                                f.c_bt_ESave.PerformClick()
                                              End Sub))

    Assert.Equal("12", o_Main.c_LV_det.Items(0).SubItems(2).Text)
    Assert.Equal(12.0, CDbl(App.Sql("SELECT det_count FROM Detal")))
    Assert.Equal("1,3", Types())
    Assert.Equal("first lot", CStr(App.Sql("SELECT dl_note FROM Detal_LOG WHERE dl_type = 3")))
    ' Starting from 0, the type 3 entry has a change of 12 and a new count of 12.
    Assert.Equal(12.0, CDbl(App.Sql("SELECT dl_cnt_edit FROM Detal_LOG WHERE dl_type = 3")))
    Assert.Equal(12.0, CDbl(App.Sql("SELECT dl_cnt_new FROM Detal_LOG WHERE dl_type = 3")))
  End Sub

  ''' <summary>The answer for frm_DETAL_select: the one batch it offers, chosen.</summary>
  Private Shared ReadOnly PickBatch As Action(Of Form) = App.Dialog(Of frm_DETAL_select)(Sub(f)
                                                                                     ' Only one batch is offered, because the batch being
                                                                                     ' moved is not listed as its own target.
                                                                                     Assert.Equal(1, f.c_LV_det.Items.Count)
                                                                                     f.c_LV_det.Focus()
                                                                                     f.c_LV_det.Items(0).Focused = True
                                                                                     f.c_LV_det.Items(0).Selected = True
                                                                                     f.c_bt_ds_YES.PerformClick()
                                                                                   End Sub)

  <Fact>
  Public Sub Split_and_merge_move_pieces_between_batches_and_are_journaled()
    ' The batch starts with 12 pieces, the amount the split takes 4 from.
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "12,3")
    Receive(o_Main, Function(f) f.bt_Pl_10, Function(f) f.bt_Pl_1, Function(f) f.bt_Pl_1)

    ' Split: 4 of 12 into a new batch at the same place.
    App.Answering(Sub() o_Main.c_Bt_Det_Do.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                ' c_Bt_Det_Do opens the same frm_DETAL_ex in its
                                                ' move form, and each bt_Pl_1 adds one piece to
                                                ' move. Moving 4 of 12 leaves 8.
                                                Assert.Equal("Перемещение деталей", f.Text)
                                                For i = 1 To 4
                                                  f.bt_Pl_1.PerformClick()
                                                Next
                                                Assert.Equal("8", f.с_lb_cnt1_ost.Text)
                                                f.c_bt_ESave.PerformClick()
                                              End Sub))
    ' The split makes batch 2 with the 4 pieces, at the same price 12.3. It is journaled as a new
    ' batch (1) and a move (6).
    Assert.Equal("8|4", o_Main.c_LV_det.Items(0).SubItems(2).Text & "|" & o_Main.c_LV_det.Items(1).SubItems(2).Text)
    Assert.Equal(12.3D, CDec(App.Sql("SELECT det_price FROM Detal WHERE det_in = 2")))
    Assert.Equal("1,3,1,6", Types())
    Assert.Contains("Разделение. Деталь(пакет) : N 1", LastZap())

    ' Merge: all of the new batch back into the first one, chosen in frm_DETAL_select.
    SelectDetail(o_Main, 1)
    ' Batch 2 is selected, and its target is batch 1, chosen through frm_DETAL_select and answered
    ' by PickBatch. bt_PL_all moves all 4 back, so the counts become 12 and 0, and the journal
    ' gains two more type 6 entries.
    App.Answering(Sub() o_Main.c_Bt_Det_Do.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                Assert.True(f.c_bt_Det_SEL.Enabled)
                                                f.c_bt_Det_SEL.PerformClick()
                                                Assert.Equal("Склад \ пакет 1", f.c_lb_DP_Mesto2.Text)
                                                f.bt_PL_all.PerformClick()
                                                f.c_bt_ESave.PerformClick()
                                              End Sub),
                  PickBatch)
    Assert.Equal(12.0, CDbl(App.Sql("SELECT det_count FROM Detal WHERE det_in = 1")))
    Assert.Equal(0.0, CDbl(App.Sql("SELECT det_count FROM Detal WHERE det_in = 2")))
    Assert.Equal("1,3,1,6,6,6", Types())
    Assert.Contains("Перенос из этого пакета. Деталь(пакет) : N 2", LastZap())

    ' A batch chosen at one place is dropped when another place is chosen: the piece goes to a new batch there.
    App.Sql("INSERT INTO Tree2 (Tr_in, Tr_name, Tr_in_parent, Tr_note, Tr_level) VALUES (2, 'Шкаф', 1, '', 2)")
    ' A second place, Шкаф, was inserted under place 1. From batch 1, first a batch is chosen and
    ' then a place, and the label shows only the place.
    SelectDetail(o_Main, 0)
    App.Answering(Sub() o_Main.c_Bt_Det_Do.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                f.c_bt_Det_SEL.PerformClick()
                                                f.c_bt_M2_SEL.PerformClick()
                                                Assert.Equal("Шкаф", f.c_lb_DP_Mesto2.Text)
                                                f.bt_Pl_1.PerformClick()
                                                f.c_bt_ESave.PerformClick()
                                              End Sub),
                  PickBatch,
                  PickPlace("Шкаф"))
    ' Batch 2 stays at 0, so the chosen batch was dropped. The one moved piece is now in a batch
    ' whose place is Шкаф (tr 2).
    Assert.Equal(0.0, CDbl(App.Sql("SELECT det_count FROM Detal WHERE det_in = 2")))
    Assert.Equal(1.0, CDbl(App.Sql("SELECT det_count FROM Detal WHERE det_tr2_in = 2")))
  End Sub

  <Fact>
  Public Sub Journal_browses_pages_filters_by_detail_type_and_text_and_deletes_a_row()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "1")
    Receive(o_Main, Function(f) f.bt_Pl_1)
    AddDetail(o_Main, "4k7", "1")
    ' 500 older entries of another detail, so the journal has a second page.
    App.Sql("WITH RECURSIVE c(x) AS (SELECT 101 UNION ALL SELECT x + 1 FROM c WHERE x < 600) " &
        "INSERT INTO Detal_LOG (dl_in, dl_time, dl_type, dl_det_in, dl_det_name, dl_cnt_0, dl_cnt_edit, dl_cnt_new, dl_zap, dl_note) " &
        "SELECT x, '2020-01-01', 3, 9, 'old', 0, 1, 1, 'old', '' FROM c")

    SelectDetail(o_Main, 0)
    ' Row 0 is the 10k detail, whose 2 entries (add, receipt) are the ones the journal opens on.
    ' The newest of them has type 3.
    App.Answering(Sub() o_Main.c_Bt_Det_Gurnal.PerformClick(),
        App.Dialog(Of frm_DETAL_log)(Sub(f)
                                  ' Opens on the selected detail only, newest first.
                                  Assert.Equal("2", f.c_lb_sel.Text)
                                  Assert.Equal("503", f.c_lb_all.Text)
                                  Assert.Equal("3", f.c_LV_log.Items(0).SubItems(2).Text)
                                  Assert.False(f.c_bt_P2.Visible)
                                  ' After c_BT_fin all 503 entries are listed, 500 on page 1 and
                                  ' the other 3 on page 2.
                                  f.c_BT_fin.PerformClick()
                                  Assert.Equal(500, f.c_LV_log.Items.Count)
                                  Assert.True(f.c_bt_P2.Visible)
                                  f.c_bt_P2.PerformClick()
                                  Assert.Equal(3, f.c_LV_log.Items.Count)
                                  ' A filter starts again at page 1.
                                  f.c_CB0.Checked = True
                                  Assert.Equal(Drawing.Color.Yellow, f.c_bt_P1.BackColor)
                                  Assert.Equal("R4k7|R10k", f.c_LV_log.Items(0).SubItems(4).Text & "|" & f.c_LV_log.Items(1).SubItems(4).Text)
                                  f.c_CB0.Checked = False
                                  ' The text "4k" matches only the R4k7 entry.
                                  f.c_tb_Dtxt.Text = "4k"
                                  f.c_BT_ftxt.PerformClick()
                                  Assert.Equal(1, f.c_LV_log.Items.Count)
                                  f.c_LV_log.Focus()
                                  f.c_LV_log.Items(0).Focused = True
                                  f.c_LV_log.Items(0).Selected = True
                                  ' Pressing Delete is simulated by calling the private KeyUp
                                  ' handler through reflection. It removes the marked entry from
                                  ' the list and from Detal_LOG, which leaves 502.
                                  GetType(frm_DETAL_log).GetMethod("c_LV_log_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.c_LV_log, New KeyEventArgs(Keys.Delete)})
                                  Assert.Equal(0, f.c_LV_log.Items.Count)
                                  Assert.Equal("502", f.c_lb_all.Text)
                                  f.c_bt_LQuit.PerformClick()
                                End Sub))
    Assert.Equal(502, CInt(App.Sql("SELECT Count(*) FROM Detal_LOG")))
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Detal_LOG WHERE dl_det_name = 'R4k7'")))
  End Sub

  <Fact>
  Public Sub Detail_dialog_refuses_a_price_that_is_not_a_number_and_a_missing_place()
    Dim o_Main As frm1 = StartWithElement()
    App.Answering(Sub() o_Main.c_Bt_Det_Add.PerformClick(),
                  App.Dialog(Of frm_DETAL_edit)(Sub(f)
                                                  ' A price that is not a number turns the box salmon,
                                                  ' and the save is refused with the first message.
                                                  TypeInto(f.c_tb_D_price, "abc", f.c_tb_Korp)
                                                  Assert.Equal(Drawing.Color.Salmon, f.c_tb_D_price.BackColor)
                                                  f.c_bt_ESave.PerformClick()
                                                  ' With a valid price, the save is refused because no
                                                  ' place is chosen.
                                                  TypeInto(f.c_tb_D_price, "3", f.c_tb_Korp)
                                                  f.c_bt_ESave.PerformClick()
                                                  ' A place clicked in the tree, then the window closed without saving, is no place.
                                                  App.Answering(Sub() f.c_bt_Tree_SEL.PerformClick(),
                                                                App.Dialog(Of frm_TREE_select)(Sub(t)
                                                                                                 t.c_tv_Kat_S.SelectedNode = t.c_tv_Kat_S.Nodes(0)
                                                                                                 t.Close()
                                                                                               End Sub))
                                                  ' The tree window was closed without c_bt_ESave, so
                                                  ' the save is refused again for the missing place,
                                                  ' and c_bt_ECancel leaves without adding the detail.
                                                  f.c_bt_ESave.PerformClick()
                                                  f.c_bt_ECancel.PerformClick()
                                                End Sub))
    Assert.Equal({"Проверь цифры !", " Укажите место !", " Укажите место !"}, App.Messages.ToArray)
    Assert.Equal(0, CInt(App.Sql("SELECT Count(*) FROM Detal")))
    ' Nothing was written to the detail table or the journal.
    Assert.Equal("", Types())
  End Sub

  <Fact>
  Public Sub Quantity_and_move_dialogs_refuse_what_cannot_be_done()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "1")

    ' Issue below zero: the minus steps are off at 0 and a zero change writes nothing.
    App.Answering(Sub() o_Main.c_Bt_Det_cnt.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                ' At a stock of 0 the minus step is disabled, and
                                                ' PerformClick on a disabled button does nothing, so
                                                ' the change stays 0. Saving a change of 0 adds no
                                                ' journal entry.
                                                Assert.False(f.bt_Min_1.Enabled)
                                                f.bt_Min_1.PerformClick()
                                                Assert.Equal("0", f.с_lb_cnt1_oper.Text)
                                                f.c_bt_ESave.PerformClick()
                                              End Sub))
    Assert.Equal("1", Types())

    ' Two pieces are received, so the move below has a stock of 2.
    Receive(o_Main, Function(f) f.bt_Pl_1, Function(f) f.bt_Pl_1)
    App.Answering(Sub() o_Main.c_Bt_Det_Do.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                ' More than there is: the plus steps stop at the stock.
                                                f.bt_PL_all.PerformClick()
                                                Assert.False(f.bt_Pl_1.Enabled)
                                                f.bt_Pl_1.PerformClick()
                                                Assert.Equal("2", f.с_lb_cnt1_oper.Text)
                                                ' All of it to the same place.
                                                f.c_bt_ESave.PerformClick()
                                                ' Nothing to move: a batch of 0 is offered and declined.
                                                f.bt_Min_All.PerformClick()
                                                f.c_bt_ESave.PerformClick()
                                                f.c_bt_ECancel.PerformClick()
                                              End Sub))
    Assert.Equal({"Место назначения не изменилось. Операция бесполезна.", "Не указано количество для переноса. Создать пакет с нулевым количеством ?"}, App.Messages.ToArray)
    Assert.Equal(1, CInt(App.Sql("SELECT Count(*) FROM Detal")))
    Assert.Equal("1,3", Types())
  End Sub

  <Fact>
  Public Sub A_detail_whose_place_is_gone_shows_under_place_not_given_and_can_be_moved_back()
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "1")
    Receive(o_Main, Function(f) f.bt_Pl_1)
    ' 99 is not a place in Tree2, so the detail's place no longer exists.
    App.Sql("UPDATE Detal SET det_tr2_in = 99")

    o_Main = App.Restart()
    ' After restart the program has moved the detail to place -1 and added the tree node "n-1",
    ' titled "Не указанно".
    Assert.Equal(-1, CInt(App.Sql("SELECT det_tr2_in FROM Detal")))
    Dim o_None As TreeNode = o_Main.c_tv_2.Nodes.Find("n-1", True)(0)
    Assert.Equal("Не указанно", o_None.Text)
    o_Main.c_tv_1.SelectedNode = o_Main.c_tv_1.Nodes(0)
    ' The places tree, on its tab, as a user clicks it.
    o_Main.TabPage2.Parent.Focus()
    DirectCast(o_Main.TabPage2.Parent, TabControl).SelectedTab = o_Main.TabPage2
    o_Main.c_tv_2.SelectedNode = o_None
    Assert.Equal(1, o_Main.c_LV_elem.Items.Count)
    o_Main.c_LV_elem.Focus()
    o_Main.c_LV_elem.Items(0).Focused = True
    ' The element is unselected and then selected again, so a selection change happens even if it
    ' was already selected, and its details load for place -1.
    o_Main.c_LV_elem.Items(0).Selected = False
    o_Main.c_LV_elem.Items(0).Selected = True
    Application.DoEvents()
    Assert.Equal("Не указанно", o_Main.c_LV_det.Items(0).SubItems(4).Text)

    ' c_bt_M2_SEL picks Склад through PickPlace, and bt_PL_all moves everything there. The detail
    ' is back at place 1, journaled as type 5 with the old place before "-->" and the new one
    ' after it.
    App.Answering(Sub() o_Main.c_Bt_Det_Do.PerformClick(),
                  App.Dialog(Of frm_DETAL_ex)(Sub(f)
                                                f.c_bt_M2_SEL.PerformClick()
                                                f.bt_PL_all.PerformClick()
                                                f.c_bt_ESave.PerformClick()
                                              End Sub),
                  PickPlace("Склад"))
    Assert.Equal(1, CInt(App.Sql("SELECT det_tr2_in FROM Detal")))
    Assert.Equal("1,3,5", Types())
    Assert.Contains("Место: {Не указанно} --> {Склад}", LastZap())

    o_Main = App.Restart()
    ' After restart no node "n-1" is built, because no detail has place -1 any more.
    Assert.Equal(0, o_Main.c_tv_2.Nodes.Find("n-1", True).Length)
  End Sub

  <Fact>
  Public Sub Element_count_and_cost_follow_its_details()
    ' 10 pieces at 12.3 plus 2 at 0.5 give a count of 12 and a cost of 123 + 1 = 124. The summary
    ' row shows the cost with a dot and two decimals.
    Dim o_Main As frm1 = StartWithElement()
    AddDetail(o_Main, "10k", "12,3")
    Receive(o_Main, Function(f) f.bt_Pl_10)
    AddDetail(o_Main, "4k7", "0,5")
    Receive(o_Main, Function(f) f.bt_Pl_1, Function(f) f.bt_Pl_1)

    Assert.Equal(12, CInt(App.Sql("SELECT el_count FROM Element")))
    Assert.Equal(124D, CDec(App.Sql("SELECT el_cost FROM Element")))
    Assert.Equal("12 дет. \  124.00", o_Main.c_LV_el_sved.Items(2).SubItems(2).Text)
    Assert.Equal("12", o_Main.c_LV_elem.Items(0).SubItems(2).Text)

    ' Row 0 is the 10k batch. Deleting it leaves 2 pieces costing 1, and the element's count, cost
    ' and summary follow.
    SelectDetail(o_Main, 0)
    App.Answering(Sub() o_Main.c_Bt_Det_Delete.PerformClick(), App.Yes)
    Assert.Equal(2, CInt(App.Sql("SELECT el_count FROM Element")))
    Assert.Equal(1D, CDec(App.Sql("SELECT el_cost FROM Element")))
    Assert.Equal("2 дет. \  1.00", o_Main.c_LV_el_sved.Items(2).SubItems(2).Text)
  End Sub
End Class
