<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_unit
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.c_LV_Unit = New System.Windows.Forms.ListView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.c_bt_Save = New System.Windows.Forms.Button
        Me.c_bt_Exit = New System.Windows.Forms.Button
        Me.c_bt_Cancel = New System.Windows.Forms.Button
        Me.c_bt_Delete = New System.Windows.Forms.Button
        Me.c_bt_Edit = New System.Windows.Forms.Button
        Me.c_bt_New = New System.Windows.Forms.Button
        Me.c_lb_Utxt = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.c_lb_Usm = New System.Windows.Forms.Label
        Me.c_tb_Utxt = New System.Windows.Forms.TextBox
        Me.c_tb_Uun = New System.Windows.Forms.TextBox
        Me.c_tb_Usm = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel1.Controls.Add(Me.c_LV_Unit)
        Me.Panel1.Location = New System.Drawing.Point(2, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(638, 272)
        Me.Panel1.TabIndex = 27
        '
        'c_LV_Unit
        '
        Me.c_LV_Unit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_Unit.BackColor = System.Drawing.Color.Snow
        Me.c_LV_Unit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_Unit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_Unit.FullRowSelect = True
        Me.c_LV_Unit.GridLines = True
        Me.c_LV_Unit.HideSelection = False
        Me.c_LV_Unit.Location = New System.Drawing.Point(4, 3)
        Me.c_LV_Unit.MultiSelect = False
        Me.c_LV_Unit.Name = "c_LV_Unit"
        Me.c_LV_Unit.Size = New System.Drawing.Size(631, 266)
        Me.c_LV_Unit.TabIndex = 3
        Me.c_LV_Unit.UseCompatibleStateImageBehavior = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.c_bt_Save)
        Me.Panel2.Controls.Add(Me.c_bt_Exit)
        Me.Panel2.Controls.Add(Me.c_bt_Cancel)
        Me.Panel2.Controls.Add(Me.c_bt_Delete)
        Me.Panel2.Controls.Add(Me.c_bt_Edit)
        Me.Panel2.Controls.Add(Me.c_bt_New)
        Me.Panel2.Controls.Add(Me.c_lb_Utxt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.c_lb_Usm)
        Me.Panel2.Controls.Add(Me.c_tb_Utxt)
        Me.Panel2.Controls.Add(Me.c_tb_Uun)
        Me.Panel2.Controls.Add(Me.c_tb_Usm)
        Me.Panel2.Location = New System.Drawing.Point(2, 279)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(638, 86)
        Me.Panel2.TabIndex = 28
        '
        'c_bt_Save
        '
        Me.c_bt_Save.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Save.Location = New System.Drawing.Point(302, 50)
        Me.c_bt_Save.Name = "c_bt_Save"
        Me.c_bt_Save.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_Save.TabIndex = 47
        Me.c_bt_Save.Text = "Сохранить"
        Me.c_bt_Save.UseVisualStyleBackColor = True
        '
        'c_bt_Exit
        '
        Me.c_bt_Exit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Exit.Location = New System.Drawing.Point(547, 50)
        Me.c_bt_Exit.Name = "c_bt_Exit"
        Me.c_bt_Exit.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_Exit.TabIndex = 46
        Me.c_bt_Exit.Text = "ВЫХОД"
        Me.c_bt_Exit.UseVisualStyleBackColor = True
        '
        'c_bt_Cancel
        '
        Me.c_bt_Cancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Cancel.Location = New System.Drawing.Point(444, 50)
        Me.c_bt_Cancel.Name = "c_bt_Cancel"
        Me.c_bt_Cancel.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_Cancel.TabIndex = 45
        Me.c_bt_Cancel.Text = "Отмена"
        Me.c_bt_Cancel.UseVisualStyleBackColor = True
        '
        'c_bt_Delete
        '
        Me.c_bt_Delete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Delete.Location = New System.Drawing.Point(200, 50)
        Me.c_bt_Delete.Name = "c_bt_Delete"
        Me.c_bt_Delete.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_Delete.TabIndex = 44
        Me.c_bt_Delete.Text = "Удалить"
        Me.c_bt_Delete.UseVisualStyleBackColor = True
        '
        'c_bt_Edit
        '
        Me.c_bt_Edit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Edit.Location = New System.Drawing.Point(102, 50)
        Me.c_bt_Edit.Name = "c_bt_Edit"
        Me.c_bt_Edit.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_Edit.TabIndex = 43
        Me.c_bt_Edit.Text = "Изменить"
        Me.c_bt_Edit.UseVisualStyleBackColor = True
        '
        'c_bt_New
        '
        Me.c_bt_New.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_New.Location = New System.Drawing.Point(4, 50)
        Me.c_bt_New.Name = "c_bt_New"
        Me.c_bt_New.Size = New System.Drawing.Size(86, 28)
        Me.c_bt_New.TabIndex = 42
        Me.c_bt_New.Text = "Новая"
        Me.c_bt_New.UseVisualStyleBackColor = True
        '
        'c_lb_Utxt
        '
        Me.c_lb_Utxt.AutoSize = True
        Me.c_lb_Utxt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_Utxt.Location = New System.Drawing.Point(246, 2)
        Me.c_lb_Utxt.Name = "c_lb_Utxt"
        Me.c_lb_Utxt.Size = New System.Drawing.Size(71, 14)
        Me.c_lb_Utxt.TabIndex = 41
        Me.c_lb_Utxt.Text = "Описание"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(86, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Величина"
        '
        'c_lb_Usm
        '
        Me.c_lb_Usm.AutoSize = True
        Me.c_lb_Usm.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_Usm.Location = New System.Drawing.Point(1, 2)
        Me.c_lb_Usm.Name = "c_lb_Usm"
        Me.c_lb_Usm.Size = New System.Drawing.Size(67, 14)
        Me.c_lb_Usm.TabIndex = 39
        Me.c_lb_Usm.Text = "Обознач."
        '
        'c_tb_Utxt
        '
        Me.c_tb_Utxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_tb_Utxt.BackColor = System.Drawing.Color.PaleGreen
        Me.c_tb_Utxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Utxt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_Utxt.Location = New System.Drawing.Point(243, 18)
        Me.c_tb_Utxt.Name = "c_tb_Utxt"
        Me.c_tb_Utxt.ReadOnly = True
        Me.c_tb_Utxt.Size = New System.Drawing.Size(388, 23)
        Me.c_tb_Utxt.TabIndex = 38
        '
        'c_tb_Uun
        '
        Me.c_tb_Uun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_tb_Uun.BackColor = System.Drawing.Color.Snow
        Me.c_tb_Uun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Uun.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_Uun.Location = New System.Drawing.Point(80, 18)
        Me.c_tb_Uun.Name = "c_tb_Uun"
        Me.c_tb_Uun.ReadOnly = True
        Me.c_tb_Uun.Size = New System.Drawing.Size(157, 23)
        Me.c_tb_Uun.TabIndex = 37
        '
        'c_tb_Usm
        '
        Me.c_tb_Usm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_tb_Usm.BackColor = System.Drawing.Color.Snow
        Me.c_tb_Usm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Usm.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_tb_Usm.Location = New System.Drawing.Point(6, 18)
        Me.c_tb_Usm.Name = "c_tb_Usm"
        Me.c_tb_Usm.ReadOnly = True
        Me.c_tb_Usm.Size = New System.Drawing.Size(68, 23)
        Me.c_tb_Usm.TabIndex = 36
        '
        'frm_SPR_unit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(642, 368)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimumSize = New System.Drawing.Size(650, 400)
        Me.Name = "frm_SPR_unit"
        Me.Text = "Справочник величин"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents c_LV_Unit As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents c_bt_Cancel As System.Windows.Forms.Button
    Friend WithEvents c_bt_Delete As System.Windows.Forms.Button
    Friend WithEvents c_bt_Edit As System.Windows.Forms.Button
    Friend WithEvents c_bt_New As System.Windows.Forms.Button
    Friend WithEvents c_lb_Utxt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_lb_Usm As System.Windows.Forms.Label
    Friend WithEvents c_tb_Utxt As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_Uun As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_Usm As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_Exit As System.Windows.Forms.Button
    Friend WithEvents c_bt_Save As System.Windows.Forms.Button
End Class
