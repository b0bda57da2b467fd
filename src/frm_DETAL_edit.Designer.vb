<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DETAL_edit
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
        Me.c_gb_Kat = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.c_tb_Korp = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.c_tb_D_ST = New System.Windows.Forms.TextBox
        Me.c_tb_D_count = New System.Windows.Forms.TextBox
        Me.c_tb_D_price = New System.Windows.Forms.TextBox
        Me.c_bt_Tree_SEL = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.c_lb_D_Tree2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.c_lb_DET_Full = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.c_lb_D_elem = New System.Windows.Forms.Label
        Me.c_bt_ESave = New System.Windows.Forms.Button
        Me.c_bt_ECancel = New System.Windows.Forms.Button
        Me.c_tb_D_note = New System.Windows.Forms.TextBox
        Me.c_tb_DET_name = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.c_lb_D_Tree1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.c_gb_Kat.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_gb_Kat
        '
        Me.c_gb_Kat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_gb_Kat.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Kat.Controls.Add(Me.Label13)
        Me.c_gb_Kat.Controls.Add(Me.Label10)
        Me.c_gb_Kat.Controls.Add(Me.Label7)
        Me.c_gb_Kat.Controls.Add(Me.Label5)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_Korp)
        Me.c_gb_Kat.Controls.Add(Me.Label12)
        Me.c_gb_Kat.Controls.Add(Me.Label11)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_D_ST)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_D_count)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_D_price)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_Tree_SEL)
        Me.c_gb_Kat.Controls.Add(Me.Label9)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_D_Tree2)
        Me.c_gb_Kat.Controls.Add(Me.Label8)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_DET_Full)
        Me.c_gb_Kat.Controls.Add(Me.Label6)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_D_elem)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ESave)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ECancel)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_D_note)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_DET_name)
        Me.c_gb_Kat.Controls.Add(Me.Label4)
        Me.c_gb_Kat.Controls.Add(Me.Label3)
        Me.c_gb_Kat.Controls.Add(Me.Label1)
        Me.c_gb_Kat.Controls.Add(Me.Label2)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_D_Tree1)
        Me.c_gb_Kat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Kat.Location = New System.Drawing.Point(3, 5)
        Me.c_gb_Kat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Name = "c_gb_Kat"
        Me.c_gb_Kat.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Size = New System.Drawing.Size(347, 411)
        Me.c_gb_Kat.TabIndex = 3
        Me.c_gb_Kat.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 238)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(331, 28)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Количество указывается через кнопку ""количество"" в главном окне программы"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 14)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "КОРПУС"
        '
        'c_tb_Korp
        '
        Me.c_tb_Korp.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_Korp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Korp.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_Korp.Location = New System.Drawing.Point(81, 323)
        Me.c_tb_Korp.MaxLength = 1000
        Me.c_tb_Korp.MinimumSize = New System.Drawing.Size(100, 30)
        Me.c_tb_Korp.Name = "c_tb_Korp"
        Me.c_tb_Korp.Size = New System.Drawing.Size(114, 26)
        Me.c_tb_Korp.TabIndex = 34
        Me.c_tb_Korp.Text = "1234"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(196, 192)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 14)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Стоимость"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(101, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 14)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Количество"
        '
        'c_tb_D_ST
        '
        Me.c_tb_D_ST.BackColor = System.Drawing.Color.Gainsboro
        Me.c_tb_D_ST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_D_ST.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_D_ST.Location = New System.Drawing.Point(199, 209)
        Me.c_tb_D_ST.MaxLength = 1000
        Me.c_tb_D_ST.MinimumSize = New System.Drawing.Size(80, 25)
        Me.c_tb_D_ST.Name = "c_tb_D_ST"
        Me.c_tb_D_ST.Size = New System.Drawing.Size(130, 26)
        Me.c_tb_D_ST.TabIndex = 30
        Me.c_tb_D_ST.Text = "1234"
        '
        'c_tb_D_count
        '
        Me.c_tb_D_count.BackColor = System.Drawing.Color.Gainsboro
        Me.c_tb_D_count.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_D_count.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_D_count.Location = New System.Drawing.Point(104, 209)
        Me.c_tb_D_count.MaxLength = 1000
        Me.c_tb_D_count.MinimumSize = New System.Drawing.Size(80, 25)
        Me.c_tb_D_count.Name = "c_tb_D_count"
        Me.c_tb_D_count.Size = New System.Drawing.Size(88, 26)
        Me.c_tb_D_count.TabIndex = 29
        Me.c_tb_D_count.Text = "1234"
        '
        'c_tb_D_price
        '
        Me.c_tb_D_price.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_D_price.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_D_price.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_D_price.Location = New System.Drawing.Point(10, 209)
        Me.c_tb_D_price.MaxLength = 1000
        Me.c_tb_D_price.MinimumSize = New System.Drawing.Size(80, 25)
        Me.c_tb_D_price.Name = "c_tb_D_price"
        Me.c_tb_D_price.Size = New System.Drawing.Size(88, 26)
        Me.c_tb_D_price.TabIndex = 28
        Me.c_tb_D_price.Text = "1234"
        '
        'c_bt_Tree_SEL
        '
        Me.c_bt_Tree_SEL.Location = New System.Drawing.Point(292, 289)
        Me.c_bt_Tree_SEL.Name = "c_bt_Tree_SEL"
        Me.c_bt_Tree_SEL.Size = New System.Drawing.Size(37, 24)
        Me.c_bt_Tree_SEL.TabIndex = 27
        Me.c_bt_Tree_SEL.Text = "..."
        Me.c_bt_Tree_SEL.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 275)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 14)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Место"
        '
        'c_lb_D_Tree2
        '
        Me.c_lb_D_Tree2.BackColor = System.Drawing.Color.Snow
        Me.c_lb_D_Tree2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_D_Tree2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_D_Tree2.Location = New System.Drawing.Point(8, 289)
        Me.c_lb_D_Tree2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_D_Tree2.Name = "c_lb_D_Tree2"
        Me.c_lb_D_Tree2.Size = New System.Drawing.Size(279, 24)
        Me.c_lb_D_Tree2.TabIndex = 25
        Me.c_lb_D_Tree2.Text = "Label1"
        Me.c_lb_D_Tree2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(211, 14)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Полное наименование детали"
        '
        'c_lb_DET_Full
        '
        Me.c_lb_DET_Full.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DET_Full.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DET_Full.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DET_Full.Location = New System.Drawing.Point(10, 111)
        Me.c_lb_DET_Full.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DET_Full.Name = "c_lb_DET_Full"
        Me.c_lb_DET_Full.Size = New System.Drawing.Size(279, 24)
        Me.c_lb_DET_Full.TabIndex = 23
        Me.c_lb_DET_Full.Text = "Label1"
        Me.c_lb_DET_Full.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(212, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 14)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Окончание"
        '
        'c_lb_D_elem
        '
        Me.c_lb_D_elem.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_D_elem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_D_elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_D_elem.Location = New System.Drawing.Point(10, 68)
        Me.c_lb_D_elem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_D_elem.Name = "c_lb_D_elem"
        Me.c_lb_D_elem.Size = New System.Drawing.Size(198, 24)
        Me.c_lb_D_elem.TabIndex = 21
        Me.c_lb_D_elem.Text = "Label1"
        Me.c_lb_D_elem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_ESave
        '
        Me.c_bt_ESave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ESave.Location = New System.Drawing.Point(241, 370)
        Me.c_bt_ESave.Name = "c_bt_ESave"
        Me.c_bt_ESave.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ESave.TabIndex = 20
        Me.c_bt_ESave.Text = "Сохранить"
        Me.c_bt_ESave.UseVisualStyleBackColor = True
        '
        'c_bt_ECancel
        '
        Me.c_bt_ECancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ECancel.Location = New System.Drawing.Point(10, 370)
        Me.c_bt_ECancel.Name = "c_bt_ECancel"
        Me.c_bt_ECancel.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ECancel.TabIndex = 19
        Me.c_bt_ECancel.Text = "Отмена"
        Me.c_bt_ECancel.UseVisualStyleBackColor = True
        '
        'c_tb_D_note
        '
        Me.c_tb_D_note.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_D_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_D_note.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_D_note.Location = New System.Drawing.Point(10, 161)
        Me.c_tb_D_note.MaxLength = 1000
        Me.c_tb_D_note.MinimumSize = New System.Drawing.Size(258, 30)
        Me.c_tb_D_note.Name = "c_tb_D_note"
        Me.c_tb_D_note.Size = New System.Drawing.Size(319, 23)
        Me.c_tb_D_note.TabIndex = 11
        Me.c_tb_D_note.Text = "1234"
        '
        'c_tb_DET_name
        '
        Me.c_tb_DET_name.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_DET_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_DET_name.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_DET_name.Location = New System.Drawing.Point(215, 68)
        Me.c_tb_DET_name.MaxLength = 1000
        Me.c_tb_DET_name.MinimumSize = New System.Drawing.Size(100, 30)
        Me.c_tb_DET_name.Name = "c_tb_DET_name"
        Me.c_tb_DET_name.Size = New System.Drawing.Size(114, 26)
        Me.c_tb_DET_name.TabIndex = 10
        Me.c_tb_DET_name.Text = "1234"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Цена"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = " Элемент"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Заметка"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = " Категория"
        '
        'c_lb_D_Tree1
        '
        Me.c_lb_D_Tree1.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_D_Tree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_D_Tree1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_D_Tree1.Location = New System.Drawing.Point(8, 27)
        Me.c_lb_D_Tree1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_D_Tree1.Name = "c_lb_D_Tree1"
        Me.c_lb_D_Tree1.Size = New System.Drawing.Size(279, 24)
        Me.c_lb_D_Tree1.TabIndex = 1
        Me.c_lb_D_Tree1.Text = "Label1"
        Me.c_lb_D_Tree1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(72, 135)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(267, 16)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "-------------------------------------"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(72, 266)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(267, 16)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "-------------------------------------"
        '
        'frm_DETAL_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(352, 418)
        Me.Controls.Add(Me.c_gb_Kat)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Location = New System.Drawing.Point(55, 55)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(360, 450)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 450)
        Me.Name = "frm_DETAL_edit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ДЕТАЛЬ"
        Me.c_gb_Kat.ResumeLayout(False)
        Me.c_gb_Kat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_gb_Kat As System.Windows.Forms.GroupBox
    Friend WithEvents c_lb_D_elem As System.Windows.Forms.Label
    Friend WithEvents c_bt_ESave As System.Windows.Forms.Button
    Friend WithEvents c_bt_ECancel As System.Windows.Forms.Button
    Friend WithEvents c_tb_D_note As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_DET_name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_lb_D_Tree1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DET_Full As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents c_tb_D_ST As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_D_count As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_D_price As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_Tree_SEL As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents c_lb_D_Tree2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents c_tb_Korp As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
