<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Spr_UK_edit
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.c_tb_nf = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.c_tb_nk = New System.Windows.Forms.TextBox
        Me.c_b_N = New System.Windows.Forms.Button
        Me.c_b_Y = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.c_tb_nf)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.c_tb_nk)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(445, 87)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(189, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 14)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Описание"
        '
        'c_tb_nf
        '
        Me.c_tb_nf.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_nf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_nf.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_nf.Location = New System.Drawing.Point(116, 35)
        Me.c_tb_nf.Name = "c_tb_nf"
        Me.c_tb_nf.Size = New System.Drawing.Size(321, 26)
        Me.c_tb_nf.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 14)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Обозначение (6)"
        '
        'c_tb_nk
        '
        Me.c_tb_nk.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_nk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_nk.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_nk.Location = New System.Drawing.Point(6, 35)
        Me.c_tb_nk.Name = "c_tb_nk"
        Me.c_tb_nk.Size = New System.Drawing.Size(100, 26)
        Me.c_tb_nk.TabIndex = 22
        '
        'c_b_N
        '
        Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_N.Location = New System.Drawing.Point(341, 96)
        Me.c_b_N.Name = "c_b_N"
        Me.c_b_N.Size = New System.Drawing.Size(77, 28)
        Me.c_b_N.TabIndex = 15
        Me.c_b_N.Text = "НЕТ"
        Me.c_b_N.UseVisualStyleBackColor = True
        '
        'c_b_Y
        '
        Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_Y.Location = New System.Drawing.Point(214, 96)
        Me.c_b_Y.Name = "c_b_Y"
        Me.c_b_Y.Size = New System.Drawing.Size(89, 28)
        Me.c_b_Y.TabIndex = 14
        Me.c_b_Y.Text = "ДА"
        Me.c_b_Y.UseVisualStyleBackColor = True
        '
        'frm_Spr_UK_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(453, 130)
        Me.Controls.Add(Me.c_b_N)
        Me.Controls.Add(Me.c_b_Y)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(459, 157)
        Me.MinimumSize = New System.Drawing.Size(459, 157)
        Me.Name = "frm_Spr_UK_edit"
        Me.ShowIcon = False
        Me.Text = "Редактирование указателя"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents c_tb_nf As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_tb_nk As System.Windows.Forms.TextBox
    Friend WithEvents c_b_N As System.Windows.Forms.Button
    Friend WithEvents c_b_Y As System.Windows.Forms.Button
End Class
