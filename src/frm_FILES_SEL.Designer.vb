<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_FILES_SEL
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
        Me.c_BT_ft = New System.Windows.Forms.Button()
        Me.c_tb_Elem1 = New System.Windows.Forms.TextBox()
        Me.c_LV_FS = New System.Windows.Forms.ListView()
        Me.c_bt_Y = New System.Windows.Forms.Button()
        Me.c_bt_N = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'c_BT_ft
        '
        Me.c_BT_ft.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_ft.Location = New System.Drawing.Point(153, 8)
        Me.c_BT_ft.Name = "c_BT_ft"
        Me.c_BT_ft.Size = New System.Drawing.Size(75, 22)
        Me.c_BT_ft.TabIndex = 23
        Me.c_BT_ft.Text = "откл."
        Me.c_BT_ft.UseVisualStyleBackColor = True
        '
        'c_tb_Elem1
        '
        Me.c_tb_Elem1.BackColor = System.Drawing.Color.Honeydew
        Me.c_tb_Elem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Elem1.Location = New System.Drawing.Point(2, 8)
        Me.c_tb_Elem1.Name = "c_tb_Elem1"
        Me.c_tb_Elem1.Size = New System.Drawing.Size(145, 22)
        Me.c_tb_Elem1.TabIndex = 22
        '
        'c_LV_FS
        '
        Me.c_LV_FS.BackColor = System.Drawing.Color.Snow
        Me.c_LV_FS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_FS.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_FS.Location = New System.Drawing.Point(2, 35)
        Me.c_LV_FS.Name = "c_LV_FS"
        Me.c_LV_FS.Size = New System.Drawing.Size(404, 407)
        Me.c_LV_FS.TabIndex = 21
        Me.c_LV_FS.UseCompatibleStateImageBehavior = False
        '
        'c_bt_Y
        '
        Me.c_bt_Y.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Y.Location = New System.Drawing.Point(239, 6)
        Me.c_bt_Y.Name = "c_bt_Y"
        Me.c_bt_Y.Size = New System.Drawing.Size(87, 23)
        Me.c_bt_Y.TabIndex = 25
        Me.c_bt_Y.Text = "ДА"
        Me.c_bt_Y.UseVisualStyleBackColor = True
        '
        'c_bt_N
        '
        Me.c_bt_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_N.Location = New System.Drawing.Point(332, 6)
        Me.c_bt_N.Name = "c_bt_N"
        Me.c_bt_N.Size = New System.Drawing.Size(74, 23)
        Me.c_bt_N.TabIndex = 24
        Me.c_bt_N.Text = "Отмена"
        Me.c_bt_N.UseVisualStyleBackColor = True
        '
        'frm_FILES_SEL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(409, 447)
        Me.Controls.Add(Me.c_bt_Y)
        Me.Controls.Add(Me.c_bt_N)
        Me.Controls.Add(Me.c_BT_ft)
        Me.Controls.Add(Me.c_tb_Elem1)
        Me.Controls.Add(Me.c_LV_FS)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_FILES_SEL"
        Me.Text = "Выбор файла"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c_BT_ft As System.Windows.Forms.Button
    Friend WithEvents c_tb_Elem1 As System.Windows.Forms.TextBox
    Friend WithEvents c_LV_FS As System.Windows.Forms.ListView
    Friend WithEvents c_bt_Y As System.Windows.Forms.Button
    Friend WithEvents c_bt_N As System.Windows.Forms.Button
End Class
