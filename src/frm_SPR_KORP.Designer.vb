<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_korp
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_bt_sDEL = New System.Windows.Forms.Button()
        Me.c_lb_fs = New System.Windows.Forms.Label()
        Me.c_bt_sSPR = New System.Windows.Forms.Button()
        Me.c_bt_sNEW = New System.Windows.Forms.Button()
        Me.c_Pic_s = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.c_tb_SEARCH = New System.Windows.Forms.TextBox()
        Me.c_sLV_KORP = New System.Windows.Forms.ListView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.c_bt_bDEL = New System.Windows.Forms.Button()
        Me.c_lb_fb = New System.Windows.Forms.Label()
        Me.c_bt_bSPR = New System.Windows.Forms.Button()
        Me.c_bt_bNEW = New System.Windows.Forms.Button()
        Me.c_Pic_b = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.c_bt_SK_sel = New System.Windows.Forms.Button()
        Me.c_bt_SK_exit = New System.Windows.Forms.Button()
        Me.c_bt_KRP_del = New System.Windows.Forms.Button()
        Me.c_bt_KRP_new = New System.Windows.Forms.Button()
        Me.c_tb_SH_note = New System.Windows.Forms.TextBox()
        Me.c_tb_SK_name = New System.Windows.Forms.TextBox()
        Me.c_bt_EN = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.c_Pic_s, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.c_Pic_b, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.c_bt_sDEL)
        Me.GroupBox1.Controls.Add(Me.c_lb_fs)
        Me.GroupBox1.Controls.Add(Me.c_bt_sSPR)
        Me.GroupBox1.Controls.Add(Me.c_bt_sNEW)
        Me.GroupBox1.Controls.Add(Me.c_Pic_s)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 306)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 284)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Картинка малая"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(195, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 14)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "р=350х200"
        '
        'c_bt_sDEL
        '
        Me.c_bt_sDEL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_sDEL.Location = New System.Drawing.Point(288, 26)
        Me.c_bt_sDEL.Name = "c_bt_sDEL"
        Me.c_bt_sDEL.Size = New System.Drawing.Size(41, 23)
        Me.c_bt_sDEL.TabIndex = 9
        Me.c_bt_sDEL.Text = "-"
        Me.c_bt_sDEL.UseVisualStyleBackColor = True
        '
        'c_lb_fs
        '
        Me.c_lb_fs.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_fs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_fs.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_fs.Location = New System.Drawing.Point(97, 28)
        Me.c_lb_fs.Name = "c_lb_fs"
        Me.c_lb_fs.Size = New System.Drawing.Size(185, 19)
        Me.c_lb_fs.TabIndex = 8
        Me.c_lb_fs.Text = "Label1"
        Me.c_lb_fs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_sSPR
        '
        Me.c_bt_sSPR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_sSPR.Location = New System.Drawing.Point(50, 26)
        Me.c_bt_sSPR.Name = "c_bt_sSPR"
        Me.c_bt_sSPR.Size = New System.Drawing.Size(41, 23)
        Me.c_bt_sSPR.TabIndex = 5
        Me.c_bt_sSPR.Text = "+S"
        Me.c_bt_sSPR.UseVisualStyleBackColor = True
        Me.c_bt_sSPR.Visible = False
        '
        'c_bt_sNEW
        '
        Me.c_bt_sNEW.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_sNEW.Location = New System.Drawing.Point(6, 26)
        Me.c_bt_sNEW.Name = "c_bt_sNEW"
        Me.c_bt_sNEW.Size = New System.Drawing.Size(38, 23)
        Me.c_bt_sNEW.TabIndex = 4
        Me.c_bt_sNEW.Text = "+F"
        Me.c_bt_sNEW.UseVisualStyleBackColor = True
        '
        'c_Pic_s
        '
        Me.c_Pic_s.BackColor = System.Drawing.Color.LightCyan
        Me.c_Pic_s.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_s.Enabled = False
        Me.c_Pic_s.Location = New System.Drawing.Point(4, 50)
        Me.c_Pic_s.Name = "c_Pic_s"
        Me.c_Pic_s.Size = New System.Drawing.Size(325, 228)
        Me.c_Pic_s.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.c_Pic_s.TabIndex = 3
        Me.c_Pic_s.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_tb_SEARCH)
        Me.GroupBox2.Controls.Add(Me.c_sLV_KORP)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(335, 295)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "список корпусов"
        '
        'c_tb_SEARCH
        '
        Me.c_tb_SEARCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.c_tb_SEARCH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_SEARCH.Location = New System.Drawing.Point(130, 16)
        Me.c_tb_SEARCH.Name = "c_tb_SEARCH"
        Me.c_tb_SEARCH.Size = New System.Drawing.Size(199, 23)
        Me.c_tb_SEARCH.TabIndex = 14
        '
        'c_sLV_KORP
        '
        Me.c_sLV_KORP.BackColor = System.Drawing.Color.LightCyan
        Me.c_sLV_KORP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_sLV_KORP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_sLV_KORP.Location = New System.Drawing.Point(4, 45)
        Me.c_sLV_KORP.Name = "c_sLV_KORP"
        Me.c_sLV_KORP.Size = New System.Drawing.Size(325, 233)
        Me.c_sLV_KORP.TabIndex = 2
        Me.c_sLV_KORP.UseCompatibleStateImageBehavior = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.c_bt_bDEL)
        Me.GroupBox3.Controls.Add(Me.c_lb_fb)
        Me.GroupBox3.Controls.Add(Me.c_bt_bSPR)
        Me.GroupBox3.Controls.Add(Me.c_bt_bNEW)
        Me.GroupBox3.Controls.Add(Me.c_Pic_b)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(344, 126)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(644, 464)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Картинка 2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(398, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 14)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "р=700х400"
        '
        'c_bt_bDEL
        '
        Me.c_bt_bDEL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_bDEL.Location = New System.Drawing.Point(322, 15)
        Me.c_bt_bDEL.Name = "c_bt_bDEL"
        Me.c_bt_bDEL.Size = New System.Drawing.Size(38, 23)
        Me.c_bt_bDEL.TabIndex = 9
        Me.c_bt_bDEL.Text = "-"
        Me.c_bt_bDEL.UseVisualStyleBackColor = True
        '
        'c_lb_fb
        '
        Me.c_lb_fb.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_fb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_fb.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_fb.Location = New System.Drawing.Point(93, 17)
        Me.c_lb_fb.Name = "c_lb_fb"
        Me.c_lb_fb.Size = New System.Drawing.Size(211, 19)
        Me.c_lb_fb.TabIndex = 8
        Me.c_lb_fb.Text = "Label1"
        Me.c_lb_fb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_bSPR
        '
        Me.c_bt_bSPR.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_bSPR.Location = New System.Drawing.Point(49, 17)
        Me.c_bt_bSPR.Name = "c_bt_bSPR"
        Me.c_bt_bSPR.Size = New System.Drawing.Size(38, 23)
        Me.c_bt_bSPR.TabIndex = 5
        Me.c_bt_bSPR.Text = "+S"
        Me.c_bt_bSPR.UseVisualStyleBackColor = True
        Me.c_bt_bSPR.Visible = False
        '
        'c_bt_bNEW
        '
        Me.c_bt_bNEW.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_bNEW.Location = New System.Drawing.Point(6, 17)
        Me.c_bt_bNEW.Name = "c_bt_bNEW"
        Me.c_bt_bNEW.Size = New System.Drawing.Size(37, 23)
        Me.c_bt_bNEW.TabIndex = 4
        Me.c_bt_bNEW.Text = "+F"
        Me.c_bt_bNEW.UseVisualStyleBackColor = True
        '
        'c_Pic_b
        '
        Me.c_Pic_b.BackColor = System.Drawing.Color.LightCyan
        Me.c_Pic_b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_b.Location = New System.Drawing.Point(6, 46)
        Me.c_Pic_b.Name = "c_Pic_b"
        Me.c_Pic_b.Size = New System.Drawing.Size(634, 412)
        Me.c_Pic_b.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.c_Pic_b.TabIndex = 3
        Me.c_Pic_b.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.LightCoral
        Me.GroupBox4.Controls.Add(Me.c_bt_SK_sel)
        Me.GroupBox4.Controls.Add(Me.c_bt_SK_exit)
        Me.GroupBox4.Controls.Add(Me.c_bt_KRP_del)
        Me.GroupBox4.Controls.Add(Me.c_bt_KRP_new)
        Me.GroupBox4.Controls.Add(Me.c_tb_SH_note)
        Me.GroupBox4.Controls.Add(Me.c_tb_SK_name)
        Me.GroupBox4.Controls.Add(Me.c_bt_EN)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(344, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(644, 115)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        '
        'c_bt_SK_sel
        '
        Me.c_bt_SK_sel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SK_sel.Location = New System.Drawing.Point(535, 67)
        Me.c_bt_SK_sel.Name = "c_bt_SK_sel"
        Me.c_bt_SK_sel.Size = New System.Drawing.Size(103, 36)
        Me.c_bt_SK_sel.TabIndex = 18
        Me.c_bt_SK_sel.Text = "выбрать"
        Me.c_bt_SK_sel.UseVisualStyleBackColor = True
        '
        'c_bt_SK_exit
        '
        Me.c_bt_SK_exit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SK_exit.Location = New System.Drawing.Point(535, 12)
        Me.c_bt_SK_exit.Name = "c_bt_SK_exit"
        Me.c_bt_SK_exit.Size = New System.Drawing.Size(103, 36)
        Me.c_bt_SK_exit.TabIndex = 17
        Me.c_bt_SK_exit.Text = "НАЗАД"
        Me.c_bt_SK_exit.UseVisualStyleBackColor = True
        '
        'c_bt_KRP_del
        '
        Me.c_bt_KRP_del.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_KRP_del.Location = New System.Drawing.Point(140, 14)
        Me.c_bt_KRP_del.Name = "c_bt_KRP_del"
        Me.c_bt_KRP_del.Size = New System.Drawing.Size(145, 23)
        Me.c_bt_KRP_del.TabIndex = 16
        Me.c_bt_KRP_del.Text = "Удалить корпус"
        Me.c_bt_KRP_del.UseVisualStyleBackColor = True
        '
        'c_bt_KRP_new
        '
        Me.c_bt_KRP_new.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_KRP_new.Location = New System.Drawing.Point(6, 13)
        Me.c_bt_KRP_new.Name = "c_bt_KRP_new"
        Me.c_bt_KRP_new.Size = New System.Drawing.Size(128, 23)
        Me.c_bt_KRP_new.TabIndex = 15
        Me.c_bt_KRP_new.Text = "Новый корпус"
        Me.c_bt_KRP_new.UseVisualStyleBackColor = True
        '
        'c_tb_SH_note
        '
        Me.c_tb_SH_note.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_SH_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_SH_note.Location = New System.Drawing.Point(140, 80)
        Me.c_tb_SH_note.Name = "c_tb_SH_note"
        Me.c_tb_SH_note.Size = New System.Drawing.Size(384, 23)
        Me.c_tb_SH_note.TabIndex = 14
        '
        'c_tb_SK_name
        '
        Me.c_tb_SK_name.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_SK_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_SK_name.Location = New System.Drawing.Point(140, 52)
        Me.c_tb_SK_name.Name = "c_tb_SK_name"
        Me.c_tb_SK_name.Size = New System.Drawing.Size(199, 23)
        Me.c_tb_SK_name.TabIndex = 13
        '
        'c_bt_EN
        '
        Me.c_bt_EN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_EN.Location = New System.Drawing.Point(401, 14)
        Me.c_bt_EN.Name = "c_bt_EN"
        Me.c_bt_EN.Size = New System.Drawing.Size(103, 34)
        Me.c_bt_EN.TabIndex = 12
        Me.c_bt_EN.Text = "Изменить"
        Me.c_bt_EN.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Наименование"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Примечание"
        '
        'frm_SPR_korp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(992, 593)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Location = New System.Drawing.Point(7, 7)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimumSize = New System.Drawing.Size(1000, 620)
        Me.Name = "frm_SPR_korp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "СПРАВОЧНИК КОРПУСОВ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.c_Pic_s, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.c_Pic_b, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c_Pic_s As System.Windows.Forms.PictureBox
    Friend WithEvents c_bt_sSPR As System.Windows.Forms.Button
    Friend WithEvents c_bt_sNEW As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents c_sLV_KORP As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents c_bt_bSPR As System.Windows.Forms.Button
    Friend WithEvents c_bt_bNEW As System.Windows.Forms.Button
    Friend WithEvents c_Pic_b As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents c_bt_EN As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_lb_fs As System.Windows.Forms.Label
    Friend WithEvents c_lb_fb As System.Windows.Forms.Label
    Friend WithEvents c_tb_SH_note As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_SK_name As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_sDEL As System.Windows.Forms.Button
    Friend WithEvents c_bt_bDEL As System.Windows.Forms.Button
    Friend WithEvents c_tb_SEARCH As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c_bt_SK_sel As System.Windows.Forms.Button
    Friend WithEvents c_bt_SK_exit As System.Windows.Forms.Button
    Friend WithEvents c_bt_KRP_del As System.Windows.Forms.Button
    Friend WithEvents c_bt_KRP_new As System.Windows.Forms.Button
End Class
