<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_TREE_select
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
        Me.c_tv_Kat_S = New System.Windows.Forms.TreeView
        Me.c_lb_Tree1 = New System.Windows.Forms.Label
        Me.c_bt_ESave = New System.Windows.Forms.Button
        Me.c_bt_ECancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'c_tv_Kat_S
        '
        Me.c_tv_Kat_S.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_tv_Kat_S.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_tv_Kat_S.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tv_Kat_S.Location = New System.Drawing.Point(2, 36)
        Me.c_tv_Kat_S.Name = "c_tv_Kat_S"
        Me.c_tv_Kat_S.Size = New System.Drawing.Size(264, 300)
        Me.c_tv_Kat_S.TabIndex = 1
        '
        'c_lb_Tree1
        '
        Me.c_lb_Tree1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_lb_Tree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_Tree1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_Tree1.Location = New System.Drawing.Point(2, 9)
        Me.c_lb_Tree1.Name = "c_lb_Tree1"
        Me.c_lb_Tree1.Size = New System.Drawing.Size(264, 22)
        Me.c_lb_Tree1.TabIndex = 2
        Me.c_lb_Tree1.Text = "Label1"
        Me.c_lb_Tree1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_ESave
        '
        Me.c_bt_ESave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_ESave.Location = New System.Drawing.Point(167, 342)
        Me.c_bt_ESave.Name = "c_bt_ESave"
        Me.c_bt_ESave.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ESave.TabIndex = 22
        Me.c_bt_ESave.Text = "Сохранить"
        Me.c_bt_ESave.UseVisualStyleBackColor = True
        '
        'c_bt_ECancel
        '
        Me.c_bt_ECancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_ECancel.Location = New System.Drawing.Point(2, 342)
        Me.c_bt_ECancel.Name = "c_bt_ECancel"
        Me.c_bt_ECancel.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ECancel.TabIndex = 21
        Me.c_bt_ECancel.Text = "Отмена"
        Me.c_bt_ECancel.UseVisualStyleBackColor = True
        '
        'frm_TREE_select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(269, 378)
        Me.Controls.Add(Me.c_bt_ESave)
        Me.Controls.Add(Me.c_bt_ECancel)
        Me.Controls.Add(Me.c_lb_Tree1)
        Me.Controls.Add(Me.c_tv_Kat_S)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_TREE_select"
        Me.Text = "ВЫБОР КАТЕГОРИИ"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_tv_Kat_S As System.Windows.Forms.TreeView
    Friend WithEvents c_lb_Tree1 As System.Windows.Forms.Label
    Friend WithEvents c_bt_ESave As System.Windows.Forms.Button
    Friend WithEvents c_bt_ECancel As System.Windows.Forms.Button
End Class
