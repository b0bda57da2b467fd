Public Class frm_WWW_edit

  Private Sub frm_WWW_edit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    c_tb_URL.Text = ht_PUB_tmp("URL")
    c_tb_URL_coment.Text = ht_PUB_tmp("Coment")
  End Sub

  Private Sub c_b_Y_Click(sender As Object, e As System.EventArgs) Handles c_b_Y.Click
    Dim s_URL As String = Trim(c_tb_URL.Text)
    Dim s_Coment As String = Trim(c_tb_URL_coment.Text)
    ' The boxes show the trimmed values, so a rejected entry matches what was checked.
    c_tb_URL.Text = s_URL
    c_tb_URL_coment.Text = s_Coment

    ' Only the trimmed URL is length-checked, and a rejected URL is not stored.
    If Len(s_URL) < 3 Then
      MsgBox("Некорректный URL")
      Exit Sub
    End If
    If Len(s_URL) > 255 Then
      MsgBox("Длинный текст URL")
      Exit Sub
    End If

    ht_PUB_tmp("URL") = s_URL
    ht_PUB_tmp("Coment") = s_Coment
    Close()

  End Sub

  Private Sub c_b_N_Click(sender As Object, e As System.EventArgs) Handles c_b_N.Click
    ht_PUB_tmp("Reg") = 0
    Close()
  End Sub

End Class
