Imports Kurkulator

Public Class AboutTests
  <Fact>
  Public Sub About_shows_program_name_and_version()
    Dim o_Main As frm1 = App.Start()
    Dim s_Name As String = "", s_Ver As String = ""
    ' The answer runs once the modal About window is up and copies both labels before OK closes
    ' it, so the asserts read plain strings.
    App.Answering(Sub() o_Main.Menu_3_2.PerformClick(),
                  App.Dialog(Of frm_o_prog)(Sub(f)
                                              s_Name = f.c_LB_name.Text
                                              s_Ver = f.c_LB_ver.Text
                                              f.c_b_OK.PerformClick()
                                            End Sub))
    Assert.Equal("Kurkulator", s_Name)
    ' Contains, not Equal, because the label puts "Версия " before the version.
    Assert.Contains(GetType(frm_o_prog).Assembly.GetName().Version.ToString, s_Ver)
  End Sub
End Class
