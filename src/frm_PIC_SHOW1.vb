''' <summary>
''' Shows up to four pictures described in the shared table ht_PUB_tmp, where for each number n from
''' 1 to 4 the keys "n_p", "n_f" and "n_n" hold a path, a file name and a note. Load hides buttons
''' whose "n_f" key is absent and selects the first present one. Each button click sets i_bt_SEL and
''' calls PIC_Show, which frees the old image, loads the new file, fills the labels and marks the
''' selected button orange.
''' </summary>
Public Class frm_PIC_SHOW1
    Private i_bt_SEL As Integer 'выбранная кнопка
    Dim cl_Button As New Collection 'Смысловая коллекция кнопок
    Private s_SHp As String

    Private Sub frm_PIC_SHOW1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Инициализация формы
        cl_Button.Clear()
        ' The string keys "1" to "4" let the loop and PIC_Show find a button by its number.
        cl_Button.Add(c_bt_PIC1, "1")
        cl_Button.Add(c_bt_PIC2, "2")
        cl_Button.Add(c_bt_PIC3, "3")
        cl_Button.Add(c_bt_PIC4, "4")
        'Определяем есть ли файлы
        i_bt_SEL = 0
        For i As Integer = 1 To 4 Step 1
            s_SHp = i.ToString + "_f"
            If ht_PUB_tmp.ContainsKey(s_SHp) Then
                cl_Button(i.ToString).Visible = True
                'Запоминаем первый раз выбранную кнопку
                If i_bt_SEL = 0 Then
                    ' Example: if only "2_f" and "4_f" exist, buttons 1 and 3 are hidden and
                    ' picture 2 is shown first.
                    i_bt_SEL = i
                End If
            Else
                cl_Button(i.ToString).Visible = False
            End If
        Next i

        'Отображение
        PIC_Show()
    End Sub

    Private Sub PIC_Show()
        ' Отчистка перед
        If IsNothing(c_pb_Pic.Image) Then
        Else
            ' Disposing the old image unlocks its file before the next FromFile call.
            c_pb_Pic.Image.Dispose()
            c_pb_Pic.Image = Nothing
        End If


        c_bt_PIC1.BackColor = Color.LimeGreen
        c_bt_PIC2.BackColor = Color.LimeGreen
        c_bt_PIC3.BackColor = Color.LimeGreen
        c_bt_PIC4.BackColor = Color.LimeGreen
        ' Zero means no key was found, so the box stays empty and the labels are blanked.
        If i_bt_SEL = 0 Then
            c_lb_PS_Files.Text = " "
            c_lb_PS_Note.Text = " "
        Else
            ' The path and file name are joined with no separator added, so the "_p" value must
            ' already end with one.
            s_SHp = ht_PUB_tmp(i_bt_SEL.ToString + "_p") & ht_PUB_tmp(i_bt_SEL.ToString + "_f")
            ' Backslashes become the platform separator, so Windows-style stored paths still
            ' resolve elsewhere.
            c_pb_Pic.Image = Image.FromFile(s_SHp.Replace("\"c, IO.Path.DirectorySeparatorChar))
            c_lb_PS_Files.Text = ht_PUB_tmp(i_bt_SEL.ToString + "_f")
            c_lb_PS_Note.Text = ht_PUB_tmp(i_bt_SEL.ToString + "_n")
            cl_Button(i_bt_SEL.ToString).BackColor = Color.Orange
        End If
    End Sub

    Private Sub c_bt_PIC1_Click(sender As Object, e As EventArgs) Handles c_bt_PIC1.Click
        i_bt_SEL = 1
        PIC_Show()
    End Sub

    Private Sub c_bt_PIC2_Click(sender As Object, e As EventArgs) Handles c_bt_PIC2.Click
        i_bt_SEL = 2
        PIC_Show()
    End Sub

    Private Sub c_bt_PIC3_Click(sender As Object, e As EventArgs) Handles c_bt_PIC3.Click
        i_bt_SEL = 3
        PIC_Show()
    End Sub

    Private Sub c_bt_PIC4_Click(sender As Object, e As EventArgs) Handles c_bt_PIC4.Click
        i_bt_SEL = 4
        PIC_Show()
    End Sub

    Private Sub c_CBox1_CheckedChanged(sender As Object, e As EventArgs) Handles c_CBox1.CheckedChanged
        If c_CBox1.Checked Then
            ' Stretch fills the box and ignores the aspect ratio, while Zoom keeps it.
            c_pb_Pic.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            c_pb_Pic.SizeMode = PictureBoxSizeMode.Zoom
        End If
    End Sub

    Private Sub frm_PIC_SHOW1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Image.FromFile keeps the file locked until the image is disposed; Load shows it again.
        If Not IsNothing(c_pb_Pic.Image) Then
            c_pb_Pic.Image.Dispose()
            c_pb_Pic.Image = Nothing
        End If
    End Sub
End Class
