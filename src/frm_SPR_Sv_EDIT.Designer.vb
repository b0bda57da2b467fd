<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_Sv_EDIT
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
        Me.c_LB_TYPE_ = New System.Windows.Forms.Label()
        Me.c_LB_KAT_ = New System.Windows.Forms.Label()
        Me.c_LB_OTN_ = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.c_LB_K_txt = New System.Windows.Forms.Label()
        Me.c_LB_U_txt = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c_cb_UNIT = New System.Windows.Forms.ComboBox()
        Me.c_cb_Krat = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.c_CBx_type = New System.Windows.Forms.ComboBox()
        Me.c_tb_text = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_tb_simv = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_CBx_otn = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_CBx_Ksv = New System.Windows.Forms.ComboBox()
        Me.c_b_N = New System.Windows.Forms.Button()
        Me.c_b_Y = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_LB_TYPE_)
        Me.GroupBox2.Controls.Add(Me.c_LB_KAT_)
        Me.GroupBox2.Controls.Add(Me.c_LB_OTN_)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.c_LB_K_txt)
        Me.GroupBox2.Controls.Add(Me.c_LB_U_txt)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.c_cb_UNIT)
        Me.GroupBox2.Controls.Add(Me.c_cb_Krat)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.c_CBx_type)
        Me.GroupBox2.Controls.Add(Me.c_tb_text)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.c_tb_simv)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.c_CBx_otn)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.c_CBx_Ksv)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(1, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(617, 179)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        '
        'c_LB_TYPE_
        '
        Me.c_LB_TYPE_.AutoSize = True
        Me.c_LB_TYPE_.Font = New System.Drawing.Font("Verdana", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LB_TYPE_.Location = New System.Drawing.Point(568, 22)
        Me.c_LB_TYPE_.Name = "c_LB_TYPE_"
        Me.c_LB_TYPE_.Size = New System.Drawing.Size(11, 10)
        Me.c_LB_TYPE_.TabIndex = 38
        Me.c_LB_TYPE_.Text = "О"
        '
        'c_LB_KAT_
        '
        Me.c_LB_KAT_.AutoSize = True
        Me.c_LB_KAT_.Font = New System.Drawing.Font("Verdana", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LB_KAT_.Location = New System.Drawing.Point(317, 22)
        Me.c_LB_KAT_.Name = "c_LB_KAT_"
        Me.c_LB_KAT_.Size = New System.Drawing.Size(11, 10)
        Me.c_LB_KAT_.TabIndex = 37
        Me.c_LB_KAT_.Text = "О"
        '
        'c_LB_OTN_
        '
        Me.c_LB_OTN_.AutoSize = True
        Me.c_LB_OTN_.Font = New System.Drawing.Font("Verdana", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LB_OTN_.Location = New System.Drawing.Point(113, 22)
        Me.c_LB_OTN_.Name = "c_LB_OTN_"
        Me.c_LB_OTN_.Size = New System.Drawing.Size(11, 10)
        Me.c_LB_OTN_.TabIndex = 36
        Me.c_LB_OTN_.Text = "О"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(112, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 14)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "по умолч."
        '
        'c_LB_K_txt
        '
        Me.c_LB_K_txt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LB_K_txt.Location = New System.Drawing.Point(11, 146)
        Me.c_LB_K_txt.Name = "c_LB_K_txt"
        Me.c_LB_K_txt.Size = New System.Drawing.Size(302, 19)
        Me.c_LB_K_txt.TabIndex = 34
        Me.c_LB_K_txt.Text = "Krat"
        '
        'c_LB_U_txt
        '
        Me.c_LB_U_txt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LB_U_txt.Location = New System.Drawing.Point(11, 124)
        Me.c_LB_U_txt.Name = "c_LB_U_txt"
        Me.c_LB_U_txt.Size = New System.Drawing.Size(302, 19)
        Me.c_LB_U_txt.TabIndex = 33
        Me.c_LB_U_txt.Text = "Unit"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(112, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 14)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Размерность"
        '
        'c_cb_UNIT
        '
        Me.c_cb_UNIT.BackColor = System.Drawing.Color.Snow
        Me.c_cb_UNIT.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_cb_UNIT.FormattingEnabled = True
        Me.c_cb_UNIT.Location = New System.Drawing.Point(217, 93)
        Me.c_cb_UNIT.Name = "c_cb_UNIT"
        Me.c_cb_UNIT.Size = New System.Drawing.Size(96, 24)
        Me.c_cb_UNIT.TabIndex = 31
        '
        'c_cb_Krat
        '
        Me.c_cb_Krat.BackColor = System.Drawing.Color.Snow
        Me.c_cb_Krat.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_cb_Krat.FormattingEnabled = True
        Me.c_cb_Krat.Location = New System.Drawing.Point(115, 93)
        Me.c_cb_Krat.Name = "c_cb_Krat"
        Me.c_cb_Krat.Size = New System.Drawing.Size(96, 24)
        Me.c_cb_Krat.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(427, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 14)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Описание"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(225, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 14)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Ед.измарения"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(465, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Тип данных"
        '
        'c_CBx_type
        '
        Me.c_CBx_type.BackColor = System.Drawing.Color.Snow
        Me.c_CBx_type.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBx_type.FormattingEnabled = True
        Me.c_CBx_type.Location = New System.Drawing.Point(468, 35)
        Me.c_CBx_type.Name = "c_CBx_type"
        Me.c_CBx_type.Size = New System.Drawing.Size(139, 24)
        Me.c_CBx_type.TabIndex = 26
        '
        'c_tb_text
        '
        Me.c_tb_text.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_text.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_text.Location = New System.Drawing.Point(319, 87)
        Me.c_tb_text.Multiline = True
        Me.c_tb_text.Name = "c_tb_text"
        Me.c_tb_text.Size = New System.Drawing.Size(292, 78)
        Me.c_tb_text.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 14)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Обозначение"
        '
        'c_tb_simv
        '
        Me.c_tb_simv.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_simv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_simv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_simv.Location = New System.Drawing.Point(6, 93)
        Me.c_tb_simv.Name = "c_tb_simv"
        Me.c_tb_simv.Size = New System.Drawing.Size(100, 23)
        Me.c_tb_simv.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 14)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Отношение"
        '
        'c_CBx_otn
        '
        Me.c_CBx_otn.BackColor = System.Drawing.Color.Snow
        Me.c_CBx_otn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBx_otn.FormattingEnabled = True
        Me.c_CBx_otn.Location = New System.Drawing.Point(6, 35)
        Me.c_CBx_otn.Name = "c_CBx_otn"
        Me.c_CBx_otn.Size = New System.Drawing.Size(205, 24)
        Me.c_CBx_otn.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(228, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Группа"
        '
        'c_CBx_Ksv
        '
        Me.c_CBx_Ksv.BackColor = System.Drawing.Color.Snow
        Me.c_CBx_Ksv.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBx_Ksv.FormattingEnabled = True
        Me.c_CBx_Ksv.Location = New System.Drawing.Point(217, 35)
        Me.c_CBx_Ksv.Name = "c_CBx_Ksv"
        Me.c_CBx_Ksv.Size = New System.Drawing.Size(245, 24)
        Me.c_CBx_Ksv.TabIndex = 2
        '
        'c_b_N
        '
        Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_N.Location = New System.Drawing.Point(541, 187)
        Me.c_b_N.Name = "c_b_N"
        Me.c_b_N.Size = New System.Drawing.Size(77, 28)
        Me.c_b_N.TabIndex = 13
        Me.c_b_N.Text = "НЕТ"
        Me.c_b_N.UseVisualStyleBackColor = True
        '
        'c_b_Y
        '
        Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_Y.Location = New System.Drawing.Point(410, 187)
        Me.c_b_Y.Name = "c_b_Y"
        Me.c_b_Y.Size = New System.Drawing.Size(89, 28)
        Me.c_b_Y.TabIndex = 12
        Me.c_b_Y.Text = "ДА"
        Me.c_b_Y.UseVisualStyleBackColor = True
        '
        'frm_SPR_Sv_EDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(620, 217)
        Me.Controls.Add(Me.c_b_N)
        Me.Controls.Add(Me.c_b_Y)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_SPR_Sv_EDIT"
        Me.ShowIcon = False
        Me.Text = "Параметр"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_CBx_Ksv As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_CBx_otn As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c_CBx_type As System.Windows.Forms.ComboBox
    Friend WithEvents c_tb_text As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_tb_simv As System.Windows.Forms.TextBox
    Friend WithEvents c_b_N As System.Windows.Forms.Button
    Friend WithEvents c_b_Y As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents c_cb_UNIT As System.Windows.Forms.ComboBox
    Friend WithEvents c_cb_Krat As System.Windows.Forms.ComboBox
    Friend WithEvents c_LB_K_txt As System.Windows.Forms.Label
    Friend WithEvents c_LB_U_txt As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c_LB_OTN_ As System.Windows.Forms.Label
    Friend WithEvents c_LB_TYPE_ As System.Windows.Forms.Label
    Friend WithEvents c_LB_KAT_ As System.Windows.Forms.Label
End Class
