<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SPR_korpus_2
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
        Me.c_BT_ft = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.c_tb_SEARCH = New System.Windows.Forms.TextBox
        Me.c_LV_KORP = New System.Windows.Forms.ListView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.c_Lb_FNs = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.c_bt_DelPic_0 = New System.Windows.Forms.Button
        Me.c_bt_NewPic_0 = New System.Windows.Forms.Button
        Me.c_Pic_s = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.c_Lb_FNb = New System.Windows.Forms.Label
        Me.c_bt_KrpDel = New System.Windows.Forms.Button
        Me.c_Pn_PP2 = New System.Windows.Forms.Panel
        Me.c_Bt_PP2 = New System.Windows.Forms.Button
        Me.c_Pn_PP1 = New System.Windows.Forms.Panel
        Me.c_Bt_PP1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.c_bt_DelPic_1 = New System.Windows.Forms.Button
        Me.c_bt_NewPic_1 = New System.Windows.Forms.Button
        Me.c_bt_SK_sel = New System.Windows.Forms.Button
        Me.c_bt_SK_exit = New System.Windows.Forms.Button
        Me.c_bt_KrpEdit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.c_bt_KRP_new = New System.Windows.Forms.Button
        Me.c_tb_skNote = New System.Windows.Forms.TextBox
        Me.c_tb_Name_3 = New System.Windows.Forms.TextBox
        Me.c_tb_Name_2 = New System.Windows.Forms.TextBox
        Me.c_tb_Name_1 = New System.Windows.Forms.TextBox
        Me.c_Pic_b = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.c_Pic_s, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.c_Pn_PP2.SuspendLayout()
        Me.c_Pn_PP1.SuspendLayout()
        CType(Me.c_Pic_b, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_BT_ft)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.c_tb_SEARCH)
        Me.GroupBox2.Controls.Add(Me.c_LV_KORP)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(363, 307)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "список корпусов"
        '
        'c_BT_ft
        '
        Me.c_BT_ft.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_ft.Location = New System.Drawing.Point(275, 22)
        Me.c_BT_ft.Name = "c_BT_ft"
        Me.c_BT_ft.Size = New System.Drawing.Size(82, 22)
        Me.c_BT_ft.TabIndex = 20
        Me.c_BT_ft.Text = "откл."
        Me.c_BT_ft.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 14)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Текст.фильтр"
        '
        'c_tb_SEARCH
        '
        Me.c_tb_SEARCH.BackColor = System.Drawing.Color.Coral
        Me.c_tb_SEARCH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_SEARCH.Location = New System.Drawing.Point(106, 20)
        Me.c_tb_SEARCH.Name = "c_tb_SEARCH"
        Me.c_tb_SEARCH.Size = New System.Drawing.Size(163, 23)
        Me.c_tb_SEARCH.TabIndex = 14
        '
        'c_LV_KORP
        '
        Me.c_LV_KORP.BackColor = System.Drawing.Color.LightCyan
        Me.c_LV_KORP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_KORP.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_KORP.Location = New System.Drawing.Point(5, 49)
        Me.c_LV_KORP.Name = "c_LV_KORP"
        Me.c_LV_KORP.Size = New System.Drawing.Size(354, 243)
        Me.c_LV_KORP.TabIndex = 2
        Me.c_LV_KORP.UseCompatibleStateImageBehavior = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox3.Controls.Add(Me.c_Lb_FNs)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.c_bt_DelPic_0)
        Me.GroupBox3.Controls.Add(Me.c_bt_NewPic_0)
        Me.GroupBox3.Controls.Add(Me.c_Pic_s)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(5, 315)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 256)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Картинка малая"
        '
        'c_Lb_FNs
        '
        Me.c_Lb_FNs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Lb_FNs.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Lb_FNs.Location = New System.Drawing.Point(157, 27)
        Me.c_Lb_FNs.Name = "c_Lb_FNs"
        Me.c_Lb_FNs.Size = New System.Drawing.Size(150, 16)
        Me.c_Lb_FNs.TabIndex = 15
        Me.c_Lb_FNs.Text = "Label6"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(48, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "р=350х200"
        '
        'c_bt_DelPic_0
        '
        Me.c_bt_DelPic_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_DelPic_0.Location = New System.Drawing.Point(313, 20)
        Me.c_bt_DelPic_0.Name = "c_bt_DelPic_0"
        Me.c_bt_DelPic_0.Size = New System.Drawing.Size(41, 23)
        Me.c_bt_DelPic_0.TabIndex = 13
        Me.c_bt_DelPic_0.Text = "-"
        Me.c_bt_DelPic_0.UseVisualStyleBackColor = True
        '
        'c_bt_NewPic_0
        '
        Me.c_bt_NewPic_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_NewPic_0.Location = New System.Drawing.Point(4, 20)
        Me.c_bt_NewPic_0.Name = "c_bt_NewPic_0"
        Me.c_bt_NewPic_0.Size = New System.Drawing.Size(38, 23)
        Me.c_bt_NewPic_0.TabIndex = 5
        Me.c_bt_NewPic_0.Text = "+F"
        Me.c_bt_NewPic_0.UseVisualStyleBackColor = True
        '
        'c_Pic_s
        '
        Me.c_Pic_s.BackColor = System.Drawing.Color.LightCyan
        Me.c_Pic_s.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_s.Enabled = False
        Me.c_Pic_s.Location = New System.Drawing.Point(2, 50)
        Me.c_Pic_s.Name = "c_Pic_s"
        Me.c_Pic_s.Size = New System.Drawing.Size(350, 200)
        Me.c_Pic_s.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_Pic_s.TabIndex = 4
        Me.c_Pic_s.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.c_Lb_FNb)
        Me.GroupBox4.Controls.Add(Me.c_bt_KrpDel)
        Me.GroupBox4.Controls.Add(Me.c_Pn_PP2)
        Me.GroupBox4.Controls.Add(Me.c_Pn_PP1)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.c_bt_DelPic_1)
        Me.GroupBox4.Controls.Add(Me.c_bt_NewPic_1)
        Me.GroupBox4.Controls.Add(Me.c_bt_SK_sel)
        Me.GroupBox4.Controls.Add(Me.c_bt_SK_exit)
        Me.GroupBox4.Controls.Add(Me.c_bt_KrpEdit)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.c_bt_KRP_new)
        Me.GroupBox4.Controls.Add(Me.c_tb_skNote)
        Me.GroupBox4.Controls.Add(Me.c_tb_Name_3)
        Me.GroupBox4.Controls.Add(Me.c_tb_Name_2)
        Me.GroupBox4.Controls.Add(Me.c_tb_Name_1)
        Me.GroupBox4.Controls.Add(Me.c_Pic_b)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(371, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(713, 569)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Картинка малая"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(377, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "25"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(377, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "25"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(376, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "25"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 16)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Наименование 3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 16)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Наименование 2"
        '
        'c_Lb_FNb
        '
        Me.c_Lb_FNb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Lb_FNb.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Lb_FNb.Location = New System.Drawing.Point(277, 140)
        Me.c_Lb_FNb.Name = "c_Lb_FNb"
        Me.c_Lb_FNb.Size = New System.Drawing.Size(216, 19)
        Me.c_Lb_FNb.TabIndex = 34
        Me.c_Lb_FNb.Text = "Label6"
        '
        'c_bt_KrpDel
        '
        Me.c_bt_KrpDel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_KrpDel.Location = New System.Drawing.Point(403, 73)
        Me.c_bt_KrpDel.Name = "c_bt_KrpDel"
        Me.c_bt_KrpDel.Size = New System.Drawing.Size(144, 23)
        Me.c_bt_KrpDel.TabIndex = 33
        Me.c_bt_KrpDel.Text = "Удалить"
        Me.c_bt_KrpDel.UseVisualStyleBackColor = True
        '
        'c_Pn_PP2
        '
        Me.c_Pn_PP2.BackColor = System.Drawing.Color.Tan
        Me.c_Pn_PP2.Controls.Add(Me.c_Bt_PP2)
        Me.c_Pn_PP2.Location = New System.Drawing.Point(617, 129)
        Me.c_Pn_PP2.Name = "c_Pn_PP2"
        Me.c_Pn_PP2.Size = New System.Drawing.Size(89, 30)
        Me.c_Pn_PP2.TabIndex = 32
        '
        'c_Bt_PP2
        '
        Me.c_Bt_PP2.BackColor = System.Drawing.Color.Tan
        Me.c_Bt_PP2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_PP2.Location = New System.Drawing.Point(6, 4)
        Me.c_Bt_PP2.Name = "c_Bt_PP2"
        Me.c_Bt_PP2.Size = New System.Drawing.Size(78, 23)
        Me.c_Bt_PP2.TabIndex = 29
        Me.c_Bt_PP2.Text = "Эскиз 2"
        Me.c_Bt_PP2.UseVisualStyleBackColor = False
        '
        'c_Pn_PP1
        '
        Me.c_Pn_PP1.BackColor = System.Drawing.Color.GreenYellow
        Me.c_Pn_PP1.Controls.Add(Me.c_Bt_PP1)
        Me.c_Pn_PP1.Location = New System.Drawing.Point(517, 129)
        Me.c_Pn_PP1.Name = "c_Pn_PP1"
        Me.c_Pn_PP1.Size = New System.Drawing.Size(89, 30)
        Me.c_Pn_PP1.TabIndex = 31
        '
        'c_Bt_PP1
        '
        Me.c_Bt_PP1.BackColor = System.Drawing.Color.Coral
        Me.c_Bt_PP1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_PP1.Location = New System.Drawing.Point(6, 4)
        Me.c_Bt_PP1.Name = "c_Bt_PP1"
        Me.c_Bt_PP1.Size = New System.Drawing.Size(78, 23)
        Me.c_Bt_PP1.TabIndex = 29
        Me.c_Bt_PP1.Text = "Эскиз 1"
        Me.c_Bt_PP1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(67, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 20)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "р=700х400"
        '
        'c_bt_DelPic_1
        '
        Me.c_bt_DelPic_1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_DelPic_1.Location = New System.Drawing.Point(197, 133)
        Me.c_bt_DelPic_1.Name = "c_bt_DelPic_1"
        Me.c_bt_DelPic_1.Size = New System.Drawing.Size(38, 23)
        Me.c_bt_DelPic_1.TabIndex = 26
        Me.c_bt_DelPic_1.Text = "-"
        Me.c_bt_DelPic_1.UseVisualStyleBackColor = True
        '
        'c_bt_NewPic_1
        '
        Me.c_bt_NewPic_1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_NewPic_1.Location = New System.Drawing.Point(6, 133)
        Me.c_bt_NewPic_1.Name = "c_bt_NewPic_1"
        Me.c_bt_NewPic_1.Size = New System.Drawing.Size(37, 23)
        Me.c_bt_NewPic_1.TabIndex = 24
        Me.c_bt_NewPic_1.Text = "+F"
        Me.c_bt_NewPic_1.UseVisualStyleBackColor = True
        '
        'c_bt_SK_sel
        '
        Me.c_bt_SK_sel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SK_sel.Location = New System.Drawing.Point(578, 64)
        Me.c_bt_SK_sel.Name = "c_bt_SK_sel"
        Me.c_bt_SK_sel.Size = New System.Drawing.Size(128, 32)
        Me.c_bt_SK_sel.TabIndex = 23
        Me.c_bt_SK_sel.Text = "выбрать"
        Me.c_bt_SK_sel.UseVisualStyleBackColor = True
        '
        'c_bt_SK_exit
        '
        Me.c_bt_SK_exit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SK_exit.Location = New System.Drawing.Point(578, 16)
        Me.c_bt_SK_exit.Name = "c_bt_SK_exit"
        Me.c_bt_SK_exit.Size = New System.Drawing.Size(128, 27)
        Me.c_bt_SK_exit.TabIndex = 22
        Me.c_bt_SK_exit.Text = "ВЫХОД"
        Me.c_bt_SK_exit.UseVisualStyleBackColor = True
        '
        'c_bt_KrpEdit
        '
        Me.c_bt_KrpEdit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_KrpEdit.Location = New System.Drawing.Point(403, 46)
        Me.c_bt_KrpEdit.Name = "c_bt_KrpEdit"
        Me.c_bt_KrpEdit.Size = New System.Drawing.Size(144, 23)
        Me.c_bt_KrpEdit.TabIndex = 21
        Me.c_bt_KrpEdit.Text = "Изменить"
        Me.c_bt_KrpEdit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Наименование"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Примечание"
        '
        'c_bt_KRP_new
        '
        Me.c_bt_KRP_new.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_KRP_new.Location = New System.Drawing.Point(403, 16)
        Me.c_bt_KRP_new.Name = "c_bt_KRP_new"
        Me.c_bt_KRP_new.Size = New System.Drawing.Size(144, 24)
        Me.c_bt_KRP_new.TabIndex = 18
        Me.c_bt_KRP_new.Text = "Новый"
        Me.c_bt_KRP_new.UseVisualStyleBackColor = True
        '
        'c_tb_skNote
        '
        Me.c_tb_skNote.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_skNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_skNote.Location = New System.Drawing.Point(139, 103)
        Me.c_tb_skNote.Name = "c_tb_skNote"
        Me.c_tb_skNote.Size = New System.Drawing.Size(567, 23)
        Me.c_tb_skNote.TabIndex = 17
        '
        'c_tb_Name_3
        '
        Me.c_tb_Name_3.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_Name_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Name_3.Location = New System.Drawing.Point(139, 74)
        Me.c_tb_Name_3.Name = "c_tb_Name_3"
        Me.c_tb_Name_3.Size = New System.Drawing.Size(232, 23)
        Me.c_tb_Name_3.TabIndex = 16
        '
        'c_tb_Name_2
        '
        Me.c_tb_Name_2.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_Name_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Name_2.Location = New System.Drawing.Point(139, 45)
        Me.c_tb_Name_2.Name = "c_tb_Name_2"
        Me.c_tb_Name_2.Size = New System.Drawing.Size(231, 23)
        Me.c_tb_Name_2.TabIndex = 15
        '
        'c_tb_Name_1
        '
        Me.c_tb_Name_1.BackColor = System.Drawing.Color.LightCyan
        Me.c_tb_Name_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Name_1.Location = New System.Drawing.Point(139, 16)
        Me.c_tb_Name_1.Name = "c_tb_Name_1"
        Me.c_tb_Name_1.Size = New System.Drawing.Size(231, 23)
        Me.c_tb_Name_1.TabIndex = 14
        '
        'c_Pic_b
        '
        Me.c_Pic_b.BackColor = System.Drawing.Color.LightCyan
        Me.c_Pic_b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_b.Location = New System.Drawing.Point(6, 163)
        Me.c_Pic_b.Name = "c_Pic_b"
        Me.c_Pic_b.Size = New System.Drawing.Size(700, 400)
        Me.c_Pic_b.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_Pic_b.TabIndex = 4
        Me.c_Pic_b.TabStop = False
        '
        'frm_SPR_korpus_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Peru
        Me.ClientSize = New System.Drawing.Size(1089, 576)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(1097, 610)
        Me.MinimumSize = New System.Drawing.Size(1097, 610)
        Me.Name = "frm_SPR_korpus_2"
        Me.Text = "СПРАВОЧНИК КОРПУСОВ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.c_Pic_s, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.c_Pn_PP2.ResumeLayout(False)
        Me.c_Pn_PP1.ResumeLayout(False)
        CType(Me.c_Pic_b, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents c_tb_SEARCH As System.Windows.Forms.TextBox
    Friend WithEvents c_LV_KORP As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_BT_ft As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_bt_DelPic_0 As System.Windows.Forms.Button
    Friend WithEvents c_bt_NewPic_0 As System.Windows.Forms.Button
    Friend WithEvents c_Pic_s As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents c_Pic_b As System.Windows.Forms.PictureBox
    Friend WithEvents c_tb_skNote As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_Name_3 As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_Name_2 As System.Windows.Forms.TextBox
    Friend WithEvents c_tb_Name_1 As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_KRP_new As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents c_bt_SK_sel As System.Windows.Forms.Button
    Friend WithEvents c_bt_SK_exit As System.Windows.Forms.Button
    Friend WithEvents c_bt_KrpEdit As System.Windows.Forms.Button
    Friend WithEvents c_Pn_PP2 As System.Windows.Forms.Panel
    Friend WithEvents c_Bt_PP2 As System.Windows.Forms.Button
    Friend WithEvents c_Pn_PP1 As System.Windows.Forms.Panel
    Friend WithEvents c_Bt_PP1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents c_bt_DelPic_1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_NewPic_1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_KrpDel As System.Windows.Forms.Button
    Friend WithEvents c_Lb_FNs As System.Windows.Forms.Label
    Friend WithEvents c_Lb_FNb As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
