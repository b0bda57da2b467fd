<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Spr_uk
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.c_LV_UK = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c_b_REMOVE = New System.Windows.Forms.Button()
        Me.c_b_ADD = New System.Windows.Forms.Button()
        Me.c_b_DOWN = New System.Windows.Forms.Button()
        Me.c_b_UP = New System.Windows.Forms.Button()
        Me.c_cb_UK_type = New System.Windows.Forms.CheckBox()
        Me.c_cb_UK_set = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_tb_UK_Name = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_lb_UK_0 = New System.Windows.Forms.Label()
        Me.c_bt_Cancel = New System.Windows.Forms.Button()
        Me.c_Bt_OK = New System.Windows.Forms.Button()
        Me.c_Bt_Clear = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_LV_UK)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 162)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(405, 335)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Список значений указателя"
        '
        'c_LV_UK
        '
        Me.c_LV_UK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_UK.BackColor = System.Drawing.Color.Snow
        Me.c_LV_UK.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_UK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_UK.FullRowSelect = True
        Me.c_LV_UK.GridLines = True
        Me.c_LV_UK.HideSelection = False
        Me.c_LV_UK.Location = New System.Drawing.Point(6, 21)
        Me.c_LV_UK.MultiSelect = False
        Me.c_LV_UK.Name = "c_LV_UK"
        Me.c_LV_UK.Size = New System.Drawing.Size(391, 306)
        Me.c_LV_UK.TabIndex = 1
        Me.c_LV_UK.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox1.Controls.Add(Me.c_b_REMOVE)
        Me.GroupBox1.Controls.Add(Me.c_b_ADD)
        Me.GroupBox1.Controls.Add(Me.c_b_DOWN)
        Me.GroupBox1.Controls.Add(Me.c_b_UP)
        Me.GroupBox1.Controls.Add(Me.c_cb_UK_type)
        Me.GroupBox1.Controls.Add(Me.c_cb_UK_set)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.c_tb_UK_Name)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.c_lb_UK_0)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(405, 150)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "СПРАВОЧНИК маркеров"
        '
        'c_b_REMOVE
        '
        Me.c_b_REMOVE.Location = New System.Drawing.Point(90, 113)
        Me.c_b_REMOVE.Name = "c_b_REMOVE"
        Me.c_b_REMOVE.Size = New System.Drawing.Size(28, 28)
        Me.c_b_REMOVE.TabIndex = 26
        Me.c_b_REMOVE.Text = "-"
        Me.c_b_REMOVE.UseVisualStyleBackColor = True
        '
        'c_b_ADD
        '
        Me.c_b_ADD.Location = New System.Drawing.Point(90, 82)
        Me.c_b_ADD.Name = "c_b_ADD"
        Me.c_b_ADD.Size = New System.Drawing.Size(28, 28)
        Me.c_b_ADD.TabIndex = 25
        Me.c_b_ADD.Text = "+"
        Me.c_b_ADD.UseVisualStyleBackColor = True
        '
        'c_b_DOWN
        '
        Me.c_b_DOWN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_DOWN.Location = New System.Drawing.Point(9, 113)
        Me.c_b_DOWN.Name = "c_b_DOWN"
        Me.c_b_DOWN.Size = New System.Drawing.Size(57, 28)
        Me.c_b_DOWN.TabIndex = 24
        Me.c_b_DOWN.Text = "Вниз"
        Me.c_b_DOWN.UseVisualStyleBackColor = True
        '
        'c_b_UP
        '
        Me.c_b_UP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_b_UP.Location = New System.Drawing.Point(9, 82)
        Me.c_b_UP.Name = "c_b_UP"
        Me.c_b_UP.Size = New System.Drawing.Size(57, 28)
        Me.c_b_UP.TabIndex = 23
        Me.c_b_UP.Text = "Вверх"
        Me.c_b_UP.UseVisualStyleBackColor = True
        '
        'c_cb_UK_type
        '
        Me.c_cb_UK_type.AutoSize = True
        Me.c_cb_UK_type.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_cb_UK_type.Location = New System.Drawing.Point(152, 113)
        Me.c_cb_UK_type.Name = "c_cb_UK_type"
        Me.c_cb_UK_type.Size = New System.Drawing.Size(245, 18)
        Me.c_cb_UK_type.TabIndex = 22
        Me.c_cb_UK_type.Text = "Можно выбирать много значений"
        Me.c_cb_UK_type.UseVisualStyleBackColor = True
        '
        'c_cb_UK_set
        '
        Me.c_cb_UK_set.AutoSize = True
        Me.c_cb_UK_set.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_cb_UK_set.Location = New System.Drawing.Point(152, 89)
        Me.c_cb_UK_set.Name = "c_cb_UK_set"
        Me.c_cb_UK_set.Size = New System.Drawing.Size(163, 18)
        Me.c_cb_UK_set.TabIndex = 21
        Me.c_cb_UK_set.Text = "МАРКЕР ипользуется "
        Me.c_cb_UK_set.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 14)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "НАИМЕНОВАНИЕ"
        '
        'c_tb_UK_Name
        '
        Me.c_tb_UK_Name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_tb_UK_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_UK_Name.Location = New System.Drawing.Point(122, 52)
        Me.c_tb_UK_Name.Name = "c_tb_UK_Name"
        Me.c_tb_UK_Name.ReadOnly = True
        Me.c_tb_UK_Name.Size = New System.Drawing.Size(275, 22)
        Me.c_tb_UK_Name.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 14)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "МАРКЕР: "
        '
        'c_lb_UK_0
        '
        Me.c_lb_UK_0.AutoSize = True
        Me.c_lb_UK_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_UK_0.Location = New System.Drawing.Point(124, 28)
        Me.c_lb_UK_0.Name = "c_lb_UK_0"
        Me.c_lb_UK_0.Size = New System.Drawing.Size(167, 14)
        Me.c_lb_UK_0.TabIndex = 17
        Me.c_lb_UK_0.Text = "Элементы - МАРКЕР - 1"
        '
        'c_bt_Cancel
        '
        Me.c_bt_Cancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Cancel.Location = New System.Drawing.Point(326, 503)
        Me.c_bt_Cancel.Name = "c_bt_Cancel"
        Me.c_bt_Cancel.Size = New System.Drawing.Size(85, 28)
        Me.c_bt_Cancel.TabIndex = 9
        Me.c_bt_Cancel.Text = "Отмена"
        Me.c_bt_Cancel.UseVisualStyleBackColor = True
        '
        'c_Bt_OK
        '
        Me.c_Bt_OK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_OK.Location = New System.Drawing.Point(235, 503)
        Me.c_Bt_OK.Name = "c_Bt_OK"
        Me.c_Bt_OK.Size = New System.Drawing.Size(85, 28)
        Me.c_Bt_OK.TabIndex = 10
        Me.c_Bt_OK.Text = "ОК"
        Me.c_Bt_OK.UseVisualStyleBackColor = True
        '
        'c_Bt_Clear
        '
        Me.c_Bt_Clear.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Clear.Location = New System.Drawing.Point(6, 503)
        Me.c_Bt_Clear.Name = "c_Bt_Clear"
        Me.c_Bt_Clear.Size = New System.Drawing.Size(85, 28)
        Me.c_Bt_Clear.TabIndex = 11
        Me.c_Bt_Clear.Text = "Очистить"
        Me.c_Bt_Clear.UseVisualStyleBackColor = True
        '
        'frm_Spr_uk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(415, 536)
        Me.Controls.Add(Me.c_Bt_Clear)
        Me.Controls.Add(Me.c_Bt_OK)
        Me.Controls.Add(Me.c_bt_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(423, 568)
        Me.MinimumSize = New System.Drawing.Size(423, 568)
        Me.Name = "frm_Spr_uk"
        Me.Text = "Справочник маркеров"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_lb_UK_0 As System.Windows.Forms.Label
    Friend WithEvents c_cb_UK_set As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_tb_UK_Name As System.Windows.Forms.TextBox
    Friend WithEvents c_LV_UK As System.Windows.Forms.ListView
    Friend WithEvents c_cb_UK_type As System.Windows.Forms.CheckBox
    Friend WithEvents c_bt_Cancel As System.Windows.Forms.Button
    Friend WithEvents c_b_REMOVE As System.Windows.Forms.Button
    Friend WithEvents c_b_ADD As System.Windows.Forms.Button
    Friend WithEvents c_b_DOWN As System.Windows.Forms.Button
    Friend WithEvents c_b_UP As System.Windows.Forms.Button
    Friend WithEvents c_Bt_OK As System.Windows.Forms.Button
    Friend WithEvents c_Bt_Clear As System.Windows.Forms.Button
End Class
