<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PIC_SHOW1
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
        Me.c_lb_PS_Note = New System.Windows.Forms.Label()
        Me.c_lb_PS_Files = New System.Windows.Forms.Label()
        Me.c_pb_Pic = New System.Windows.Forms.PictureBox()
        Me.c_bt_PIC1 = New System.Windows.Forms.Button()
        Me.c_bt_PIC2 = New System.Windows.Forms.Button()
        Me.c_bt_PIC3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_CBox1 = New System.Windows.Forms.CheckBox()
        Me.c_bt_PIC4 = New System.Windows.Forms.Button()
        CType(Me.c_pb_Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c_lb_PS_Note
        '
        Me.c_lb_PS_Note.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_PS_Note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_PS_Note.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_PS_Note.Location = New System.Drawing.Point(3, 20)
        Me.c_lb_PS_Note.Name = "c_lb_PS_Note"
        Me.c_lb_PS_Note.Size = New System.Drawing.Size(272, 23)
        Me.c_lb_PS_Note.TabIndex = 1
        Me.c_lb_PS_Note.Text = "Label1"
        Me.c_lb_PS_Note.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_PS_Files
        '
        Me.c_lb_PS_Files.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_PS_Files.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_PS_Files.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_PS_Files.Location = New System.Drawing.Point(281, 20)
        Me.c_lb_PS_Files.Name = "c_lb_PS_Files"
        Me.c_lb_PS_Files.Size = New System.Drawing.Size(197, 23)
        Me.c_lb_PS_Files.TabIndex = 2
        Me.c_lb_PS_Files.Text = "Label1"
        Me.c_lb_PS_Files.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_pb_Pic
        '
        Me.c_pb_Pic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_pb_Pic.BackColor = System.Drawing.Color.LightCyan
        Me.c_pb_Pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_pb_Pic.Location = New System.Drawing.Point(3, 46)
        Me.c_pb_Pic.Name = "c_pb_Pic"
        Me.c_pb_Pic.Size = New System.Drawing.Size(786, 516)
        Me.c_pb_Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_pb_Pic.TabIndex = 3
        Me.c_pb_Pic.TabStop = False
        '
        'c_bt_PIC1
        '
        Me.c_bt_PIC1.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_PIC1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_PIC1.Location = New System.Drawing.Point(484, 10)
        Me.c_bt_PIC1.Name = "c_bt_PIC1"
        Me.c_bt_PIC1.Size = New System.Drawing.Size(34, 30)
        Me.c_bt_PIC1.TabIndex = 4
        Me.c_bt_PIC1.Text = "1"
        Me.c_bt_PIC1.UseVisualStyleBackColor = False
        '
        'c_bt_PIC2
        '
        Me.c_bt_PIC2.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_PIC2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_PIC2.Location = New System.Drawing.Point(524, 10)
        Me.c_bt_PIC2.Name = "c_bt_PIC2"
        Me.c_bt_PIC2.Size = New System.Drawing.Size(34, 30)
        Me.c_bt_PIC2.TabIndex = 5
        Me.c_bt_PIC2.Text = "2"
        Me.c_bt_PIC2.UseVisualStyleBackColor = False
        '
        'c_bt_PIC3
        '
        Me.c_bt_PIC3.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_PIC3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_PIC3.Location = New System.Drawing.Point(564, 10)
        Me.c_bt_PIC3.Name = "c_bt_PIC3"
        Me.c_bt_PIC3.Size = New System.Drawing.Size(34, 30)
        Me.c_bt_PIC3.TabIndex = 6
        Me.c_bt_PIC3.Text = "3"
        Me.c_bt_PIC3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 14)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Описание"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(281, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 14)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Файл"
        '
        'c_CBox1
        '
        Me.c_CBox1.AutoSize = True
        Me.c_CBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBox1.Location = New System.Drawing.Point(685, 17)
        Me.c_CBox1.Name = "c_CBox1"
        Me.c_CBox1.Size = New System.Drawing.Size(95, 18)
        Me.c_CBox1.TabIndex = 10
        Me.c_CBox1.Text = "Растянуть"
        Me.c_CBox1.UseVisualStyleBackColor = True
        '
        'c_bt_PIC4
        '
        Me.c_bt_PIC4.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_PIC4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_PIC4.Location = New System.Drawing.Point(604, 10)
        Me.c_bt_PIC4.Name = "c_bt_PIC4"
        Me.c_bt_PIC4.Size = New System.Drawing.Size(34, 30)
        Me.c_bt_PIC4.TabIndex = 11
        Me.c_bt_PIC4.Text = "4"
        Me.c_bt_PIC4.UseVisualStyleBackColor = False
        '
        'frm_PIC_SHOW1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(792, 568)
        Me.Controls.Add(Me.c_bt_PIC4)
        Me.Controls.Add(Me.c_CBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.c_bt_PIC3)
        Me.Controls.Add(Me.c_bt_PIC2)
        Me.Controls.Add(Me.c_bt_PIC1)
        Me.Controls.Add(Me.c_pb_Pic)
        Me.Controls.Add(Me.c_lb_PS_Files)
        Me.Controls.Add(Me.c_lb_PS_Note)
        Me.Location = New System.Drawing.Point(5, 5)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frm_PIC_SHOW1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ПРОСМОТР"
        CType(Me.c_pb_Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c_lb_PS_Note As System.Windows.Forms.Label
    Friend WithEvents c_lb_PS_Files As System.Windows.Forms.Label
    Friend WithEvents c_pb_Pic As System.Windows.Forms.PictureBox
    Friend WithEvents c_bt_PIC1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_PIC2 As System.Windows.Forms.Button
    Friend WithEvents c_bt_PIC3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_CBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents c_bt_PIC4 As System.Windows.Forms.Button
End Class
