Imports Kurkulator

''' <summary>
''' The reference books of the СПРАВОЧНИКИ menu (enclosures, markers, properties, property groups,
''' units) and the СПРАВКА / ВЫХОД menus, each opened from the main window's own menu handler.
''' </summary>
Public Class BookTests

  ''' <summary>One value read from a database with the program's own command (late-bound).</summary>
  Private Shared Function Scalar(ByVal o_Conn As Object, ByVal s_SQL As String) As Object
    ' Scalar borrows the program's shared command db_M1_command, points it at the given connection
    ' for one query and then puts the previous connection back, so program code that later uses
    ' the same command still reaches its own database. Parameters are cleared because these
    ' queries take none. Tests use it with o_KRP_Connect for the enclosure table Korp and with
    ' o_DB_Connect for the other books.
    Dim o_Cmd As Object = db_M1_command
    Dim o_Old As Object = o_Cmd.Connection
    o_Cmd.Connection = o_Conn
    o_Cmd.Parameters.Clear()
    o_Cmd.CommandText = s_SQL
    Scalar = o_Cmd.ExecuteScalar()
    o_Cmd.Connection = o_Old
  End Function

  ''' <summary>Focuses row i of a list, then runs the list's private handler, as a click on the row does.</summary>
  Private Shared Sub ClickRow(ByVal o_Form As Form, ByVal o_LV As ListView, ByVal i As Integer, ByVal s_Handler As String)
    ' Both Focused and Selected are set so that a handler reading either the focused item or the
    ' selection finds row i. App.Raise is then given the handler's name as a string, so the name
    ' must match the form's private method exactly.
    o_LV.Items(i).Focused = True
    o_LV.Items(i).Selected = True
    App.Raise(o_Form, s_Handler)
  End Sub

  ''' <summary>
  ''' Joins one subitem column of every row, in list order, with commas; an empty list gives "". For
  ''' example, rows RED, BLU and GRN in column 2 give "RED,BLU,GRN". A row with fewer subitems than
  ''' i_Col + 1 makes SubItems throw.
  ''' </summary>
  Private Shared Function Column(ByVal o_LV As ListView, ByVal i_Col As Integer) As String
    Return String.Join(",", o_LV.Items.Cast(Of ListViewItem).Select(Function(o) o.SubItems(i_Col).Text))
  End Function

  ''' <summary>
  ''' Builds the answer for the one-line text dialog frm_TXT_Edit: the text is typed and c_b_Y
  ''' pressed. The group book uses this dialog both for a new group and for renaming a group on
  ''' double-click.
  ''' </summary>
  Private Shared Function TxtAnswer(ByVal s_Text As String) As Action(Of Form)
    Return App.Dialog(Of frm_TXT_Edit)(Sub(t)
                                         t.c_tb_text.Text = s_Text
                                         t.c_b_Y.PerformClick()
                                       End Sub)
  End Function

  ''' <summary>
  ''' Adds a property group without the UI: DBpr__SVGR__ADD reads the name from ht_PUB_EX under
  ''' "SK_NAME". The table is cleared first so that keys left by an earlier call are not read with
  ''' it. The routine's Boolean result is returned unchanged.
  ''' </summary>
  Private Shared Function GroupAdd(ByVal s_Name As String) As Boolean
    ht_PUB_EX.Clear()
    ht_PUB_EX("SK_NAME") = s_Name
    Return DBpr__SVGR__ADD(0)
  End Function

  ' ---------------------------------------------------------------- 20. enclosure book
  <Fact>
  Public Sub Enclosure_book_adds_edits_deletes_and_filters()
    ' The main window from App.Start is the one whose menu items the test clicks.
    Dim o_Main As frm1 = App.Start()
    ' Both results are captured inside the dialog callback while the book is still open, and
    ' asserted only after App.Answering returns.
    Dim s_AfterEdit As String = "", s_Filtered As String = ""
    ' menu_2_1 opens the enclosure book, and the callback answers it. SOT-23 is saved with a
    ' second name and a note, and DIP-8 with only a first name. DIP-8 is then given a third name,
    ' deleted, and the list is searched.
    App.Answering(Sub() o_Main.menu_2_1.PerformClick(),
                  App.Dialog(Of frm_SPR_korpus_2)(Sub(f)
                                                    f.c_bt_KRP_new.PerformClick()
                                                    f.c_tb_Name_1.Text = "SOT-23"
                                                    f.c_tb_Name_2.Text = "TO-236"
                                                    f.c_tb_skNote.Text = "small"
                                                    f.c_bt_SK_sel.PerformClick()
                                                    f.c_bt_KRP_new.PerformClick()
                                                    f.c_tb_Name_1.Text = "DIP-8"
                                                    f.c_bt_SK_sel.PerformClick()
                                                    ' The new entry stays selected: edit it, then delete it.
                                                    f.c_bt_KrpEdit.PerformClick()
                                                    f.c_tb_Name_3.Text = "PDIP-8"
                                                    f.c_bt_SK_sel.PerformClick()
                                                    ' Column 3 holds the third name. DIP-8 is listed
                                                    ' before SOT-23, whose third name is empty, so
                                                    ' "PDIP-8" and "" join to "PDIP-8,".
                                                    s_AfterEdit = Column(f.c_LV_KORP, 3)
                                                    ' App.Yes answers the confirmation that c_bt_KrpDel
                                                    ' asks before deleting.
                                                    App.Answering(Sub() f.c_bt_KrpDel.PerformClick(), App.Yes)
                                                    ' The lower-case "to-2" still finds SOT-23 through
                                                    ' its second name TO-236, so the search ignores case
                                                    ' and looks beyond the first name. Column 1 of the
                                                    ' filtered list then holds only "SOT-23".
                                                    f.c_tb_SEARCH.Text = "to-2"
                                                    f.c_BT_ft.PerformClick()
                                                    s_Filtered = Column(f.c_LV_KORP, 1)
                                                    f.c_bt_SK_exit.PerformClick()
                                                  End Sub))
    Assert.Equal("PDIP-8,", s_AfterEdit)
    Assert.Equal("SOT-23", s_Filtered)
    ' Enclosures live behind o_KRP_Connect, not o_DB_Connect. After the delete only the SOT-23 row
    ' remains, and it keeps the second name and note typed for it.
    Assert.Equal(1L, CLng(Scalar(o_KRP_Connect, "SELECT Count(*) FROM Korp")))
    Assert.Equal("TO-236", Scalar(o_KRP_Connect, "SELECT krp_name_2 FROM Korp WHERE krp_name = 'SOT-23'"))
    Assert.Equal("small", Scalar(o_KRP_Connect, "SELECT krp_note FROM Korp WHERE krp_name = 'SOT-23'"))
  End Sub

  ' ---------------------------------------------------------------- 21. marker books
  <Fact>
  Public Sub Marker_book_sets_name_and_values_moves_edits_and_deletes_values()
    ' The marker settings are read once a run; a new run on fresh databases starts without them.
    ht_MR.Clear()
    Dim o_Main As frm1 = App.Start()
    ' The menu reopens one marker window; App answers a window once, so this test takes a new one.
    Kurkulator.My.MyProject.Forms.frm_Spr_uk = Nothing
    ' The Up and Down results are captured before the edit and delete change the list further.
    Dim s_AfterUp As String = "", s_AfterDown As String = ""
    ' Value builds the answer for the value editor frm_Spr_UK_edit: a code in c_tb_nk, a text in
    ' c_tb_nf, then c_b_Y. Each c_b_ADD click below gets its own answer.
    Dim Value As Func(Of String, String, Action(Of Form)) =
      Function(s_Km, s_Txt) App.Dialog(Of frm_Spr_UK_edit)(Sub(d)
                                                              d.c_tb_nk.Text = s_Km
                                                              d.c_tb_nf.Text = s_Txt
                                                              d.c_b_Y.PerformClick()
                                                            End Sub)
    ' menu_2_2 opens the marker book whose settings are stored under the prefix EM1, as the
    ' asserts show; menu_2_3 is checked against EM2 in the test further down.
    App.Answering(Sub() o_Main.menu_2_2.PerformClick(),
                  App.Dialog(Of frm_Spr_uk)(Sub(f)
                                              f.c_tb_UK_Name.Text = "Color"
                                              f.c_cb_UK_set.Checked = True
                                              f.c_cb_UK_type.Checked = True
                                              App.Answering(Sub() f.c_b_ADD.PerformClick(), Value("RED", "red"))
                                              App.Answering(Sub() f.c_b_ADD.PerformClick(), Value("GRN", "green"))
                                              App.Answering(Sub() f.c_b_ADD.PerformClick(), Value("BLU", "blue"))
                                              ' The last one added (BLU) is the current row.
                                              f.c_b_UP.PerformClick()
                                              ' Up moves the current row BLU from last to middle:
                                              ' RED,GRN,BLU becomes RED,BLU,GRN. Down then moves
                                              ' it back to RED,GRN,BLU.
                                              s_AfterUp = Column(f.c_LV_UK, 2)
                                              f.c_b_DOWN.PerformClick()
                                              s_AfterDown = Column(f.c_LV_UK, 2)
                                              ' After Down, row 1 is GRN, so the double-click
                                              ' replaces GRN with YEL/yellow. The click on row 0
                                              ' then makes RED the row that c_b_REMOVE deletes
                                              ' once App.Yes confirms.
                                              App.Answering(Sub() ClickRow(f, f.c_LV_UK, 1, "c_LV_UK_DoubleClick"), Value("YEL", "yellow"))
                                              ClickRow(f, f.c_LV_UK, 0, "c_LV_UK_MouseClick")
                                              App.Answering(Sub() f.c_b_REMOVE.PerformClick(), App.Yes)
                                              ' c_Bt_OK writes the name and both check boxes to
                                              ' the Setting table, with a checked box stored as
                                              ' "1".
                                              f.c_Bt_OK.PerformClick()
                                            End Sub))
    ' The Up and Down results match the trace given above.
    Assert.Equal("RED,BLU,GRN", s_AfterUp)
    Assert.Equal("RED,GRN,BLU", s_AfterDown)
    Assert.Equal("Color", Scalar(o_DB_Connect, "SELECT Value_ FROM Setting WHERE Var_ = 'EM1_name'"))
    Assert.Equal("1", Scalar(o_DB_Connect, "SELECT Value_ FROM Setting WHERE Var_ = 'EM1_set'"))
    Assert.Equal("1", Scalar(o_DB_Connect, "SELECT Value_ FROM Setting WHERE Var_ = 'EM1_type'"))
    ' The inner ORDER BY m_in makes group_concat list the values in the stored order. What remains
    ' is YEL in GRN's place, then BLU; RED was removed.
    Assert.Equal("YEL:yellow,BLU:blue", Scalar(o_DB_Connect, "SELECT group_concat(m_km || ':' || m_txt) FROM (SELECT * FROM Marker_E WHERE m_un = 'EM1' ORDER BY m_in)"))
  End Sub

  ' ---------------------------------------------------------------- 22. property book
  <Fact>
  Public Sub Property_book_adds_filters_by_group_edits_and_deletes()
    ' The book is opened only after the groups exist, because the property editor refuses to add a
    ' property while no group has been added.
    Dim o_Main As frm1 = App.Start()
    GroupAdd("Electrical")
    GroupAdd("Mechanics")
    Dim s_All As String = "", s_Group2 As String = "", s_AfterEdit As String = ""
    ' Prop fills symbol, description and the editor's group index, then presses c_b_Y. Ucc is
    ' given index 0 and Len index 1.
    Dim Prop As Func(Of String, String, Integer, Action(Of Form)) =
      Function(s_K, s_F, i_Group) App.Dialog(Of frm_SPR_Sv_EDIT)(Sub(d)
                                                                    d.c_tb_simv.Text = s_K
                                                                    d.c_tb_text.Text = s_F
                                                                    d.c_CBx_Ksv.SelectedIndex = i_Group
                                                                    d.c_b_Y.PerformClick()
                                                                  End Sub)
    App.Answering(Sub() o_Main.menu_2_6.PerformClick(),
                  App.Dialog(Of frm_SPR_Svoistva)(Sub(f)
                                                    App.Answering(Sub() f.c_b_New.PerformClick(), Prop("Ucc", "supply voltage", 0))
                                                    App.Answering(Sub() f.c_b_New.PerformClick(), Prop("Len", "length", 1))
                                                    ' With the unfiltered book, Len is listed before
                                                    ' Ucc, although Ucc was added first.
                                                    s_All = Column(f.c_LV_sv, 2)
                                                    ' In the book's own group list, index 2 shows only
                                                    ' Len, which the editor placed at index 1, and index
                                                    ' 0 shows every property. The book's indices
                                                    ' therefore run one ahead of the editor's.
                                                    f.c_CBx_Ksv.SelectedIndex = 2
                                                    s_Group2 = Column(f.c_LV_sv, 2)
                                                    ' Row 0 of the filtered list is Len, so the
                                                    ' double-click edits Len. Its new description then
                                                    ' shows in column 5.
                                                    ClickRow(f, f.c_LV_sv, 0, "c_LV_sv_MouseClick")
                                                    App.Answering(Sub() App.Raise(f, "c_LV_sv_DoubleClick"),
                                                           App.Dialog(Of frm_SPR_Sv_EDIT)(Sub(d)
                                                                                            d.c_tb_text.Text = "body length"
                                                                                            d.c_b_Y.PerformClick()
                                                                                          End Sub))
                                                    s_AfterEdit = Column(f.c_LV_sv, 5)
                                                    ' The book opened empty; Delete is offered once it lists rows.
                                                    f.c_CBx_Ksv.SelectedIndex = 0
                                                    ' Back on index 0 the rows are again Len, Ucc, so
                                                    ' row 1 is Ucc, and Ucc is the property deleted.
                                                    ClickRow(f, f.c_LV_sv, 1, "c_LV_sv_MouseClick")
                                                    App.Answering(Sub() f.c_b_DEL.PerformClick(), App.Yes)
                                                    f.c_b_N.PerformClick()
                                                  End Sub))
    Assert.Equal("Len,Ucc", s_All)
    Assert.Equal("Len", s_Group2)
    Assert.Equal("body length", s_AfterEdit)
    ' Only Len is left, with the edited description and group number 2, which sv_sk_in stores for
    ' the editor's index 1.
    Assert.Equal("Len|body length|2", Scalar(o_DB_Connect, "SELECT group_concat(sv_name_k || '|' || sv_name_f || '|' || sv_sk_in) FROM Svoistva"))
  End Sub

  ' ---------------------------------------------------------------- 23. property groups
  <Fact>
  Public Sub Property_groups_are_added_renamed_and_deleted()
    Dim o_Main As frm1 = App.Start()
    Dim s_Shown As String = ""
    App.Answering(Sub() o_Main.menu_2_7.PerformClick(),
                  App.Dialog(Of frm_SPR_Sv_kat)(Sub(f)
                                                  ' Two groups are added through the text dialog. Row
                                                  ' 1 (Mechanical) is then renamed by double-click,
                                                  ' and row 0 (Electrical) is deleted.
                                                  App.Answering(Sub() f.c_b_New.PerformClick(), TxtAnswer("Electrical"))
                                                  App.Answering(Sub() f.c_b_New.PerformClick(), TxtAnswer("Mechanical"))
                                                  App.Answering(Sub() ClickRow(f, f.c_LV_ksv, 1, "c_LV_ksv_DoubleClick"), TxtAnswer("Mechanics"))
                                                  ' The row is marked directly, without ClickRow, so
                                                  ' no click handler runs. c_b_DEL still deletes
                                                  ' Electrical, the marked row.
                                                  f.c_LV_ksv.Items(0).Focused = True
                                                  f.c_LV_ksv.Items(0).Selected = True
                                                  App.Answering(Sub() f.c_b_DEL.PerformClick(), App.Yes)
                                                  s_Shown = Column(f.c_LV_ksv, 1)
                                                  f.c_b_N.PerformClick()
                                                End Sub))
    Assert.Equal("Mechanics", s_Shown)
    ' The list and the table agree: only the renamed group is left.
    Assert.Equal("Mechanics", Scalar(o_DB_Connect, "SELECT group_concat(sk_name) FROM Svoistva_kat"))
  End Sub

  ' ---------------------------------------------------------------- 24. units
  <Fact>
  Public Sub Units_are_added_and_edited()
    Dim o_Main As frm1 = App.Start()
    Dim s_Shown As String = ""
    App.Answering(Sub() o_Main.menu_2_8.PerformClick(),
                  App.Dialog(Of frm_SPR_unit)(Sub(f)
                                                ' c_bt_New opens a blank entry, and c_bt_Save stores
                                                ' the typed symbol and name.
                                                f.c_bt_New.PerformClick()
                                                f.c_tb_Usm.Text = "mm"
                                                f.c_tb_Uun.Text = "millimetre"
                                                f.c_bt_Save.PerformClick()
                                                ' Row 0 is the unit "--", which is already there at
                                                ' the start, so the new "mm" unit is row 1.
                                                ClickRow(f, f.c_LV_Unit, 1, "c_LV_Unit_MouseClick")
                                                f.c_bt_Edit.PerformClick()
                                                f.c_tb_Uun.Text = "millimeter"
                                                f.c_tb_Utxt.Text = "length"
                                                f.c_bt_Save.PerformClick()
                                                ' Symbols and names are joined as "symbols/names".
                                                ' The existing "--" row shows the name "нет", and
                                                ' the mm row shows the edited name.
                                                s_Shown = Column(f.c_LV_Unit, 1) & "/" & Column(f.c_LV_Unit, 2)
                                                f.c_bt_Exit.PerformClick()
                                              End Sub))
    Assert.Equal("--,mm/нет,millimeter", s_Shown)
    ' The edited name and the new text are saved on the row whose symbol is mm.
    Assert.Equal("millimeter|length", Scalar(o_DB_Connect, "SELECT u_un || '|' || u_txt FROM Unit WHERE u_sm = 'mm'"))
  End Sub

  ' ---------------------------------------------------------------- 25. exit (help: FileTests, about: AboutTests)
  <Fact>
  Public Sub Exit_closes_the_main_window()
    Dim o_Main As frm1 = App.Start()
    ' The misspelt Munu_exit is the name the form gives its exit menu item.
    o_Main.Munu_exit.PerformClick()
    ' DoEvents lets pending window messages run, so a close the handler triggered has taken effect
    ' before Visible is read.
    Application.DoEvents()
    Assert.False(o_Main.Visible)
  End Sub

  ' ---------------------------------------------------------------- refused input
  <Fact>
  Public Sub Enclosure_book_refuses_an_empty_name_and_a_name_already_used()
    Dim o_Main As frm1 = App.Start()
    ' Messages from earlier windows are cleared, so the assert below compares only what this book
    ' reports, in order.
    App.Messages.Clear()
    App.Answering(Sub() o_Main.menu_2_1.PerformClick(),
                  App.Dialog(Of frm_SPR_korpus_2)(Sub(f)
                                                    f.c_bt_KRP_new.PerformClick()
                                                    f.c_tb_Name_1.Text = "SOT-23"
                                                    f.c_tb_Name_2.Text = "TO-236"
                                                    f.c_bt_SK_sel.PerformClick()
                                                    f.c_bt_KRP_new.PerformClick()
                                                    f.c_tb_Name_1.Text = "DIP-8"
                                                    f.c_bt_SK_sel.PerformClick()
                                                    ' Edit: a name of another entry, in any column and letter case.
                                                    f.c_bt_KrpEdit.PerformClick()
                                                    ' DIP-8's second name is set to SOT-23's first name
                                                    ' in other letter case. App.Answering gets no answer
                                                    ' here, so the refusal shows only as a text in
                                                    ' App.Messages.
                                                    f.c_tb_Name_2.Text = "sot-23"
                                                    App.Answering(Sub() f.c_bt_SK_sel.PerformClick())
                                                    ' This exit leaves the refused edit while the book
                                                    ' stays open for the next steps. At the end, one
                                                    ' exit leaves the unfinished new entry and a second
                                                    ' closes the book.
                                                    f.c_bt_SK_exit.PerformClick()
                                                    ' New: no name, then a second name of another entry.
                                                    f.c_bt_KRP_new.PerformClick()
                                                    ' Saving with no first name gives the message that a
                                                    ' name is required. A second name equal to SOT-23's
                                                    ' second name is then refused as a name already in
                                                    ' the database.
                                                    App.Answering(Sub() f.c_bt_SK_sel.PerformClick())
                                                    f.c_tb_Name_1.Text = "to-236"
                                                    App.Answering(Sub() f.c_bt_SK_sel.PerformClick())
                                                    f.c_bt_SK_exit.PerformClick()
                                                    f.c_bt_SK_exit.PerformClick()
                                                  End Sub))
    Assert.Equal({"Корпуc с именем  'sot-23'  есть в БД. ", "Нужно указать наименование корпуса", "Корпуc с именем  'to-236'  есть в БД. "}, App.Messages)
    ' Both rows remain, and DIP-8's second name is still the empty string, so the refused edit
    ' wrote nothing.
    Assert.Equal(2L, CLng(Scalar(o_KRP_Connect, "SELECT Count(*) FROM Korp")))
    Assert.Equal("", Scalar(o_KRP_Connect, "SELECT krp_name_2 FROM Korp WHERE krp_name = 'DIP-8'"))
  End Sub

  <Fact>
  Public Sub Marker_book_refuses_an_empty_name_and_stays_open()
    ' The marker settings are read once a run; a new run on fresh databases starts without them.
    ht_MR.Clear()
    Dim o_Main As frm1 = App.Start()
    ' The menu reopens one marker window; App answers a window once, so this test takes a new one.
    Kurkulator.My.MyProject.Forms.frm_Spr_uk = Nothing
    ' The EM2 name is kept as an Object, so a missing row compares equal afterwards just as a
    ' stored value would.
    Dim s_Before As Object = Scalar(o_DB_Connect, "SELECT Value_ FROM Setting WHERE Var_ = 'EM2_name'")
    Dim b_Open As Boolean
    App.Messages.Clear()
    App.Answering(Sub() o_Main.menu_2_3.PerformClick(),
                  App.Dialog(Of frm_Spr_uk)(Sub(f)
                                              ' A name of two spaces is refused like an empty one,
                                              ' so it is trimmed before it is checked.
                                              f.c_tb_UK_Name.Text = "  "
                                              f.c_cb_UK_set.Checked = True
                                              App.Answering(Sub() f.c_Bt_OK.PerformClick())
                                              ' Visible is read inside the callback, after the
                                              ' refused OK and before c_bt_Cancel closes the
                                              ' window without saving.
                                              b_Open = f.Visible
                                              f.c_bt_Cancel.PerformClick()
                                            End Sub))
    Assert.Equal({"Нужно указать наименование указателя!"}, App.Messages)
    Assert.True(b_Open)
    ' The EM2 name in Setting is unchanged, so neither the refused OK nor Cancel stored anything.
    Assert.Equal(s_Before, Scalar(o_DB_Connect, "SELECT Value_ FROM Setting WHERE Var_ = 'EM2_name'"))
  End Sub

  <Fact>
  Public Sub Property_editor_needs_a_group_a_symbol_a_description_and_a_chosen_group()
    Dim o_Main As frm1 = App.Start()
    ' No group in the group book yet: the editor says so.
    App.Answering(Sub() o_Main.menu_2_6.PerformClick(),
                  App.Dialog(Of frm_SPR_Svoistva)(Sub(f)
                                                    ' With no group yet, c_b_New shows a message and
                                                    ' opens no editor, so it needs no answer. c_b_N then
                                                    ' closes the book.
                                                    App.Answering(Sub() f.c_b_New.PerformClick())
                                                    f.c_b_N.PerformClick()
                                                  End Sub))
    Assert.Equal({"НУЖНО ДОБАВИТЬ КАК МИНИМУМ 1 ГРУППУ В СПРАВОЧНИК ГРУПП СВОЙСТВ. Добавление свойства навозможно!"}, App.Messages)
    GroupAdd("Electrical")
    ' The editor closed while loading keeps its answer; the next opening takes a new one.
    Kurkulator.My.MyProject.Forms.frm_SPR_Sv_EDIT = Nothing
    App.Answering(Sub() o_Main.menu_2_6.PerformClick(),
                  App.Dialog(Of frm_SPR_Svoistva)(Sub(f)
                                                    App.Answering(Sub() f.c_b_New.PerformClick(),
                                                           App.Dialog(Of frm_SPR_Sv_EDIT)(Sub(d)
                                                                                            ' c_b_Y is pressed three times as fields are filled:
                                                                                            ' with no symbol, then with no description, then
                                                                                            ' with no group chosen. Each press is refused with
                                                                                            ' its own message, in the order asserted below, and
                                                                                            ' c_b_N leaves the editor.
                                                                                            App.Answering(Sub() d.c_b_Y.PerformClick())
                                                                                            d.c_tb_simv.Text = "Ucc"
                                                                                            App.Answering(Sub() d.c_b_Y.PerformClick())
                                                                                            d.c_tb_text.Text = "supply voltage"
                                                                                            App.Answering(Sub() d.c_b_Y.PerformClick())
                                                                                            d.c_b_N.PerformClick()
                                                                                          End Sub))
                                                    f.c_b_N.PerformClick()
                                                  End Sub))
    Assert.Equal({"Введите обозначение свойства(параметра)", "Введите описание свойства(параметра)",
                  "Укажите ГРУППУ свойства(параметра)"}, App.Messages)
    ' None of the refused saves added a property.
    Assert.Equal(0L, CLng(Scalar(o_DB_Connect, "SELECT Count(*) FROM Svoistva")))
  End Sub

  <Fact>
  Public Sub Property_groups_refuse_reserved_and_taken_names_and_deleting_a_used_one_parks_its_properties()
    Dim o_Main As frm1 = App.Start()
    ' Groups 1 and 2 are made, and property Len is put in group 2 directly with DBpr__SV_NEW,
    ' which reads its fields from ht_PUB_EX. Assert.True checks that the routine reports success,
    ' so the delete below hits a group that is in use.
    GroupAdd("Electrical")
    GroupAdd("Mechanics")
    ht_PUB_EX.Clear()
    ht_PUB_EX("SV_NAME_K") = "Len"
    ht_PUB_EX("SV_NAME_F") = "length"
    ht_PUB_EX("SV_TYPE") = 1
    ht_PUB_EX("SV_ED") = 1
    ht_PUB_EX("U_SM") = "--"
    ht_PUB_EX("K_MN") = 0
    ht_PUB_EX("SK_IN") = 2
    Assert.True(DBpr__SV_NEW(0))
    Dim s_Shown As String = ""
    App.Messages.Clear()
    App.Answering(Sub() o_Main.menu_2_7.PerformClick(),
                  App.Dialog(Of frm_SPR_Sv_kat)(Sub(f)
                                                  ' The padded, mixed-case name still matches the
                                                  ' reserved name, which the message shows in
                                                  ' capitals, so the check trims and ignores case.
                                                  App.Answering(Sub() f.c_b_New.PerformClick(), TxtAnswer(" не Указано "))
                                                  ' "electrical" is refused as a duplicate of
                                                  ' Electrical even though the case differs.
                                                  App.Answering(Sub() f.c_b_New.PerformClick(), TxtAnswer("electrical"))
                                                  ' Renaming row 1 (Mechanics, as the delete outcome
                                                  ' below shows) to an existing name is refused with
                                                  ' the same duplicate message.
                                                  App.Answering(Sub() ClickRow(f, f.c_LV_ksv, 1, "c_LV_ksv_DoubleClick"), TxtAnswer("Electrical"))
                                                  f.c_LV_ksv.Items(1).Focused = True
                                                  f.c_LV_ksv.Items(1).Selected = True
                                                  ' The delete confirmation text also lands in
                                                  ' App.Messages, as the fourth entry, and App.Yes
                                                  ' answers it.
                                                  App.Answering(Sub() f.c_b_DEL.PerformClick(), App.Yes)
                                                  s_Shown = Column(f.c_LV_ksv, 1)
                                                  f.c_b_N.PerformClick()
                                                End Sub))
    Assert.Equal({"Нельзя создать такую группу! Имя 'НЕ УКАЗАНО' зарезервированно! ", "ERR-009 - Дубликат. Такая группа есть ", "ERR-009 - Дубликат. Такая группа есть ", " Точно удалить ? "}, App.Messages)
    ' After Mechanics is deleted, the list holds Electrical and the entry "Не указано".
    Assert.Equal("Electrical,Не указано", s_Shown)
    ' Len, which was in the deleted group, now has group number -1 instead of being deleted.
    Assert.Equal(-1L, CLng(Scalar(o_DB_Connect, "SELECT sv_sk_in FROM Svoistva WHERE sv_name_k = 'Len'")))
  End Sub

  <Fact>
  Public Sub Unit_book_refuses_empty_or_long_symbol_empty_name_and_a_symbol_in_use()
    Dim o_Main As frm1 = App.Start()
    App.Messages.Clear()
    App.Answering(Sub() o_Main.menu_2_8.PerformClick(),
                  App.Dialog(Of frm_SPR_unit)(Sub(f)
                                                f.c_bt_New.PerformClick()
                                                ' Saving with an empty symbol gives the first
                                                ' message.
                                                App.Answering(Sub() f.c_bt_Save.PerformClick())
                                                f.c_tb_Usm.Text = "metre"
                                                ' The six-letter symbol "metres" is refused as too
                                                ' long at the next save.
                                                f.c_tb_Usm.Text = "metres"
                                                App.Answering(Sub() f.c_bt_Save.PerformClick())
                                                f.c_tb_Usm.Text = "m"
                                                ' The one-letter symbol passes, but the empty name
                                                ' is refused with a message that differs from the
                                                ' first only in a capital letter.
                                                App.Answering(Sub() f.c_bt_Save.PerformClick())
                                                ' "--" is the symbol of the unit already present, so
                                                ' the save is refused as a duplicate, and Unit keeps
                                                ' its single row.
                                                f.c_tb_Usm.Text = "--"
                                                f.c_tb_Uun.Text = "none"
                                                App.Answering(Sub() f.c_bt_Save.PerformClick())
                                                f.c_bt_Exit.PerformClick()
                                              End Sub))
    Assert.Equal({"Обозначение: пустой текст.", "Обозначение: длинный текст.", "Обозначение: Пустой текст.", "ERR-009 - Дубликат. Такая единица измерения существует "}, App.Messages)
    Assert.Equal(1L, CLng(Scalar(o_DB_Connect, "SELECT Count(*) FROM Unit")))
  End Sub
End Class
