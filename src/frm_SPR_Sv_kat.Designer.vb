<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_Sv_kat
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
        Me.c_LV_ksv = New System.Windows.Forms.ListView()
        Me.c_b_DEL = New System.Windows.Forms.Button()
        Me.c_b_New = New System.Windows.Forms.Button()
        Me.c_b_N = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.c_LV_ksv)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(349, 409)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Справочник ГРУПП свойств "
        '
        'c_LV_ksv
        '
        Me.c_LV_ksv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_ksv.BackColor = System.Drawing.Color.AliceBlue
        Me.c_LV_ksv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_ksv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_ksv.FullRowSelect = True
        Me.c_LV_ksv.GridLines = True
        Me.c_LV_ksv.HideSelection = False
        Me.c_LV_ksv.Location = New System.Drawing.Point(6, 21)
        Me.c_LV_ksv.MultiSelect = False
        Me.c_LV_ksv.Name = "c_LV_ksv"
        Me.c_LV_ksv.Size = New System.Drawing.Size(337, 325)
        Me.c_LV_ksv.TabIndex = 1
        Me.c_LV_ksv.UseCompatibleStateImageBehavior = False
        '
        'c_b_DEL
        '
        Me.c_b_DEL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_DEL.Location = New System.Drawing.Point(111, 420)
        Me.c_b_DEL.Name = "c_b_DEL"
        Me.c_b_DEL.Size = New System.Drawing.Size(97, 28)
        Me.c_b_DEL.TabIndex = 16
        Me.c_b_DEL.Text = "Удалить"
        Me.c_b_DEL.UseVisualStyleBackColor = True
        '
        'c_b_New
        '
        Me.c_b_New.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_New.Location = New System.Drawing.Point(8, 420)
        Me.c_b_New.Name = "c_b_New"
        Me.c_b_New.Size = New System.Drawing.Size(97, 28)
        Me.c_b_New.TabIndex = 15
        Me.c_b_New.Text = "Добавить"
        Me.c_b_New.UseVisualStyleBackColor = True
        '
        'c_b_N
        '
        Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_N.Location = New System.Drawing.Point(277, 420)
        Me.c_b_N.Name = "c_b_N"
        Me.c_b_N.Size = New System.Drawing.Size(77, 28)
        Me.c_b_N.TabIndex = 14
        Me.c_b_N.Text = "Выход"
        Me.c_b_N.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 349)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 41)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = " Посмотреть свойства, принадлежащие группам, можно в справочнике ""СВОЙСТВА""."
        '
        'frm_SPR_Sv_kat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(359, 455)
        Me.Controls.Add(Me.c_b_DEL)
        Me.Controls.Add(Me.c_b_New)
        Me.Controls.Add(Me.c_b_N)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_SPR_Sv_kat"
        Me.Text = "Свойства - ГРУППЫ"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents c_LV_ksv As System.Windows.Forms.ListView
    Friend WithEvents c_b_DEL As System.Windows.Forms.Button
    Friend WithEvents c_b_New As System.Windows.Forms.Button
    Friend WithEvents c_b_N As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
