<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DETAL_select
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
        Me.c_LV_det = New System.Windows.Forms.ListView()
        Me.c_lb_DP_Mesto = New System.Windows.Forms.Label()
        Me.c_lb_DP_elem = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_lb_DP_Tree1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_bt_ds_YES = New System.Windows.Forms.Button()
        Me.c_bt_ds_NO = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'c_LV_det
        '
        Me.c_LV_det.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.c_LV_det.BackColor = System.Drawing.Color.Snow
        Me.c_LV_det.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_det.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_det.HideSelection = False
        Me.c_LV_det.Location = New System.Drawing.Point(2, 150)
        Me.c_LV_det.Name = "c_LV_det"
        Me.c_LV_det.Size = New System.Drawing.Size(308, 261)
        Me.c_LV_det.TabIndex = 2
        Me.c_LV_det.UseCompatibleStateImageBehavior = False
        '
        'c_lb_DP_Mesto
        '
        Me.c_lb_DP_Mesto.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Mesto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Mesto.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Mesto.Location = New System.Drawing.Point(5, 97)
        Me.c_lb_DP_Mesto.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Mesto.Name = "c_lb_DP_Mesto"
        Me.c_lb_DP_Mesto.Size = New System.Drawing.Size(216, 24)
        Me.c_lb_DP_Mesto.TabIndex = 62
        Me.c_lb_DP_Mesto.Text = "Label1"
        Me.c_lb_DP_Mesto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_DP_elem
        '
        Me.c_lb_DP_elem.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_elem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_elem.Location = New System.Drawing.Point(5, 58)
        Me.c_lb_DP_elem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_elem.Name = "c_lb_DP_elem"
        Me.c_lb_DP_elem.Size = New System.Drawing.Size(216, 24)
        Me.c_lb_DP_elem.TabIndex = 61
        Me.c_lb_DP_elem.Text = "Label1"
        Me.c_lb_DP_elem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 14)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Место"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 14)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = " Элемент"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 14)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = " Категория"
        '
        'c_lb_DP_Tree1
        '
        Me.c_lb_DP_Tree1.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Tree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Tree1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Tree1.Location = New System.Drawing.Point(3, 18)
        Me.c_lb_DP_Tree1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Tree1.Name = "c_lb_DP_Tree1"
        Me.c_lb_DP_Tree1.Size = New System.Drawing.Size(218, 24)
        Me.c_lb_DP_Tree1.TabIndex = 57
        Me.c_lb_DP_Tree1.Text = "Label1"
        Me.c_lb_DP_Tree1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 14)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Список деталей (пакетов)"
        '
        'c_bt_ds_YES
        '
        Me.c_bt_ds_YES.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ds_YES.Location = New System.Drawing.Point(228, 15)
        Me.c_bt_ds_YES.Name = "c_bt_ds_YES"
        Me.c_bt_ds_YES.Size = New System.Drawing.Size(80, 32)
        Me.c_bt_ds_YES.TabIndex = 64
        Me.c_bt_ds_YES.Text = "ДА"
        Me.c_bt_ds_YES.UseVisualStyleBackColor = True
        '
        'c_bt_ds_NO
        '
        Me.c_bt_ds_NO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ds_NO.Location = New System.Drawing.Point(228, 90)
        Me.c_bt_ds_NO.Name = "c_bt_ds_NO"
        Me.c_bt_ds_NO.Size = New System.Drawing.Size(80, 32)
        Me.c_bt_ds_NO.TabIndex = 65
        Me.c_bt_ds_NO.Text = "Отмена"
        Me.c_bt_ds_NO.UseVisualStyleBackColor = True
        '
        'frm_DETAL_select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(312, 413)
        Me.Controls.Add(Me.c_bt_ds_NO)
        Me.Controls.Add(Me.c_bt_ds_YES)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.c_lb_DP_Mesto)
        Me.Controls.Add(Me.c_lb_DP_elem)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.c_lb_DP_Tree1)
        Me.Controls.Add(Me.c_LV_det)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(320, 445)
        Me.MinimumSize = New System.Drawing.Size(320, 445)
        Me.Name = "frm_DETAL_select"
        Me.Text = "ПАКЕТЫ деталей"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c_LV_det As System.Windows.Forms.ListView
    Friend WithEvents c_lb_DP_Mesto As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_elem As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Tree1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_bt_ds_YES As System.Windows.Forms.Button
    Friend WithEvents c_bt_ds_NO As System.Windows.Forms.Button
End Class
