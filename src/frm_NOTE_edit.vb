''' <summary>
''' Edits a note handed over in ht_PUB_tmp("txt_note_edit"), placing the form at the saved Lx/Ly
''' point when one exists. Saving writes the trimmed text back and sets "set_edit" to True. Loading
''' and cancelling leave it False, so the caller checks that flag after the form closes.
''' </summary>
Public Class frm_NOTE_edit

     Private Sub frm_NOTE_edit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

         ' Ly is read whenever Lx is present.
         If ht_PUB_tmp.ContainsKey("Lx") Then
             Me.Location = New Point(CInt(ht_PUB_tmp("Lx")), CInt(ht_PUB_tmp("Ly")))
         End If

         ' A DBNull or missing note opens as empty text.
         If IsDBNull(ht_PUB_tmp("txt_note_edit")) Or IsNothing(ht_PUB_tmp("txt_note_edit")) Then
             c_RT_edit.Text = ""
         Else
             c_RT_edit.Text = ht_PUB_tmp("txt_note_edit")
         End If

         ht_PUB_tmp("set_edit") = False

     End Sub

     Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
         Dim s_str As String
         Dim n_len As Integer
         s_str = Trim(c_RT_edit.Text)
         n_len = Len(s_str)
         ' The 255 limit is checked after trimming, so 260 characters with 10 trailing spaces
         ' become 250 and pass. On rejection the form stays open.
         If n_len > 255 Then
             MsgBox("Слишком длинный текст. Максимальная длинна - 255. В тексте - " + CStr(n_len))
         Else
             ht_PUB_tmp("txt_note_edit") = s_str
             ht_PUB_tmp("set_edit") = True
             Me.Close()
         End If
     End Sub

     Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
         ht_PUB_tmp("set_edit") = False
         Me.Close()
     End Sub
End Class
