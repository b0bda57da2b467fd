<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OPEN_IMG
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_OPEN_IMG))
        Me.c_lb_PATH = New System.Windows.Forms.Label()
        Me.c_LV_FS = New System.Windows.Forms.ListView()
        Me.c_ImList_1 = New System.Windows.Forms.ImageList(Me.components)
        Me.c_Pic_ = New System.Windows.Forms.PictureBox()
        Me.c_bt_N = New System.Windows.Forms.Button()
        Me.c_bt_Y = New System.Windows.Forms.Button()
        Me.c_tb_Elem1 = New System.Windows.Forms.TextBox()
        Me.c_Lb_txt1 = New System.Windows.Forms.Label()
        Me.c_BT_ft = New System.Windows.Forms.Button()
        CType(Me.c_Pic_, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c_lb_PATH
        '
        Me.c_lb_PATH.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_PATH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_PATH.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_PATH.Location = New System.Drawing.Point(254, 6)
        Me.c_lb_PATH.Name = "c_lb_PATH"
        Me.c_lb_PATH.Size = New System.Drawing.Size(416, 23)
        Me.c_lb_PATH.TabIndex = 5
        Me.c_lb_PATH.Text = "Label1"
        Me.c_lb_PATH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_LV_FS
        '
        Me.c_LV_FS.BackColor = System.Drawing.Color.LightCyan
        Me.c_LV_FS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_FS.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_FS.Location = New System.Drawing.Point(2, 51)
        Me.c_LV_FS.Name = "c_LV_FS"
        Me.c_LV_FS.Size = New System.Drawing.Size(246, 428)
        Me.c_LV_FS.SmallImageList = Me.c_ImList_1
        Me.c_LV_FS.TabIndex = 6
        Me.c_LV_FS.UseCompatibleStateImageBehavior = False
        '
        'c_ImList_1
        '
        Me.c_ImList_1.ImageStream = CType(resources.GetObject("c_ImList_1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.c_ImList_1.TransparentColor = System.Drawing.Color.Transparent
        Me.c_ImList_1.Images.SetKeyName(0, "f_drv.bmp")
        Me.c_ImList_1.Images.SetKeyName(1, "f_back.bmp")
        Me.c_ImList_1.Images.SetKeyName(2, "f_fold.bmp")
        Me.c_ImList_1.Images.SetKeyName(3, "f_img.bmp")
        '
        'c_Pic_
        '
        Me.c_Pic_.BackColor = System.Drawing.Color.LightCyan
        Me.c_Pic_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_.Location = New System.Drawing.Point(254, 34)
        Me.c_Pic_.Name = "c_Pic_"
        Me.c_Pic_.Size = New System.Drawing.Size(597, 445)
        Me.c_Pic_.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_Pic_.TabIndex = 7
        Me.c_Pic_.TabStop = False
        '
        'c_bt_N
        '
        Me.c_bt_N.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_N.Location = New System.Drawing.Point(777, 6)
        Me.c_bt_N.Name = "c_bt_N"
        Me.c_bt_N.Size = New System.Drawing.Size(74, 23)
        Me.c_bt_N.TabIndex = 9
        Me.c_bt_N.Text = "Отмена"
        Me.c_bt_N.UseVisualStyleBackColor = True
        '
        'c_bt_Y
        '
        Me.c_bt_Y.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_Y.Location = New System.Drawing.Point(684, 6)
        Me.c_bt_Y.Name = "c_bt_Y"
        Me.c_bt_Y.Size = New System.Drawing.Size(87, 23)
        Me.c_bt_Y.TabIndex = 10
        Me.c_bt_Y.Text = "ДА"
        Me.c_bt_Y.UseVisualStyleBackColor = True
        '
        'c_tb_Elem1
        '
        Me.c_tb_Elem1.BackColor = System.Drawing.Color.Honeydew
        Me.c_tb_Elem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Elem1.Location = New System.Drawing.Point(2, 23)
        Me.c_tb_Elem1.Name = "c_tb_Elem1"
        Me.c_tb_Elem1.Size = New System.Drawing.Size(145, 22)
        Me.c_tb_Elem1.TabIndex = 11
        '
        'c_Lb_txt1
        '
        Me.c_Lb_txt1.AutoSize = True
        Me.c_Lb_txt1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Lb_txt1.Location = New System.Drawing.Point(-1, 6)
        Me.c_Lb_txt1.Name = "c_Lb_txt1"
        Me.c_Lb_txt1.Size = New System.Drawing.Size(94, 14)
        Me.c_Lb_txt1.TabIndex = 19
        Me.c_Lb_txt1.Text = "Текст.фильтр"
        '
        'c_BT_ft
        '
        Me.c_BT_ft.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_ft.Location = New System.Drawing.Point(162, 23)
        Me.c_BT_ft.Name = "c_BT_ft"
        Me.c_BT_ft.Size = New System.Drawing.Size(86, 22)
        Me.c_BT_ft.TabIndex = 20
        Me.c_BT_ft.Text = "откл."
        Me.c_BT_ft.UseVisualStyleBackColor = True
        '
        'frm_OPEN_IMG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(853, 483)
        Me.Controls.Add(Me.c_BT_ft)
        Me.Controls.Add(Me.c_Lb_txt1)
        Me.Controls.Add(Me.c_tb_Elem1)
        Me.Controls.Add(Me.c_bt_Y)
        Me.Controls.Add(Me.c_bt_N)
        Me.Controls.Add(Me.c_Pic_)
        Me.Controls.Add(Me.c_LV_FS)
        Me.Controls.Add(Me.c_lb_PATH)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frm_OPEN_IMG"
        Me.Text = "Выбор изображения"
        CType(Me.c_Pic_, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c_lb_PATH As System.Windows.Forms.Label
    Friend WithEvents c_LV_FS As System.Windows.Forms.ListView
    Friend WithEvents c_ImList_1 As System.Windows.Forms.ImageList
    Friend WithEvents c_Pic_ As System.Windows.Forms.PictureBox
    Friend WithEvents c_bt_N As System.Windows.Forms.Button
    Friend WithEvents c_bt_Y As System.Windows.Forms.Button
    Friend WithEvents c_tb_Elem1 As System.Windows.Forms.TextBox
    Friend WithEvents c_Lb_txt1 As System.Windows.Forms.Label
    Friend WithEvents c_BT_ft As System.Windows.Forms.Button
End Class
