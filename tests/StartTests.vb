Imports Kurkulator

Public Class StartTests
  <Fact>
  Public Sub Main_window_comes_up_on_the_shipped_database()
    Dim o_Main As frm1 = App.Start()
    ' The shipped database shows version 4.2, no category nodes, a first place node and an empty
    ' element list.
    Assert.Equal("4.2", o_Main.c_lb_DBV.Text)
    Assert.Equal(0, o_Main.c_tv_1.Nodes.Count)
    Assert.Equal("Склад", o_Main.c_tv_2.Nodes(0).Text)
    Assert.Equal(0, o_Main.c_LV_elem.Items.Count)
  End Sub
End Class
