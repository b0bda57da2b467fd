''' <summary>
''' Edits text passed through ht_PUB_tmp: the caller sets "te_LB" and "te_TXT", then reads "te_YN",
''' which becomes 1 only when c_b_Y stores the trimmed text.
''' </summary>
Public Class frm_TXT_Edit

  Private Sub frm_TXT_Edit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    c_LB_00.Text = ht_PUB_tmp("te_LB")
    c_tb_text.Text = ht_PUB_tmp("te_TXT")
    ' Set to 0 on load, so closing the window without c_b_Y leaves no confirmation.
    ht_PUB_tmp("te_YN") = 0

  End Sub

  Private Sub c_b_Y_Click(sender As Object, e As System.EventArgs) Handles c_b_Y.Click
    ht_PUB_tmp("te_YN") = 1
    ht_PUB_tmp("te_TXT") = Trim(c_tb_text.Text)
    Close()
  End Sub

  Private Sub c_b_N_Click(sender As Object, e As System.EventArgs) Handles c_b_N.Click
    ht_PUB_tmp("te_YN") = 0
    Close()
  End Sub
End Class
