<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_Svoistva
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
        Me.c_cb_3 = New System.Windows.Forms.CheckBox()
        Me.c_cb_2 = New System.Windows.Forms.CheckBox()
        Me.c_cb_1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_CBx_Ksv = New System.Windows.Forms.ComboBox()
        Me.c_LV_sv = New System.Windows.Forms.ListView()
        Me.c_b_N = New System.Windows.Forms.Button()
        Me.c_b_Y = New System.Windows.Forms.Button()
        Me.c_b_New = New System.Windows.Forms.Button()
        Me.c_b_DEL = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_cb_3)
        Me.GroupBox2.Controls.Add(Me.c_cb_2)
        Me.GroupBox2.Controls.Add(Me.c_cb_1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.c_CBx_Ksv)
        Me.GroupBox2.Controls.Add(Me.c_LV_sv)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(454, 484)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Справочник свойств КАТ\ЭЛ"
        '
        'c_cb_3
        '
        Me.c_cb_3.AutoSize = True
        Me.c_cb_3.Location = New System.Drawing.Point(303, 69)
        Me.c_cb_3.Name = "c_cb_3"
        Me.c_cb_3.Size = New System.Drawing.Size(124, 18)
        Me.c_cb_3.TabIndex = 23
        Me.c_cb_3.Text = "св-ва деталей"
        Me.c_cb_3.UseVisualStyleBackColor = True
        '
        'c_cb_2
        '
        Me.c_cb_2.AutoSize = True
        Me.c_cb_2.Location = New System.Drawing.Point(303, 45)
        Me.c_cb_2.Name = "c_cb_2"
        Me.c_cb_2.Size = New System.Drawing.Size(139, 18)
        Me.c_cb_2.TabIndex = 22
        Me.c_cb_2.Text = "св-ва элементов"
        Me.c_cb_2.UseVisualStyleBackColor = True
        '
        'c_cb_1
        '
        Me.c_cb_1.AutoSize = True
        Me.c_cb_1.Location = New System.Drawing.Point(303, 21)
        Me.c_cb_1.Name = "c_cb_1"
        Me.c_cb_1.Size = New System.Drawing.Size(74, 18)
        Me.c_cb_1.TabIndex = 21
        Me.c_cb_1.Text = "Общие"
        Me.c_cb_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Группа"
        '
        'c_CBx_Ksv
        '
        Me.c_CBx_Ksv.BackColor = System.Drawing.Color.Snow
        Me.c_CBx_Ksv.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBx_Ksv.FormattingEnabled = True
        Me.c_CBx_Ksv.Location = New System.Drawing.Point(6, 54)
        Me.c_CBx_Ksv.Name = "c_CBx_Ksv"
        Me.c_CBx_Ksv.Size = New System.Drawing.Size(274, 26)
        Me.c_CBx_Ksv.TabIndex = 2
        '
        'c_LV_sv
        '
        Me.c_LV_sv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_sv.BackColor = System.Drawing.Color.Snow
        Me.c_LV_sv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_sv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_sv.FullRowSelect = True
        Me.c_LV_sv.GridLines = True
        Me.c_LV_sv.HideSelection = False
        Me.c_LV_sv.Location = New System.Drawing.Point(6, 95)
        Me.c_LV_sv.MultiSelect = False
        Me.c_LV_sv.Name = "c_LV_sv"
        Me.c_LV_sv.Size = New System.Drawing.Size(440, 383)
        Me.c_LV_sv.TabIndex = 1
        Me.c_LV_sv.UseCompatibleStateImageBehavior = False
        '
        'c_b_N
        '
        Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_N.Location = New System.Drawing.Point(370, 496)
        Me.c_b_N.Name = "c_b_N"
        Me.c_b_N.Size = New System.Drawing.Size(77, 28)
        Me.c_b_N.TabIndex = 11
        Me.c_b_N.Text = "НЕТ"
        Me.c_b_N.UseVisualStyleBackColor = True
        '
        'c_b_Y
        '
        Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_Y.Location = New System.Drawing.Point(275, 496)
        Me.c_b_Y.Name = "c_b_Y"
        Me.c_b_Y.Size = New System.Drawing.Size(89, 28)
        Me.c_b_Y.TabIndex = 10
        Me.c_b_Y.Text = "ДА"
        Me.c_b_Y.UseVisualStyleBackColor = True
        '
        'c_b_New
        '
        Me.c_b_New.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_New.Location = New System.Drawing.Point(5, 496)
        Me.c_b_New.Name = "c_b_New"
        Me.c_b_New.Size = New System.Drawing.Size(97, 28)
        Me.c_b_New.TabIndex = 12
        Me.c_b_New.Text = "Добавить"
        Me.c_b_New.UseVisualStyleBackColor = True
        '
        'c_b_DEL
        '
        Me.c_b_DEL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_DEL.Location = New System.Drawing.Point(108, 496)
        Me.c_b_DEL.Name = "c_b_DEL"
        Me.c_b_DEL.Size = New System.Drawing.Size(97, 28)
        Me.c_b_DEL.TabIndex = 13
        Me.c_b_DEL.Text = "Удалить"
        Me.c_b_DEL.UseVisualStyleBackColor = True
        '
        'frm_SPR_Svoistva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(462, 540)
        Me.Controls.Add(Me.c_b_DEL)
        Me.Controls.Add(Me.c_b_New)
        Me.Controls.Add(Me.c_b_N)
        Me.Controls.Add(Me.c_b_Y)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_SPR_Svoistva"
        Me.Text = "Справочник свойств"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents c_LV_sv As System.Windows.Forms.ListView
    Friend WithEvents c_b_N As System.Windows.Forms.Button
    Friend WithEvents c_b_Y As System.Windows.Forms.Button
    Friend WithEvents c_CBx_Ksv As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_cb_3 As System.Windows.Forms.CheckBox
    Friend WithEvents c_cb_2 As System.Windows.Forms.CheckBox
    Friend WithEvents c_cb_1 As System.Windows.Forms.CheckBox
    Friend WithEvents c_b_New As System.Windows.Forms.Button
    Friend WithEvents c_b_DEL As System.Windows.Forms.Button
End Class
