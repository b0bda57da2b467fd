<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SV_VAL_edit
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c_CB_razm = New System.Windows.Forms.ComboBox()
        Me.c_l_SV = New System.Windows.Forms.Label()
        Me.c_l_EI = New System.Windows.Forms.Label()
        Me.c_l_TD = New System.Windows.Forms.Label()
        Me.c_l_OTN = New System.Windows.Forms.Label()
        Me.c_l_KAT = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.c_tb_VAL_t = New System.Windows.Forms.TextBox()
        Me.c_tb_VAL_min = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_tb_VAL_x = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_b_N = New System.Windows.Forms.Button()
        Me.c_b_Y = New System.Windows.Forms.Button()
        Me.c_tb_VAL_max = New System.Windows.Forms.TextBox()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_tb_VAL_max)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.c_CB_razm)
        Me.GroupBox2.Controls.Add(Me.c_tb_VAL_t)
        Me.GroupBox2.Controls.Add(Me.c_l_SV)
        Me.GroupBox2.Controls.Add(Me.c_l_EI)
        Me.GroupBox2.Controls.Add(Me.c_l_TD)
        Me.GroupBox2.Controls.Add(Me.c_l_OTN)
        Me.GroupBox2.Controls.Add(Me.c_l_KAT)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.c_tb_VAL_min)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.c_tb_VAL_x)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(550, 126)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 14)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Кратность"
        '
        'c_CB_razm
        '
        Me.c_CB_razm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.c_CB_razm.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB_razm.FormattingEnabled = True
        Me.c_CB_razm.Location = New System.Drawing.Point(12, 88)
        Me.c_CB_razm.Name = "c_CB_razm"
        Me.c_CB_razm.Size = New System.Drawing.Size(95, 24)
        Me.c_CB_razm.TabIndex = 16
        '
        'c_l_SV
        '
        Me.c_l_SV.BackColor = System.Drawing.Color.Gainsboro
        Me.c_l_SV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_l_SV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_l_SV.Location = New System.Drawing.Point(8, 28)
        Me.c_l_SV.Name = "c_l_SV"
        Me.c_l_SV.Size = New System.Drawing.Size(122, 24)
        Me.c_l_SV.TabIndex = 35
        Me.c_l_SV.Text = "Label1"
        Me.c_l_SV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_l_EI
        '
        Me.c_l_EI.BackColor = System.Drawing.Color.Gainsboro
        Me.c_l_EI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_l_EI.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_l_EI.Location = New System.Drawing.Point(113, 86)
        Me.c_l_EI.Name = "c_l_EI"
        Me.c_l_EI.Size = New System.Drawing.Size(93, 26)
        Me.c_l_EI.TabIndex = 34
        Me.c_l_EI.Text = "Label1"
        Me.c_l_EI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_l_TD
        '
        Me.c_l_TD.BackColor = System.Drawing.Color.Gainsboro
        Me.c_l_TD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_l_TD.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_l_TD.Location = New System.Drawing.Point(436, 28)
        Me.c_l_TD.Name = "c_l_TD"
        Me.c_l_TD.Size = New System.Drawing.Size(98, 24)
        Me.c_l_TD.TabIndex = 32
        Me.c_l_TD.Text = "Label1"
        Me.c_l_TD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_l_OTN
        '
        Me.c_l_OTN.BackColor = System.Drawing.Color.Gainsboro
        Me.c_l_OTN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_l_OTN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_l_OTN.Location = New System.Drawing.Point(316, 28)
        Me.c_l_OTN.Name = "c_l_OTN"
        Me.c_l_OTN.Size = New System.Drawing.Size(114, 24)
        Me.c_l_OTN.TabIndex = 31
        Me.c_l_OTN.Text = "Label1"
        Me.c_l_OTN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_l_KAT
        '
        Me.c_l_KAT.BackColor = System.Drawing.Color.Gainsboro
        Me.c_l_KAT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_l_KAT.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_l_KAT.Location = New System.Drawing.Point(136, 28)
        Me.c_l_KAT.Name = "c_l_KAT"
        Me.c_l_KAT.Size = New System.Drawing.Size(174, 24)
        Me.c_l_KAT.TabIndex = 30
        Me.c_l_KAT.Text = "Label1"
        Me.c_l_KAT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 14)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Свойство"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(131, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 14)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Ед.измарения"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(446, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Тип данных"
        '
        'c_tb_VAL_t
        '
        Me.c_tb_VAL_t.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_VAL_t.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_VAL_t.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_VAL_t.Location = New System.Drawing.Point(227, 86)
        Me.c_tb_VAL_t.Name = "c_tb_VAL_t"
        Me.c_tb_VAL_t.Size = New System.Drawing.Size(307, 26)
        Me.c_tb_VAL_t.TabIndex = 25
        '
        'c_tb_VAL_min
        '
        Me.c_tb_VAL_min.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.c_tb_VAL_min.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_VAL_min.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_VAL_min.Location = New System.Drawing.Point(233, 86)
        Me.c_tb_VAL_min.Name = "c_tb_VAL_min"
        Me.c_tb_VAL_min.Size = New System.Drawing.Size(90, 26)
        Me.c_tb_VAL_min.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(240, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 14)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Значение"
        '
        'c_tb_VAL_x
        '
        Me.c_tb_VAL_x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.c_tb_VAL_x.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_VAL_x.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_VAL_x.Location = New System.Drawing.Point(336, 86)
        Me.c_tb_VAL_x.Name = "c_tb_VAL_x"
        Me.c_tb_VAL_x.Size = New System.Drawing.Size(101, 26)
        Me.c_tb_VAL_x.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(313, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 14)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Отношение"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(133, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Группа"
        '
        'c_b_N
        '
        Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_N.Location = New System.Drawing.Point(474, 135)
        Me.c_b_N.Name = "c_b_N"
        Me.c_b_N.Size = New System.Drawing.Size(77, 28)
        Me.c_b_N.TabIndex = 15
        Me.c_b_N.Text = "НЕТ"
        Me.c_b_N.UseVisualStyleBackColor = True
        '
        'c_b_Y
        '
        Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_Y.Location = New System.Drawing.Point(319, 135)
        Me.c_b_Y.Name = "c_b_Y"
        Me.c_b_Y.Size = New System.Drawing.Size(89, 28)
        Me.c_b_Y.TabIndex = 14
        Me.c_b_Y.Text = "ДА"
        Me.c_b_Y.UseVisualStyleBackColor = True
        '
        'c_tb_VAL_max
        '
        Me.c_tb_VAL_max.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.c_tb_VAL_max.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_VAL_max.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_VAL_max.Location = New System.Drawing.Point(450, 86)
        Me.c_tb_VAL_max.Name = "c_tb_VAL_max"
        Me.c_tb_VAL_max.Size = New System.Drawing.Size(84, 26)
        Me.c_tb_VAL_max.TabIndex = 37
        '
        'frm_SV_VAL_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(557, 168)
        Me.Controls.Add(Me.c_b_N)
        Me.Controls.Add(Me.c_b_Y)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_SV_VAL_edit"
        Me.ShowIcon = False
        Me.Text = "Свойство"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c_tb_VAL_t As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_VAL_min As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_tb_VAL_x As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_l_KAT As System.Windows.Forms.Label
    Friend WithEvents c_l_TD As System.Windows.Forms.Label
    Friend WithEvents c_l_OTN As System.Windows.Forms.Label
    Friend WithEvents c_l_EI As System.Windows.Forms.Label
    Friend WithEvents c_l_SV As System.Windows.Forms.Label
    Friend WithEvents c_b_N As System.Windows.Forms.Button
    Friend WithEvents c_b_Y As System.Windows.Forms.Button
    Friend WithEvents c_CB_razm As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents c_tb_VAL_max As System.Windows.Forms.TextBox
End Class
