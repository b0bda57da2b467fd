Imports Kurkulator

Public Class AboutTests
  <Fact>
  Public Sub About_shows_program_name_and_version()
    Dim f As New frm_o_prog
    f.Show()
    Application.DoEvents()
    Assert.Equal("Kurkulator", f.c_LB_name.Text)
    Assert.Contains(GetType(frm_o_prog).Assembly.GetName().Version.ToString, f.c_LB_ver.Text)
    f.c_b_OK.PerformClick()
    Assert.True(f.IsDisposed)
  End Sub
End Class
