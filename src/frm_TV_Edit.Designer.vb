<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_TV_Edit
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.c_tb_node = New System.Windows.Forms.TextBox
        Me.c_bt_M2_SEL = New System.Windows.Forms.Button
        Me.c_lb_rod = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.c_bt_ESave = New System.Windows.Forms.Button
        Me.c_bt_ECancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.c_gb_Kat.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_gb_Kat
        '
        Me.c_gb_Kat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_gb_Kat.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Kat.Controls.Add(Me.Label10)
        Me.c_gb_Kat.Controls.Add(Me.Button1)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_node)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_M2_SEL)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_rod)
        Me.c_gb_Kat.Controls.Add(Me.Label8)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ESave)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ECancel)
        Me.c_gb_Kat.Controls.Add(Me.Label2)
        Me.c_gb_Kat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Kat.Location = New System.Drawing.Point(7, 5)
        Me.c_gb_Kat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Name = "c_gb_Kat"
        Me.c_gb_Kat.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Size = New System.Drawing.Size(338, 204)
        Me.c_gb_Kat.TabIndex = 5
        Me.c_gb_Kat.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(294, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(37, 24)
        Me.Button1.TabIndex = 43
        Me.Button1.Text = "x"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'c_tb_node
        '
        Me.c_tb_node.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_node.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_node.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_node.Location = New System.Drawing.Point(9, 92)
        Me.c_tb_node.MaxLength = 1000
        Me.c_tb_node.MinimumSize = New System.Drawing.Size(258, 30)
        Me.c_tb_node.Name = "c_tb_node"
        Me.c_tb_node.Size = New System.Drawing.Size(319, 23)
        Me.c_tb_node.TabIndex = 42
        Me.c_tb_node.Text = "1234"
        '
        'c_bt_M2_SEL
        '
        Me.c_bt_M2_SEL.Location = New System.Drawing.Point(294, 46)
        Me.c_bt_M2_SEL.Name = "c_bt_M2_SEL"
        Me.c_bt_M2_SEL.Size = New System.Drawing.Size(37, 24)
        Me.c_bt_M2_SEL.TabIndex = 27
        Me.c_bt_M2_SEL.Text = "..."
        Me.c_bt_M2_SEL.UseVisualStyleBackColor = True
        '
        'c_lb_rod
        '
        Me.c_lb_rod.BackColor = System.Drawing.Color.Snow
        Me.c_lb_rod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_rod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_rod.Location = New System.Drawing.Point(11, 35)
        Me.c_lb_rod.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_rod.Name = "c_lb_rod"
        Me.c_lb_rod.Size = New System.Drawing.Size(279, 24)
        Me.c_lb_rod.TabIndex = 25
        Me.c_lb_rod.Text = "Label1"
        Me.c_lb_rod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 14)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Наименование узла"
        '
        'c_bt_ESave
        '
        Me.c_bt_ESave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ESave.Location = New System.Drawing.Point(234, 166)
        Me.c_bt_ESave.Name = "c_bt_ESave"
        Me.c_bt_ESave.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ESave.TabIndex = 20
        Me.c_bt_ESave.Text = "Сохранить"
        Me.c_bt_ESave.UseVisualStyleBackColor = True
        '
        'c_bt_ECancel
        '
        Me.c_bt_ECancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ECancel.Location = New System.Drawing.Point(9, 166)
        Me.c_bt_ECancel.Name = "c_bt_ECancel"
        Me.c_bt_ECancel.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ECancel.TabIndex = 19
        Me.c_bt_ECancel.Text = "Отмена"
        Me.c_bt_ECancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = " Категория - РОДИТЕЛЬ"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(323, 16)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "---------------------------------------------"
        '
        'frm_TV_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(352, 218)
        Me.Controls.Add(Me.c_gb_Kat)
        Me.MaximumSize = New System.Drawing.Size(360, 250)
        Me.MinimumSize = New System.Drawing.Size(360, 250)
        Me.Name = "frm_TV_Edit"
        Me.Text = "Свойства УЗЛА"
        Me.c_gb_Kat.ResumeLayout(False)
        Me.c_gb_Kat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_gb_Kat As System.Windows.Forms.GroupBox
    Friend WithEvents c_bt_M2_SEL As System.Windows.Forms.Button
    Friend WithEvents c_lb_rod As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c_bt_ESave As System.Windows.Forms.Button
    Friend WithEvents c_bt_ECancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_tb_node As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
