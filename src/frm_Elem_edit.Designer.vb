<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ELEM_edit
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
        Me.c_gb_Kat = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.c_bt_Tree_SEL = New System.Windows.Forms.Button()
        Me.c_bt_ESave = New System.Windows.Forms.Button()
        Me.c_bt_ECancel = New System.Windows.Forms.Button()
        Me.c_tb_E_note = New System.Windows.Forms.TextBox()
        Me.c_tb_E_name = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_lb_E_Tree = New System.Windows.Forms.Label()
        Me.c_gb_Kat.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_gb_Kat
        '
        Me.c_gb_Kat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_gb_Kat.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Kat.Controls.Add(Me.Label7)
        Me.c_gb_Kat.Controls.Add(Me.Label5)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_Tree_SEL)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ESave)
        Me.c_gb_Kat.Controls.Add(Me.c_bt_ECancel)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_E_note)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_E_name)
        Me.c_gb_Kat.Controls.Add(Me.Label3)
        Me.c_gb_Kat.Controls.Add(Me.Label1)
        Me.c_gb_Kat.Controls.Add(Me.Label2)
        Me.c_gb_Kat.Controls.Add(Me.c_lb_E_Tree)
        Me.c_gb_Kat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Kat.Location = New System.Drawing.Point(2, 2)
        Me.c_gb_Kat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Name = "c_gb_Kat"
        Me.c_gb_Kat.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.c_gb_Kat.Size = New System.Drawing.Size(287, 257)
        Me.c_gb_Kat.TabIndex = 2
        Me.c_gb_Kat.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(200, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 14)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "( 25 симв. )"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(200, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 14)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "( 30 симв. )"
        '
        'c_bt_Tree_SEL
        '
        Me.c_bt_Tree_SEL.Location = New System.Drawing.Point(245, 27)
        Me.c_bt_Tree_SEL.Name = "c_bt_Tree_SEL"
        Me.c_bt_Tree_SEL.Size = New System.Drawing.Size(37, 24)
        Me.c_bt_Tree_SEL.TabIndex = 21
        Me.c_bt_Tree_SEL.Text = "..."
        Me.c_bt_Tree_SEL.UseVisualStyleBackColor = True
        '
        'c_bt_ESave
        '
        Me.c_bt_ESave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ESave.Location = New System.Drawing.Point(179, 212)
        Me.c_bt_ESave.Name = "c_bt_ESave"
        Me.c_bt_ESave.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ESave.TabIndex = 20
        Me.c_bt_ESave.Text = "Сохранить"
        Me.c_bt_ESave.UseVisualStyleBackColor = True
        '
        'c_bt_ECancel
        '
        Me.c_bt_ECancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ECancel.Location = New System.Drawing.Point(7, 212)
        Me.c_bt_ECancel.Name = "c_bt_ECancel"
        Me.c_bt_ECancel.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ECancel.TabIndex = 19
        Me.c_bt_ECancel.Text = "Отмена"
        Me.c_bt_ECancel.UseVisualStyleBackColor = True
        '
        'c_tb_E_note
        '
        Me.c_tb_E_note.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_E_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_E_note.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_E_note.Location = New System.Drawing.Point(5, 156)
        Me.c_tb_E_note.MaxLength = 1000
        Me.c_tb_E_note.MinimumSize = New System.Drawing.Size(258, 30)
        Me.c_tb_E_note.Name = "c_tb_E_note"
        Me.c_tb_E_note.Size = New System.Drawing.Size(273, 30)
        Me.c_tb_E_note.TabIndex = 11
        Me.c_tb_E_note.Text = "12342678901234567890123456789"
        '
        'c_tb_E_name
        '
        Me.c_tb_E_name.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_E_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_E_name.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_E_name.Location = New System.Drawing.Point(5, 100)
        Me.c_tb_E_name.MaxLength = 1000
        Me.c_tb_E_name.MinimumSize = New System.Drawing.Size(258, 30)
        Me.c_tb_E_name.Name = "c_tb_E_name"
        Me.c_tb_E_name.Size = New System.Drawing.Size(273, 26)
        Me.c_tb_E_name.TabIndex = 10
        Me.c_tb_E_name.Text = "1234"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = " Наименование элемента"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 139)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 14)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Заметка       "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = " Категория"
        '
        'c_lb_E_Tree
        '
        Me.c_lb_E_Tree.BackColor = System.Drawing.Color.Snow
        Me.c_lb_E_Tree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_E_Tree.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_E_Tree.Location = New System.Drawing.Point(8, 27)
        Me.c_lb_E_Tree.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_E_Tree.Name = "c_lb_E_Tree"
        Me.c_lb_E_Tree.Size = New System.Drawing.Size(230, 24)
        Me.c_lb_E_Tree.TabIndex = 1
        Me.c_lb_E_Tree.Text = "Label1"
        Me.c_lb_E_Tree.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_ELEM_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(292, 265)
        Me.Controls.Add(Me.c_gb_Kat)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Location = New System.Drawing.Point(5, 5)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimizeBox = False
        Me.Name = "frm_ELEM_edit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ЭЛЕМЕНТ"
        Me.c_gb_Kat.ResumeLayout(False)
        Me.c_gb_Kat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_gb_Kat As System.Windows.Forms.GroupBox
    Friend WithEvents c_lb_E_Tree As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_tb_E_name As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_E_note As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_ESave As System.Windows.Forms.Button
    Friend WithEvents c_bt_ECancel As System.Windows.Forms.Button
    Friend WithEvents c_bt_Tree_SEL As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
