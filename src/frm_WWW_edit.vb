Public Class frm_WWW_edit

  Private Sub frm_WWW_edit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    c_tb_URL.Text = ht_PUB_tmp("URL")
    c_tb_URL_coment.Text = ht_PUB_tmp("Coment")
  End Sub

  Private Sub c_b_Y_Click(sender As Object, e As System.EventArgs) Handles c_b_Y.Click
    ht_PUB_tmp("URL") = Trim(c_tb_URL.Text)
    ht_PUB_tmp("Coment") = Trim(c_tb_URL_coment.Text)
    ' The boxes show the trimmed values, so a rejected entry matches what was stored.
    c_tb_URL.Text = ht_PUB_tmp("URL")
    c_tb_URL_coment.Text = ht_PUB_tmp("Coment")

    ' Only the trimmed URL is length-checked, and a rejected URL stays stored.
    If Len(ht_PUB_tmp("URL")) < 3 Then
      MsgBox("Некорректный URL")
      Exit Sub
    End If
    If Len(ht_PUB_tmp("URL")) > 255 Then
      MsgBox("Длинный текст URL")
      Exit Sub
    End If

    Close()

  End Sub

  Private Sub c_b_N_Click(sender As Object, e As System.EventArgs) Handles c_b_N.Click
    ht_PUB_tmp("Reg") = 0
    Close()
  End Sub

End Class
