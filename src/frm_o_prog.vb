''' <summary>
''' About window: on load it fills two labels with the product name and "Версия " plus the assembly
''' version; OK closes it.
''' </summary>
Public Class frm_o_prog

  Private Sub frm_o_prog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    c_LB_name.Text = My.Application.Info.ProductName
    c_LB_ver.Text = "Версия " & My.Application.Info.Version.ToString
  End Sub

  Private Sub c_b_OK_Click(sender As Object, e As System.EventArgs) Handles c_b_OK.Click
    Close()
  End Sub
End Class
