Imports Kurkulator

Public Class ElementListTests
  ''' <summary>
  ''' The filter text " РЕЗИС " has spaces around it and is upper case, yet it matches "Резистор
  ''' 10k" and "резистор 1k" and not "Конденсатор", so the filter is trimmed and compared without
  ''' case.
  ''' </summary>
  <Fact>
  Public Sub Name_filter_ignores_case_in_Cyrillic_and_refuses_one_letter()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    AddElement(1, "Резистор 10k", 1, 0)
    AddElement(2, "Конденсатор", 1, 0)
    AddElement(3, "резистор 1k", 1, 0)
    ' The rows are written before Restart, so the main form it returns lists them from the start.
    Dim o_Main As frm1 = Restart()
    ' Selecting the category node fills c_LV_elem with its three elements.
    o_Main.c_tv_1.SelectedNode = Node(o_Main.c_tv_1, 1)

    o_Main.c_tb_Elem1.Text = " РЕЗИС "
    o_Main.c_BT_ft.PerformClick()
    Assert.Equal("Резистор 10k,резистор 1k", Names(o_Main.c_LV_elem))
    ' While the filter is on, the button reads "Отключить" and the text box is read-only, so the
    ' filter text cannot change under an active filter.
    Assert.Equal("Отключить", o_Main.c_BT_ft.Text)
    Assert.True(o_Main.c_tb_Elem1.ReadOnly)

    ' A second click turns the filter off and brings back all three elements.
    o_Main.c_BT_ft.PerformClick()
    Assert.Equal("Конденсатор,Резистор 10k,резистор 1k", Names(o_Main.c_LV_elem))
    Assert.Equal("Включить", o_Main.c_BT_ft.Text)

    ' A one-letter filter is refused: the box turns Salmon, the button keeps "Включить" and the
    ' list still has 3 items.
    o_Main.c_tb_Elem1.Text = "к"
    o_Main.c_BT_ft.PerformClick()
    Assert.Equal(Drawing.Color.Salmon, o_Main.c_tb_Elem1.BackColor)
    Assert.Equal("Включить", o_Main.c_BT_ft.Text)
    Assert.Equal(3, o_Main.c_LV_elem.Items.Count)
  End Sub

  <Fact>
  Public Sub Enter_in_an_empty_element_list_does_nothing()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    Dim o_Main As frm1 = Restart()
    Assert.Equal(0, o_Main.c_LV_elem.Items.Count)
    o_Main.c_LV_elem.Focus()
    ' The KeyUp handler is raised with Enter while the list has 0 items and no dialog answers are
    ' given; the test passes if this call returns without error.
    App.Answering(Sub() Raise(o_Main, "c_LV_elem_KeyUp", New KeyEventArgs(Keys.Enter)))
  End Sub

  ''' <summary>
  ''' C1 has a detail added through AddDetal and R1 has none; c_CBox4 starts checked and decides
  ''' whether R1 is listed.
  ''' </summary>
  <Fact>
  Public Sub Elements_with_no_detail_in_the_place_show_only_while_the_box_is_checked()
    App.Start()
    AddNode("Tree", 1, "Пассивные", 0, 1)
    AddElement(1, "C1", 1, 3)
    AddElement(2, "R1", 1, 0)
    AddDetal(1, 1, 3, 1)
    Dim o_Main As frm1 = Restart()
    Assert.True(o_Main.c_CBox4.Checked)
    Assert.Equal("C1,R1", Names(o_Main.c_LV_elem))
    o_Main.c_CBox4.Checked = False
    Assert.Equal("C1", Names(o_Main.c_LV_elem))
    ' The group box caption counts the listed elements: 1 while only C1 shows.
    Assert.Equal(" Элементы -   1", o_Main.c_gb_Elem.Text)
    o_Main.c_CBox4.Checked = True
    Assert.Equal("C1,R1", Names(o_Main.c_LV_elem))
  End Sub

  <Fact>
  Public Sub Pages_of_elements_follow_the_setting_and_the_buttons()
    App.Start()
    ' With P_EL_1set at '1' each page holds one element, so 10 elements make 10 pages.
    Sql("UPDATE Setting SET Value_ = '1' WHERE Var_ = 'P_EL_1set'")
    AddNode("Tree", 1, "Пассивные", 0, 1)
    For i As Integer = 1 To 10
      AddElement(i, "E" & i.ToString("00"), 1, 0)
    Next
    Dim o_Main As frm1 = Restart()
    ' Lists each visible page button as its name without the five-character "c_bt_" prefix, a "*"
    ' when its back colour is Yellow (the current page), then "=" and its text; e.g. "P1*=1".
    Dim Shown = Function() String.Join(",", {o_Main.c_bt_P_Back, o_Main.c_bt_P1, o_Main.c_bt_P2, o_Main.c_bt_P3, o_Main.c_bt_P8, o_Main.c_bt_P_next}.Where(Function(b) b.Visible).Select(Function(b) b.Name.Substring(5) & If(b.BackColor = Drawing.Color.Yellow, "*", "") & "=" & b.Text))

    Assert.Equal("E01", Names(o_Main.c_LV_elem))
    ' On page 1 of 10 the buttons read 1, 2, 3 and 8; the forward button's own caption is replaced
    ' by ">>" so the check does not depend on it.
    Assert.Equal("P1*=1,P2=2,P3=3,P8=8,P_next=>>", Shown().Replace(o_Main.c_bt_P_next.Text, ">>"))
    o_Main.c_bt_P3.PerformClick()
    Assert.Equal("E03", Names(o_Main.c_LV_elem))
    ' Forward jumps to page 9 and relabels the buttons: P1 shows 9 and is current, P2 shows 10,
    ' Back appears, and P3, P8 and forward hide.
    o_Main.c_bt_P_next.PerformClick()
    Assert.Equal("E09", Names(o_Main.c_LV_elem))
    Assert.Equal("P_Back=<<,P1*=9,P2=10", Shown().Replace(o_Main.c_bt_P_Back.Text, "<<"))
    ' Back from page 9 lands on page 8, which is shown on P8.
    o_Main.c_bt_P_Back.PerformClick()
    Assert.Equal("E08", Names(o_Main.c_LV_elem))
    Assert.Equal(Drawing.Color.Yellow, o_Main.c_bt_P8.BackColor)

    ' With 7 pages no page follows the buttons' pages, so ">" is hidden.
    Sql("DELETE FROM Element WHERE El_in > 7")
    ' The rows are deleted behind the form; this click reloads page 1, and with 7 pages P8 is
    ' hidden as well.
    o_Main.c_bt_P1.PerformClick()
    Assert.Equal("P1*=1,P2=2,P3=3", Shown())
  End Sub

  <Fact>
  Public Sub Marker_settings_are_made_once_and_a_wrong_value_is_put_right()
    ' As in a new run of the program: no marker settings read yet.
    ht_MR.Clear()
    App.Start()
    ' App.Start leaves 12 settings besides DB_ver and P_EL_1set, and DM2_name starts as "-?-".
    Assert.Equal(12, Sql("SELECT Count(*) FROM Setting WHERE Var_ <> 'DB_ver' AND Var_ <> 'P_EL_1set'"))
    Assert.Equal("-?-", Sql("SELECT Value_ FROM Setting WHERE Var_ = 'DM2_name'"))
    ' The value 'x' is stored for em1_SET, and the next run is expected to replace it.
    Sql("UPDATE Setting SET Value_ = 'x' WHERE Var_ = 'em1_SET'")
    Restart()
    ' After the restart no setting is added twice (still 12), the bad value is rewritten as "0",
    ' and ht_MR holds False for EM1_set.
    Assert.Equal(12, Sql("SELECT Count(*) FROM Setting WHERE Var_ <> 'DB_ver' AND Var_ <> 'P_EL_1set'"))
    Assert.Equal("0", Sql("SELECT Value_ FROM Setting WHERE Var_ = 'EM1_set'"))
    Assert.Equal(False, ht_MR("EM1_set"))
  End Sub
End Class
