Partial Class frm1
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_2_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_3_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_3_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_3_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Munu_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.c_gb_Kat = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_tb_Tree1 = New System.Windows.Forms.TextBox()
        Me.c_tb_Tree2 = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.c_tv_1 = New System.Windows.Forms.TreeView()
        Me.c_CM_tree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KM_TR_new = New System.Windows.Forms.ToolStripMenuItem()
        Me.KM_TR_edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.KM_TR_del = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_tv_2 = New System.Windows.Forms.TreeView()
        Me.c_gb_Elem = New System.Windows.Forms.GroupBox()
        Me.c_lb_DBV = New System.Windows.Forms.Label()
        Me.c_Bt_El_Delete = New System.Windows.Forms.Button()
        Me.c_Bt_El_add = New System.Windows.Forms.Button()
        Me.c_bt_P8 = New System.Windows.Forms.Button()
        Me.c_bt_P7 = New System.Windows.Forms.Button()
        Me.c_BT_ft = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_bt_P_next = New System.Windows.Forms.Button()
        Me.c_bt_P6 = New System.Windows.Forms.Button()
        Me.c_bt_P5 = New System.Windows.Forms.Button()
        Me.c_bt_P4 = New System.Windows.Forms.Button()
        Me.c_bt_P3 = New System.Windows.Forms.Button()
        Me.c_bt_P_Back = New System.Windows.Forms.Button()
        Me.c_bt_P1 = New System.Windows.Forms.Button()
        Me.c_bt_P2 = New System.Windows.Forms.Button()
        Me.c_tb_Elem1 = New System.Windows.Forms.TextBox()
        Me.c_LV_elem = New System.Windows.Forms.ListView()
        Me.c_gb_Detal = New System.Windows.Forms.GroupBox()
        Me.c_Bt_Det_cnt = New System.Windows.Forms.Button()
        Me.c_Bt_Det_Do = New System.Windows.Forms.Button()
        Me.c_Bt_Det_Delete = New System.Windows.Forms.Button()
        Me.c_Bt_Det_Add = New System.Windows.Forms.Button()
        Me.c_LV_det = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c_TP_DET = New System.Windows.Forms.TabControl()
        Me.t_TPD_1 = New System.Windows.Forms.TabPage()
        Me.c_Bt_Det_Gurnal = New System.Windows.Forms.Button()
        Me.c_Bt_UD2 = New System.Windows.Forms.Button()
        Me.c_Bt_UD1 = New System.Windows.Forms.Button()
        Me.c_LV_det_sved = New System.Windows.Forms.ListView()
        Me.t_TPD_5 = New System.Windows.Forms.TabPage()
        Me.c_rt_DET_text = New System.Windows.Forms.RichTextBox()
        Me.t_TPD_2 = New System.Windows.Forms.TabPage()
        Me.c_lb_KRP_name = New System.Windows.Forms.Label()
        Me.c_bt_KRP_sel = New System.Windows.Forms.Button()
        Me.c_pb_KRP = New System.Windows.Forms.PictureBox()
        Me.t_TPD_4 = New System.Windows.Forms.TabPage()
        Me.c_bt_DF0 = New System.Windows.Forms.Button()
        Me.c_bt_DF3 = New System.Windows.Forms.Button()
        Me.c_bt_DF_del = New System.Windows.Forms.Button()
        Me.c_bt_DF_add = New System.Windows.Forms.Button()
        Me.c_txt_DF_note = New System.Windows.Forms.TextBox()
        Me.c_bt_DF2 = New System.Windows.Forms.Button()
        Me.c_bt_DF1 = New System.Windows.Forms.Button()
        Me.c_Pic_DF = New System.Windows.Forms.PictureBox()
        Me.c_TP_EL = New System.Windows.Forms.TabControl()
        Me.t_TPE_1 = New System.Windows.Forms.TabPage()
        Me.c_rt_EL_text = New System.Windows.Forms.RichTextBox()
        Me.c_Bt_UE2 = New System.Windows.Forms.Button()
        Me.c_Bt_UE1 = New System.Windows.Forms.Button()
        Me.c_LV_el_sved = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.t_TPE_2 = New System.Windows.Forms.TabPage()
        Me.c_bt_SH0 = New System.Windows.Forms.Button()
        Me.c_bt_SH4 = New System.Windows.Forms.Button()
        Me.c_bt_SH_sel = New System.Windows.Forms.Button()
        Me.c_bt_SH_del = New System.Windows.Forms.Button()
        Me.c_bt_SH_add = New System.Windows.Forms.Button()
        Me.c_txt_SH_note = New System.Windows.Forms.TextBox()
        Me.c_bt_SH3 = New System.Windows.Forms.Button()
        Me.c_bt_SH2 = New System.Windows.Forms.Button()
        Me.c_bt_SH1 = New System.Windows.Forms.Button()
        Me.c_Pic_SH = New System.Windows.Forms.PictureBox()
        Me.t_TPE_3 = New System.Windows.Forms.TabPage()
        Me.c_bt_el_sv_add = New System.Windows.Forms.Button()
        Me.c_bt_el_sv_del = New System.Windows.Forms.Button()
        Me.c_LV_el_sv = New System.Windows.Forms.ListView()
        Me.t_TPE_4 = New System.Windows.Forms.TabPage()
        Me.c_bt_el_file_sel = New System.Windows.Forms.Button()
        Me.c_bt_el_WWW_add = New System.Windows.Forms.Button()
        Me.c_bt_el_File_del = New System.Windows.Forms.Button()
        Me.c_bt_el_File_add = New System.Windows.Forms.Button()
        Me.c_tb_FileNote = New System.Windows.Forms.TextBox()
        Me.c_LV_el_files = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.c_CBox4 = New System.Windows.Forms.CheckBox()
        Me.c_CBox3 = New System.Windows.Forms.CheckBox()
        Me.c_CBox1 = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.c_gb_Kat.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.c_CM_tree.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.c_gb_Elem.SuspendLayout()
        Me.c_gb_Detal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.c_TP_DET.SuspendLayout()
        Me.t_TPD_1.SuspendLayout()
        Me.t_TPD_5.SuspendLayout()
        Me.t_TPD_2.SuspendLayout()
        CType(Me.c_pb_KRP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.t_TPD_4.SuspendLayout()
        CType(Me.c_Pic_DF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.c_TP_EL.SuspendLayout()
        Me.t_TPE_1.SuspendLayout()
        Me.t_TPE_2.SuspendLayout()
        CType(Me.c_Pic_SH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.t_TPE_3.SuspendLayout()
        Me.t_TPE_4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_2_0, Me.Menu_3_0, Me.Munu_exit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1042, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_2_0
        '
        Me.Menu_2_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_2_1, Me.menu_2_2, Me.menu_2_3, Me.menu_2_4, Me.menu_2_5, Me.menu_2_6, Me.menu_2_7, Me.menu_2_8})
        Me.Menu_2_0.Name = "Menu_2_0"
        Me.Menu_2_0.Size = New System.Drawing.Size(95, 20)
        Me.Menu_2_0.Text = "СПРАВОЧНИКИ"
        '
        'menu_2_1
        '
        Me.menu_2_1.Name = "menu_2_1"
        Me.menu_2_1.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_1.Text = "Справочник корпусов"
        '
        'menu_2_2
        '
        Me.menu_2_2.Name = "menu_2_2"
        Me.menu_2_2.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_2.Text = "Маркер элементов 1"
        '
        'menu_2_3
        '
        Me.menu_2_3.Name = "menu_2_3"
        Me.menu_2_3.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_3.Text = "Маркер элементов 2"
        '
        'menu_2_4
        '
        Me.menu_2_4.Name = "menu_2_4"
        Me.menu_2_4.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_4.Text = "Маркер деталей 1"
        '
        'menu_2_5
        '
        Me.menu_2_5.Name = "menu_2_5"
        Me.menu_2_5.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_5.Text = "Маркер деталей 2"
        '
        'menu_2_6
        '
        Me.menu_2_6.Name = "menu_2_6"
        Me.menu_2_6.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_6.Text = "Свойства "
        '
        'menu_2_7
        '
        Me.menu_2_7.Name = "menu_2_7"
        Me.menu_2_7.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_7.Text = "Группы свойств"
        '
        'menu_2_8
        '
        Me.menu_2_8.Name = "menu_2_8"
        Me.menu_2_8.Size = New System.Drawing.Size(196, 22)
        Me.menu_2_8.Text = "Единицы измерения"
        '
        'Menu_3_0
        '
        Me.Menu_3_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_3_1, Me.Menu_3_2})
        Me.Menu_3_0.Name = "Menu_3_0"
        Me.Menu_3_0.Size = New System.Drawing.Size(66, 20)
        Me.Menu_3_0.Text = "СПРАВКА"
        '
        'Menu_3_1
        '
        Me.Menu_3_1.Name = "Menu_3_1"
        Me.Menu_3_1.Size = New System.Drawing.Size(152, 22)
        Me.Menu_3_1.Text = "Инструкция"
        '
        'Menu_3_2
        '
        Me.Menu_3_2.Name = "Menu_3_2"
        Me.Menu_3_2.Size = New System.Drawing.Size(152, 22)
        Me.Menu_3_2.Text = "О программе"
        '
        'Munu_exit
        '
        Me.Munu_exit.Name = "Munu_exit"
        Me.Munu_exit.Size = New System.Drawing.Size(55, 20)
        Me.Munu_exit.Text = "ВЫХОД"
        '
        'c_gb_Kat
        '
        Me.c_gb_Kat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_gb_Kat.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Kat.Controls.Add(Me.Label5)
        Me.c_gb_Kat.Controls.Add(Me.Label1)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_Tree1)
        Me.c_gb_Kat.Controls.Add(Me.c_tb_Tree2)
        Me.c_gb_Kat.Controls.Add(Me.TabControl1)
        Me.c_gb_Kat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Kat.Location = New System.Drawing.Point(4, 30)
        Me.c_gb_Kat.Name = "c_gb_Kat"
        Me.c_gb_Kat.Size = New System.Drawing.Size(253, 403)
        Me.c_gb_Kat.TabIndex = 1
        Me.c_gb_Kat.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 14)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "М"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "К"
        '
        'c_tb_Tree1
        '
        Me.c_tb_Tree1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_tb_Tree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Tree1.Location = New System.Drawing.Point(25, 15)
        Me.c_tb_Tree1.Name = "c_tb_Tree1"
        Me.c_tb_Tree1.ReadOnly = True
        Me.c_tb_Tree1.Size = New System.Drawing.Size(218, 22)
        Me.c_tb_Tree1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.c_tb_Tree1, "КАТЕГОРИЯ")
        '
        'c_tb_Tree2
        '
        Me.c_tb_Tree2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_tb_Tree2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Tree2.Location = New System.Drawing.Point(25, 40)
        Me.c_tb_Tree2.Name = "c_tb_Tree2"
        Me.c_tb_Tree2.ReadOnly = True
        Me.c_tb_Tree2.Size = New System.Drawing.Size(218, 22)
        Me.c_tb_Tree2.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.c_tb_Tree2, "МЕСТО")
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(7, 68)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 329)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Tan
        Me.TabPage1.Controls.Add(Me.c_tv_1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(232, 302)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Категории"
        '
        'c_tv_1
        '
        Me.c_tv_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_tv_1.BackColor = System.Drawing.Color.Snow
        Me.c_tv_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tv_1.ContextMenuStrip = Me.c_CM_tree
        Me.c_tv_1.Location = New System.Drawing.Point(3, 3)
        Me.c_tv_1.Name = "c_tv_1"
        Me.c_tv_1.Size = New System.Drawing.Size(225, 293)
        Me.c_tv_1.TabIndex = 1
        '
        'c_CM_tree
        '
        Me.c_CM_tree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KM_TR_new, Me.KM_TR_edit, Me.KM_TR_del})
        Me.c_CM_tree.Name = "c_CM_tree"
        Me.c_CM_tree.Size = New System.Drawing.Size(166, 70)
        '
        'KM_TR_new
        '
        Me.KM_TR_new.Name = "KM_TR_new"
        Me.KM_TR_new.Size = New System.Drawing.Size(165, 22)
        Me.KM_TR_new.Text = "Нов. Категория"
        '
        'KM_TR_edit
        '
        Me.KM_TR_edit.Name = "KM_TR_edit"
        Me.KM_TR_edit.Size = New System.Drawing.Size(165, 22)
        Me.KM_TR_edit.Text = "Изменить"
        '
        'KM_TR_del
        '
        Me.KM_TR_del.Name = "KM_TR_del"
        Me.KM_TR_del.Size = New System.Drawing.Size(165, 22)
        Me.KM_TR_del.Text = "Удалить"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Tan
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.c_tv_2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(232, 302)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Место"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 14)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Влияет на количество деталей"
        '
        'c_tv_2
        '
        Me.c_tv_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_tv_2.BackColor = System.Drawing.Color.Snow
        Me.c_tv_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tv_2.ContextMenuStrip = Me.c_CM_tree
        Me.c_tv_2.Location = New System.Drawing.Point(3, 26)
        Me.c_tv_2.Name = "c_tv_2"
        Me.c_tv_2.Size = New System.Drawing.Size(223, 270)
        Me.c_tv_2.TabIndex = 2
        '
        'c_gb_Elem
        '
        Me.c_gb_Elem.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.c_gb_Elem.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Elem.Controls.Add(Me.c_lb_DBV)
        Me.c_gb_Elem.Controls.Add(Me.c_Bt_El_Delete)
        Me.c_gb_Elem.Controls.Add(Me.c_Bt_El_add)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P8)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P7)
        Me.c_gb_Elem.Controls.Add(Me.c_BT_ft)
        Me.c_gb_Elem.Controls.Add(Me.Label2)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P_next)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P6)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P5)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P4)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P3)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P_Back)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P1)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P2)
        Me.c_gb_Elem.Controls.Add(Me.c_tb_Elem1)
        Me.c_gb_Elem.Controls.Add(Me.c_LV_elem)
        Me.c_gb_Elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Elem.Location = New System.Drawing.Point(263, 30)
        Me.c_gb_Elem.Name = "c_gb_Elem"
        Me.c_gb_Elem.Size = New System.Drawing.Size(428, 349)
        Me.c_gb_Elem.TabIndex = 2
        Me.c_gb_Elem.TabStop = False
        Me.c_gb_Elem.Text = "ЕЛЕМЕНТЫ"
        '
        'c_lb_DBV
        '
        Me.c_lb_DBV.AutoSize = True
        Me.c_lb_DBV.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DBV.Location = New System.Drawing.Point(382, 15)
        Me.c_lb_DBV.Name = "c_lb_DBV"
        Me.c_lb_DBV.Size = New System.Drawing.Size(22, 13)
        Me.c_lb_DBV.TabIndex = 24
        Me.c_lb_DBV.Text = "---"
        '
        'c_Bt_El_Delete
        '
        Me.c_Bt_El_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_El_Delete.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_El_Delete.Location = New System.Drawing.Point(396, 41)
        Me.c_Bt_El_Delete.Name = "c_Bt_El_Delete"
        Me.c_Bt_El_Delete.Size = New System.Drawing.Size(26, 22)
        Me.c_Bt_El_Delete.TabIndex = 23
        Me.c_Bt_El_Delete.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_Bt_El_Delete, "удалить")
        Me.c_Bt_El_Delete.UseVisualStyleBackColor = True
        '
        'c_Bt_El_add
        '
        Me.c_Bt_El_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_El_add.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_El_add.Location = New System.Drawing.Point(364, 41)
        Me.c_Bt_El_add.Name = "c_Bt_El_add"
        Me.c_Bt_El_add.Size = New System.Drawing.Size(26, 22)
        Me.c_Bt_El_add.TabIndex = 22
        Me.c_Bt_El_add.Text = "+"
        Me.ToolTip1.SetToolTip(Me.c_Bt_El_add, "добавить")
        Me.c_Bt_El_add.UseVisualStyleBackColor = True
        '
        'c_bt_P8
        '
        Me.c_bt_P8.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P8.Location = New System.Drawing.Point(274, 41)
        Me.c_bt_P8.Name = "c_bt_P8"
        Me.c_bt_P8.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P8.TabIndex = 21
        Me.c_bt_P8.Text = "8"
        Me.c_bt_P8.UseVisualStyleBackColor = False
        '
        'c_bt_P7
        '
        Me.c_bt_P7.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P7.Location = New System.Drawing.Point(241, 41)
        Me.c_bt_P7.Name = "c_bt_P7"
        Me.c_bt_P7.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P7.TabIndex = 20
        Me.c_bt_P7.Text = "7"
        Me.c_bt_P7.UseVisualStyleBackColor = False
        '
        'c_BT_ft
        '
        Me.c_BT_ft.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_ft.Location = New System.Drawing.Point(250, 15)
        Me.c_BT_ft.Name = "c_BT_ft"
        Me.c_BT_ft.Size = New System.Drawing.Size(82, 22)
        Me.c_BT_ft.TabIndex = 19
        Me.c_BT_ft.Text = "откл."
        Me.ToolTip1.SetToolTip(Me.c_BT_ft, "текстовый фильтр.  ВКЛ\ОТКЛ")
        Me.c_BT_ft.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 14)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Текст.фильтр"
        '
        'c_bt_P_next
        '
        Me.c_bt_P_next.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P_next.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P_next.Location = New System.Drawing.Point(314, 41)
        Me.c_bt_P_next.Name = "c_bt_P_next"
        Me.c_bt_P_next.Size = New System.Drawing.Size(30, 22)
        Me.c_bt_P_next.TabIndex = 17
        Me.c_bt_P_next.Text = ">"
        Me.ToolTip1.SetToolTip(Me.c_bt_P_next, "ЕЩЁ")
        Me.c_bt_P_next.UseVisualStyleBackColor = False
        '
        'c_bt_P6
        '
        Me.c_bt_P6.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P6.Location = New System.Drawing.Point(208, 41)
        Me.c_bt_P6.Name = "c_bt_P6"
        Me.c_bt_P6.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P6.TabIndex = 16
        Me.c_bt_P6.Text = "6"
        Me.c_bt_P6.UseVisualStyleBackColor = False
        '
        'c_bt_P5
        '
        Me.c_bt_P5.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P5.Location = New System.Drawing.Point(175, 41)
        Me.c_bt_P5.Name = "c_bt_P5"
        Me.c_bt_P5.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P5.TabIndex = 15
        Me.c_bt_P5.Text = "5"
        Me.c_bt_P5.UseVisualStyleBackColor = False
        '
        'c_bt_P4
        '
        Me.c_bt_P4.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P4.Location = New System.Drawing.Point(142, 41)
        Me.c_bt_P4.Name = "c_bt_P4"
        Me.c_bt_P4.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P4.TabIndex = 14
        Me.c_bt_P4.Text = "4"
        Me.c_bt_P4.UseVisualStyleBackColor = False
        '
        'c_bt_P3
        '
        Me.c_bt_P3.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P3.Location = New System.Drawing.Point(109, 41)
        Me.c_bt_P3.Name = "c_bt_P3"
        Me.c_bt_P3.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P3.TabIndex = 13
        Me.c_bt_P3.Text = "3"
        Me.c_bt_P3.UseVisualStyleBackColor = False
        '
        'c_bt_P_Back
        '
        Me.c_bt_P_Back.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P_Back.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P_Back.Location = New System.Drawing.Point(8, 41)
        Me.c_bt_P_Back.Name = "c_bt_P_Back"
        Me.c_bt_P_Back.Size = New System.Drawing.Size(30, 22)
        Me.c_bt_P_Back.TabIndex = 12
        Me.c_bt_P_Back.Text = "<"
        Me.c_bt_P_Back.UseVisualStyleBackColor = False
        '
        'c_bt_P1
        '
        Me.c_bt_P1.BackColor = System.Drawing.Color.Yellow
        Me.c_bt_P1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P1.Location = New System.Drawing.Point(43, 41)
        Me.c_bt_P1.Name = "c_bt_P1"
        Me.c_bt_P1.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P1.TabIndex = 11
        Me.c_bt_P1.Text = "1"
        Me.c_bt_P1.UseVisualStyleBackColor = False
        '
        'c_bt_P2
        '
        Me.c_bt_P2.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P2.Location = New System.Drawing.Point(76, 41)
        Me.c_bt_P2.Name = "c_bt_P2"
        Me.c_bt_P2.Size = New System.Drawing.Size(34, 22)
        Me.c_bt_P2.TabIndex = 10
        Me.c_bt_P2.Text = "2"
        Me.c_bt_P2.UseVisualStyleBackColor = False
        '
        'c_tb_Elem1
        '
        Me.c_tb_Elem1.BackColor = System.Drawing.Color.Honeydew
        Me.c_tb_Elem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Elem1.Location = New System.Drawing.Point(99, 15)
        Me.c_tb_Elem1.Name = "c_tb_Elem1"
        Me.c_tb_Elem1.Size = New System.Drawing.Size(145, 22)
        Me.c_tb_Elem1.TabIndex = 9
        '
        'c_LV_elem
        '
        Me.c_LV_elem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_elem.BackColor = System.Drawing.Color.Snow
        Me.c_LV_elem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_elem.GridLines = True
        Me.c_LV_elem.HideSelection = False
        Me.c_LV_elem.Location = New System.Drawing.Point(4, 68)
        Me.c_LV_elem.MultiSelect = False
        Me.c_LV_elem.Name = "c_LV_elem"
        Me.c_LV_elem.Size = New System.Drawing.Size(418, 275)
        Me.c_LV_elem.TabIndex = 0
        Me.c_LV_elem.UseCompatibleStateImageBehavior = False
        '
        'c_gb_Detal
        '
        Me.c_gb_Detal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.c_gb_Detal.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Detal.Controls.Add(Me.c_Bt_Det_cnt)
        Me.c_gb_Detal.Controls.Add(Me.c_Bt_Det_Do)
        Me.c_gb_Detal.Controls.Add(Me.c_Bt_Det_Delete)
        Me.c_gb_Detal.Controls.Add(Me.c_Bt_Det_Add)
        Me.c_gb_Detal.Controls.Add(Me.c_LV_det)
        Me.c_gb_Detal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Detal.Location = New System.Drawing.Point(263, 385)
        Me.c_gb_Detal.Name = "c_gb_Detal"
        Me.c_gb_Detal.Size = New System.Drawing.Size(428, 195)
        Me.c_gb_Detal.TabIndex = 3
        Me.c_gb_Detal.TabStop = False
        Me.c_gb_Detal.Text = "ДЕТАЛИ (пакеты)"
        '
        'c_Bt_Det_cnt
        '
        Me.c_Bt_Det_cnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_Det_cnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Det_cnt.Location = New System.Drawing.Point(4, 13)
        Me.c_Bt_Det_cnt.Name = "c_Bt_Det_cnt"
        Me.c_Bt_Det_cnt.Size = New System.Drawing.Size(90, 22)
        Me.c_Bt_Det_cnt.TabIndex = 37
        Me.c_Bt_Det_cnt.Text = "Количество"
        Me.ToolTip1.SetToolTip(Me.c_Bt_Det_cnt, "Расход\Доход  деталей")
        Me.c_Bt_Det_cnt.UseVisualStyleBackColor = True
        '
        'c_Bt_Det_Do
        '
        Me.c_Bt_Det_Do.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_Det_Do.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Det_Do.Location = New System.Drawing.Point(99, 13)
        Me.c_Bt_Det_Do.Name = "c_Bt_Det_Do"
        Me.c_Bt_Det_Do.Size = New System.Drawing.Size(100, 22)
        Me.c_Bt_Det_Do.TabIndex = 35
        Me.c_Bt_Det_Do.Text = "Переложить"
        Me.ToolTip1.SetToolTip(Me.c_Bt_Det_Do, "Переложить часть(все) деталей в другое место. Разъеденить детали.")
        Me.c_Bt_Det_Do.UseVisualStyleBackColor = True
        '
        'c_Bt_Det_Delete
        '
        Me.c_Bt_Det_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_Det_Delete.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Det_Delete.Location = New System.Drawing.Point(396, 13)
        Me.c_Bt_Det_Delete.Name = "c_Bt_Det_Delete"
        Me.c_Bt_Det_Delete.Size = New System.Drawing.Size(26, 22)
        Me.c_Bt_Det_Delete.TabIndex = 25
        Me.c_Bt_Det_Delete.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_Bt_Det_Delete, "удалить")
        Me.c_Bt_Det_Delete.UseVisualStyleBackColor = True
        '
        'c_Bt_Det_Add
        '
        Me.c_Bt_Det_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_Det_Add.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Det_Add.Location = New System.Drawing.Point(364, 13)
        Me.c_Bt_Det_Add.Name = "c_Bt_Det_Add"
        Me.c_Bt_Det_Add.Size = New System.Drawing.Size(26, 22)
        Me.c_Bt_Det_Add.TabIndex = 24
        Me.c_Bt_Det_Add.Text = "+"
        Me.ToolTip1.SetToolTip(Me.c_Bt_Det_Add, "добавить")
        Me.c_Bt_Det_Add.UseVisualStyleBackColor = True
        '
        'c_LV_det
        '
        Me.c_LV_det.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_det.BackColor = System.Drawing.Color.Snow
        Me.c_LV_det.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_det.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_det.HideSelection = False
        Me.c_LV_det.Location = New System.Drawing.Point(4, 38)
        Me.c_LV_det.Name = "c_LV_det"
        Me.c_LV_det.Size = New System.Drawing.Size(418, 151)
        Me.c_LV_det.TabIndex = 1
        Me.c_LV_det.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox1.Controls.Add(Me.c_TP_DET)
        Me.GroupBox1.Controls.Add(Me.c_TP_EL)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(697, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(338, 550)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ПРОСМОТР"
        '
        'c_TP_DET
        '
        Me.c_TP_DET.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_TP_DET.Controls.Add(Me.t_TPD_1)
        Me.c_TP_DET.Controls.Add(Me.t_TPD_5)
        Me.c_TP_DET.Controls.Add(Me.t_TPD_2)
        Me.c_TP_DET.Controls.Add(Me.t_TPD_4)
        Me.c_TP_DET.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_TP_DET.Location = New System.Drawing.Point(6, 289)
        Me.c_TP_DET.Name = "c_TP_DET"
        Me.c_TP_DET.SelectedIndex = 0
        Me.c_TP_DET.Size = New System.Drawing.Size(327, 253)
        Me.c_TP_DET.TabIndex = 1
        '
        't_TPD_1
        '
        Me.t_TPD_1.BackColor = System.Drawing.Color.Tan
        Me.t_TPD_1.Controls.Add(Me.c_Bt_Det_Gurnal)
        Me.t_TPD_1.Controls.Add(Me.c_Bt_UD2)
        Me.t_TPD_1.Controls.Add(Me.c_Bt_UD1)
        Me.t_TPD_1.Controls.Add(Me.c_LV_det_sved)
        Me.t_TPD_1.Location = New System.Drawing.Point(4, 23)
        Me.t_TPD_1.Name = "t_TPD_1"
        Me.t_TPD_1.Padding = New System.Windows.Forms.Padding(3)
        Me.t_TPD_1.Size = New System.Drawing.Size(319, 226)
        Me.t_TPD_1.TabIndex = 1
        Me.t_TPD_1.Text = "Сведения"
        '
        'c_Bt_Det_Gurnal
        '
        Me.c_Bt_Det_Gurnal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_Det_Gurnal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_Det_Gurnal.Location = New System.Drawing.Point(9, 198)
        Me.c_Bt_Det_Gurnal.Name = "c_Bt_Det_Gurnal"
        Me.c_Bt_Det_Gurnal.Size = New System.Drawing.Size(100, 22)
        Me.c_Bt_Det_Gurnal.TabIndex = 36
        Me.c_Bt_Det_Gurnal.Text = "Журнал"
        Me.ToolTip1.SetToolTip(Me.c_Bt_Det_Gurnal, "Просмотр журнала.")
        Me.c_Bt_Det_Gurnal.UseVisualStyleBackColor = True
        '
        'c_Bt_UD2
        '
        Me.c_Bt_UD2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_UD2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_UD2.Location = New System.Drawing.Point(269, 198)
        Me.c_Bt_UD2.Name = "c_Bt_UD2"
        Me.c_Bt_UD2.Size = New System.Drawing.Size(46, 22)
        Me.c_Bt_UD2.TabIndex = 11
        Me.c_Bt_UD2.Text = "М 2"
        Me.ToolTip1.SetToolTip(Me.c_Bt_UD2, "МАРКЕР 2")
        Me.c_Bt_UD2.UseVisualStyleBackColor = True
        '
        'c_Bt_UD1
        '
        Me.c_Bt_UD1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_UD1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_Bt_UD1.Location = New System.Drawing.Point(205, 198)
        Me.c_Bt_UD1.Name = "c_Bt_UD1"
        Me.c_Bt_UD1.Size = New System.Drawing.Size(46, 22)
        Me.c_Bt_UD1.TabIndex = 10
        Me.c_Bt_UD1.Text = "М 1"
        Me.ToolTip1.SetToolTip(Me.c_Bt_UD1, "МАРКЕР 1")
        Me.c_Bt_UD1.UseVisualStyleBackColor = True
        '
        'c_LV_det_sved
        '
        Me.c_LV_det_sved.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_det_sved.BackColor = System.Drawing.Color.Beige
        Me.c_LV_det_sved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_det_sved.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_det_sved.GridLines = True
        Me.c_LV_det_sved.HideSelection = False
        Me.c_LV_det_sved.Location = New System.Drawing.Point(3, 3)
        Me.c_LV_det_sved.MultiSelect = False
        Me.c_LV_det_sved.Name = "c_LV_det_sved"
        Me.c_LV_det_sved.Size = New System.Drawing.Size(312, 189)
        Me.c_LV_det_sved.TabIndex = 8
        Me.c_LV_det_sved.UseCompatibleStateImageBehavior = False
        '
        't_TPD_5
        '
        Me.t_TPD_5.BackColor = System.Drawing.Color.Tan
        Me.t_TPD_5.Controls.Add(Me.c_rt_DET_text)
        Me.t_TPD_5.Location = New System.Drawing.Point(4, 23)
        Me.t_TPD_5.Name = "t_TPD_5"
        Me.t_TPD_5.Size = New System.Drawing.Size(319, 226)
        Me.t_TPD_5.TabIndex = 5
        Me.t_TPD_5.Text = "Заметка"
        '
        'c_rt_DET_text
        '
        Me.c_rt_DET_text.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_rt_DET_text.BackColor = System.Drawing.Color.Snow
        Me.c_rt_DET_text.Location = New System.Drawing.Point(3, 3)
        Me.c_rt_DET_text.Name = "c_rt_DET_text"
        Me.c_rt_DET_text.ReadOnly = True
        Me.c_rt_DET_text.Size = New System.Drawing.Size(312, 220)
        Me.c_rt_DET_text.TabIndex = 0
        Me.c_rt_DET_text.Text = ""
        '
        't_TPD_2
        '
        Me.t_TPD_2.BackColor = System.Drawing.Color.Tan
        Me.t_TPD_2.Controls.Add(Me.c_lb_KRP_name)
        Me.t_TPD_2.Controls.Add(Me.c_bt_KRP_sel)
        Me.t_TPD_2.Controls.Add(Me.c_pb_KRP)
        Me.t_TPD_2.Location = New System.Drawing.Point(4, 23)
        Me.t_TPD_2.Name = "t_TPD_2"
        Me.t_TPD_2.Size = New System.Drawing.Size(319, 226)
        Me.t_TPD_2.TabIndex = 2
        Me.t_TPD_2.Text = "Корпус"
        '
        'c_lb_KRP_name
        '
        Me.c_lb_KRP_name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_lb_KRP_name.BackColor = System.Drawing.Color.Snow
        Me.c_lb_KRP_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_KRP_name.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_KRP_name.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.c_lb_KRP_name.Location = New System.Drawing.Point(6, 5)
        Me.c_lb_KRP_name.Name = "c_lb_KRP_name"
        Me.c_lb_KRP_name.Size = New System.Drawing.Size(257, 26)
        Me.c_lb_KRP_name.TabIndex = 14
        Me.c_lb_KRP_name.Text = "Label1"
        Me.c_lb_KRP_name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'c_bt_KRP_sel
        '
        Me.c_bt_KRP_sel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_KRP_sel.Location = New System.Drawing.Point(281, 9)
        Me.c_bt_KRP_sel.Name = "c_bt_KRP_sel"
        Me.c_bt_KRP_sel.Size = New System.Drawing.Size(34, 19)
        Me.c_bt_KRP_sel.TabIndex = 13
        Me.c_bt_KRP_sel.Text = "..."
        Me.ToolTip1.SetToolTip(Me.c_bt_KRP_sel, "выбрать корпус из справочника")
        Me.c_bt_KRP_sel.UseVisualStyleBackColor = True
        '
        'c_pb_KRP
        '
        Me.c_pb_KRP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_pb_KRP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.c_pb_KRP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_pb_KRP.Location = New System.Drawing.Point(3, 37)
        Me.c_pb_KRP.Name = "c_pb_KRP"
        Me.c_pb_KRP.Size = New System.Drawing.Size(312, 186)
        Me.c_pb_KRP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_pb_KRP.TabIndex = 1
        Me.c_pb_KRP.TabStop = False
        '
        't_TPD_4
        '
        Me.t_TPD_4.BackColor = System.Drawing.Color.Tan
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF0)
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF3)
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF_del)
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF_add)
        Me.t_TPD_4.Controls.Add(Me.c_txt_DF_note)
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF2)
        Me.t_TPD_4.Controls.Add(Me.c_bt_DF1)
        Me.t_TPD_4.Controls.Add(Me.c_Pic_DF)
        Me.t_TPD_4.Location = New System.Drawing.Point(4, 23)
        Me.t_TPD_4.Name = "t_TPD_4"
        Me.t_TPD_4.Size = New System.Drawing.Size(319, 226)
        Me.t_TPD_4.TabIndex = 4
        Me.t_TPD_4.Text = "Фото"
        '
        'c_bt_DF0
        '
        Me.c_bt_DF0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF0.BackColor = System.Drawing.Color.Tan
        Me.c_bt_DF0.Location = New System.Drawing.Point(286, 9)
        Me.c_bt_DF0.Name = "c_bt_DF0"
        Me.c_bt_DF0.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_DF0.TabIndex = 26
        Me.c_bt_DF0.Text = "X"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF0, "рисунок 3")
        Me.c_bt_DF0.UseVisualStyleBackColor = False
        '
        'c_bt_DF3
        '
        Me.c_bt_DF3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF3.BackColor = System.Drawing.Color.Tan
        Me.c_bt_DF3.Location = New System.Drawing.Point(286, 86)
        Me.c_bt_DF3.Name = "c_bt_DF3"
        Me.c_bt_DF3.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_DF3.TabIndex = 25
        Me.c_bt_DF3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF3, "рисунок 3")
        Me.c_bt_DF3.UseVisualStyleBackColor = False
        '
        'c_bt_DF_del
        '
        Me.c_bt_DF_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF_del.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_DF_del.Location = New System.Drawing.Point(287, 201)
        Me.c_bt_DF_del.Name = "c_bt_DF_del"
        Me.c_bt_DF_del.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_DF_del.TabIndex = 23
        Me.c_bt_DF_del.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF_del, "удалить")
        Me.c_bt_DF_del.UseVisualStyleBackColor = True
        '
        'c_bt_DF_add
        '
        Me.c_bt_DF_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF_add.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_DF_add.Location = New System.Drawing.Point(287, 145)
        Me.c_bt_DF_add.Name = "c_bt_DF_add"
        Me.c_bt_DF_add.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_DF_add.TabIndex = 22
        Me.c_bt_DF_add.Text = "+"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF_add, "добавить рисунок")
        Me.c_bt_DF_add.UseVisualStyleBackColor = True
        '
        'c_txt_DF_note
        '
        Me.c_txt_DF_note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_txt_DF_note.BackColor = System.Drawing.Color.Snow
        Me.c_txt_DF_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_txt_DF_note.Location = New System.Drawing.Point(3, 2)
        Me.c_txt_DF_note.Name = "c_txt_DF_note"
        Me.c_txt_DF_note.ReadOnly = True
        Me.c_txt_DF_note.Size = New System.Drawing.Size(278, 22)
        Me.c_txt_DF_note.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.c_txt_DF_note, "здесь можно подписать рисунок")
        '
        'c_bt_DF2
        '
        Me.c_bt_DF2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF2.BackColor = System.Drawing.Color.Tan
        Me.c_bt_DF2.Location = New System.Drawing.Point(286, 63)
        Me.c_bt_DF2.Name = "c_bt_DF2"
        Me.c_bt_DF2.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_DF2.TabIndex = 20
        Me.c_bt_DF2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF2, "рисунок 2")
        Me.c_bt_DF2.UseVisualStyleBackColor = False
        '
        'c_bt_DF1
        '
        Me.c_bt_DF1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_DF1.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_DF1.Location = New System.Drawing.Point(286, 40)
        Me.c_bt_DF1.Name = "c_bt_DF1"
        Me.c_bt_DF1.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_DF1.TabIndex = 19
        Me.c_bt_DF1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.c_bt_DF1, "рисунок 1")
        Me.c_bt_DF1.UseVisualStyleBackColor = False
        '
        'c_Pic_DF
        '
        Me.c_Pic_DF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Pic_DF.BackColor = System.Drawing.Color.Beige
        Me.c_Pic_DF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_DF.Location = New System.Drawing.Point(3, 26)
        Me.c_Pic_DF.Name = "c_Pic_DF"
        Me.c_Pic_DF.Size = New System.Drawing.Size(278, 197)
        Me.c_Pic_DF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_Pic_DF.TabIndex = 18
        Me.c_Pic_DF.TabStop = False
        '
        'c_TP_EL
        '
        Me.c_TP_EL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_TP_EL.Controls.Add(Me.t_TPE_1)
        Me.c_TP_EL.Controls.Add(Me.t_TPE_2)
        Me.c_TP_EL.Controls.Add(Me.t_TPE_3)
        Me.c_TP_EL.Controls.Add(Me.t_TPE_4)
        Me.c_TP_EL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_TP_EL.Location = New System.Drawing.Point(5, 18)
        Me.c_TP_EL.Name = "c_TP_EL"
        Me.c_TP_EL.SelectedIndex = 0
        Me.c_TP_EL.Size = New System.Drawing.Size(328, 265)
        Me.c_TP_EL.TabIndex = 0
        '
        't_TPE_1
        '
        Me.t_TPE_1.BackColor = System.Drawing.Color.Tan
        Me.t_TPE_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.t_TPE_1.Controls.Add(Me.c_rt_EL_text)
        Me.t_TPE_1.Controls.Add(Me.c_Bt_UE2)
        Me.t_TPE_1.Controls.Add(Me.c_Bt_UE1)
        Me.t_TPE_1.Controls.Add(Me.c_LV_el_sved)
        Me.t_TPE_1.Controls.Add(Me.Label4)
        Me.t_TPE_1.Location = New System.Drawing.Point(4, 23)
        Me.t_TPE_1.Name = "t_TPE_1"
        Me.t_TPE_1.Padding = New System.Windows.Forms.Padding(3)
        Me.t_TPE_1.Size = New System.Drawing.Size(320, 238)
        Me.t_TPE_1.TabIndex = 1
        Me.t_TPE_1.Text = "Сведения"
        '
        'c_rt_EL_text
        '
        Me.c_rt_EL_text.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_rt_EL_text.BackColor = System.Drawing.Color.Snow
        Me.c_rt_EL_text.Location = New System.Drawing.Point(2, 168)
        Me.c_rt_EL_text.Name = "c_rt_EL_text"
        Me.c_rt_EL_text.ReadOnly = True
        Me.c_rt_EL_text.Size = New System.Drawing.Size(313, 64)
        Me.c_rt_EL_text.TabIndex = 10
        Me.c_rt_EL_text.Text = ""
        '
        'c_Bt_UE2
        '
        Me.c_Bt_UE2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_UE2.Location = New System.Drawing.Point(269, 145)
        Me.c_Bt_UE2.Name = "c_Bt_UE2"
        Me.c_Bt_UE2.Size = New System.Drawing.Size(46, 22)
        Me.c_Bt_UE2.TabIndex = 9
        Me.c_Bt_UE2.Text = "М 2"
        Me.ToolTip1.SetToolTip(Me.c_Bt_UE2, "МАРКЕР 2")
        Me.c_Bt_UE2.UseVisualStyleBackColor = True
        '
        'c_Bt_UE1
        '
        Me.c_Bt_UE1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Bt_UE1.Location = New System.Drawing.Point(205, 145)
        Me.c_Bt_UE1.Name = "c_Bt_UE1"
        Me.c_Bt_UE1.Size = New System.Drawing.Size(46, 22)
        Me.c_Bt_UE1.TabIndex = 8
        Me.c_Bt_UE1.Text = "М 1"
        Me.ToolTip1.SetToolTip(Me.c_Bt_UE1, "МАРКЕР 1")
        Me.c_Bt_UE1.UseVisualStyleBackColor = True
        '
        'c_LV_el_sved
        '
        Me.c_LV_el_sved.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_el_sved.BackColor = System.Drawing.Color.Lavender
        Me.c_LV_el_sved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_el_sved.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_el_sved.FullRowSelect = True
        Me.c_LV_el_sved.GridLines = True
        Me.c_LV_el_sved.HideSelection = False
        Me.c_LV_el_sved.Location = New System.Drawing.Point(2, 2)
        Me.c_LV_el_sved.MultiSelect = False
        Me.c_LV_el_sved.Name = "c_LV_el_sved"
        Me.c_LV_el_sved.Scrollable = False
        Me.c_LV_el_sved.Size = New System.Drawing.Size(314, 141)
        Me.c_LV_el_sved.TabIndex = 7
        Me.c_LV_el_sved.UseCompatibleStateImageBehavior = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 149)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "описание"
        '
        't_TPE_2
        '
        Me.t_TPE_2.BackColor = System.Drawing.Color.Tan
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH0)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH4)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH_sel)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH_del)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH_add)
        Me.t_TPE_2.Controls.Add(Me.c_txt_SH_note)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH3)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH2)
        Me.t_TPE_2.Controls.Add(Me.c_bt_SH1)
        Me.t_TPE_2.Controls.Add(Me.c_Pic_SH)
        Me.t_TPE_2.Location = New System.Drawing.Point(4, 23)
        Me.t_TPE_2.Name = "t_TPE_2"
        Me.t_TPE_2.Size = New System.Drawing.Size(320, 238)
        Me.t_TPE_2.TabIndex = 2
        Me.t_TPE_2.Text = "Схема"
        '
        'c_bt_SH0
        '
        Me.c_bt_SH0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH0.BackColor = System.Drawing.Color.Silver
        Me.c_bt_SH0.Location = New System.Drawing.Point(286, 4)
        Me.c_bt_SH0.Name = "c_bt_SH0"
        Me.c_bt_SH0.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_SH0.TabIndex = 19
        Me.c_bt_SH0.Text = "X"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH0, "рисунок 1")
        Me.c_bt_SH0.UseVisualStyleBackColor = False
        '
        'c_bt_SH4
        '
        Me.c_bt_SH4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH4.BackColor = System.Drawing.Color.Tan
        Me.c_bt_SH4.Location = New System.Drawing.Point(286, 101)
        Me.c_bt_SH4.Name = "c_bt_SH4"
        Me.c_bt_SH4.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_SH4.TabIndex = 18
        Me.c_bt_SH4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH4, "рисунок 4")
        Me.c_bt_SH4.UseVisualStyleBackColor = False
        '
        'c_bt_SH_sel
        '
        Me.c_bt_SH_sel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH_sel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SH_sel.Location = New System.Drawing.Point(288, 176)
        Me.c_bt_SH_sel.Name = "c_bt_SH_sel"
        Me.c_bt_SH_sel.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_SH_sel.TabIndex = 17
        Me.c_bt_SH_sel.Text = "В"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH_sel, "выбрать рисунок, используемый " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "другими элементами")
        Me.c_bt_SH_sel.UseVisualStyleBackColor = True
        '
        'c_bt_SH_del
        '
        Me.c_bt_SH_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH_del.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SH_del.Location = New System.Drawing.Point(288, 204)
        Me.c_bt_SH_del.Name = "c_bt_SH_del"
        Me.c_bt_SH_del.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_SH_del.TabIndex = 10
        Me.c_bt_SH_del.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH_del, "удалить")
        Me.c_bt_SH_del.UseVisualStyleBackColor = True
        '
        'c_bt_SH_add
        '
        Me.c_bt_SH_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH_add.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_SH_add.Location = New System.Drawing.Point(288, 148)
        Me.c_bt_SH_add.Name = "c_bt_SH_add"
        Me.c_bt_SH_add.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_SH_add.TabIndex = 9
        Me.c_bt_SH_add.Text = "+"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH_add, "добавить рисунок")
        Me.c_bt_SH_add.UseVisualStyleBackColor = True
        '
        'c_txt_SH_note
        '
        Me.c_txt_SH_note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_txt_SH_note.BackColor = System.Drawing.Color.Snow
        Me.c_txt_SH_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_txt_SH_note.Location = New System.Drawing.Point(4, 3)
        Me.c_txt_SH_note.Name = "c_txt_SH_note"
        Me.c_txt_SH_note.ReadOnly = True
        Me.c_txt_SH_note.Size = New System.Drawing.Size(278, 22)
        Me.c_txt_SH_note.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.c_txt_SH_note, "здесь можно подписать рисунок")
        '
        'c_bt_SH3
        '
        Me.c_bt_SH3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH3.BackColor = System.Drawing.Color.Tan
        Me.c_bt_SH3.Location = New System.Drawing.Point(286, 78)
        Me.c_bt_SH3.Name = "c_bt_SH3"
        Me.c_bt_SH3.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_SH3.TabIndex = 3
        Me.c_bt_SH3.Text = "3"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH3, "рисунок 3")
        Me.c_bt_SH3.UseVisualStyleBackColor = False
        '
        'c_bt_SH2
        '
        Me.c_bt_SH2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH2.BackColor = System.Drawing.Color.Tan
        Me.c_bt_SH2.Location = New System.Drawing.Point(286, 55)
        Me.c_bt_SH2.Name = "c_bt_SH2"
        Me.c_bt_SH2.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_SH2.TabIndex = 2
        Me.c_bt_SH2.Text = "2"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH2, "рисунок 2")
        Me.c_bt_SH2.UseVisualStyleBackColor = False
        '
        'c_bt_SH1
        '
        Me.c_bt_SH1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_SH1.BackColor = System.Drawing.Color.LimeGreen
        Me.c_bt_SH1.Location = New System.Drawing.Point(286, 32)
        Me.c_bt_SH1.Name = "c_bt_SH1"
        Me.c_bt_SH1.Size = New System.Drawing.Size(28, 20)
        Me.c_bt_SH1.TabIndex = 1
        Me.c_bt_SH1.Text = "1"
        Me.ToolTip1.SetToolTip(Me.c_bt_SH1, "рисунок 1")
        Me.c_bt_SH1.UseVisualStyleBackColor = False
        '
        'c_Pic_SH
        '
        Me.c_Pic_SH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_Pic_SH.BackColor = System.Drawing.Color.Beige
        Me.c_Pic_SH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_Pic_SH.Location = New System.Drawing.Point(4, 27)
        Me.c_Pic_SH.Name = "c_Pic_SH"
        Me.c_Pic_SH.Size = New System.Drawing.Size(278, 208)
        Me.c_Pic_SH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.c_Pic_SH.TabIndex = 0
        Me.c_Pic_SH.TabStop = False
        '
        't_TPE_3
        '
        Me.t_TPE_3.BackColor = System.Drawing.Color.Tan
        Me.t_TPE_3.Controls.Add(Me.c_bt_el_sv_add)
        Me.t_TPE_3.Controls.Add(Me.c_bt_el_sv_del)
        Me.t_TPE_3.Controls.Add(Me.c_LV_el_sv)
        Me.t_TPE_3.Location = New System.Drawing.Point(4, 23)
        Me.t_TPE_3.Name = "t_TPE_3"
        Me.t_TPE_3.Size = New System.Drawing.Size(320, 238)
        Me.t_TPE_3.TabIndex = 3
        Me.t_TPE_3.Text = "Свойства"
        '
        'c_bt_el_sv_add
        '
        Me.c_bt_el_sv_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_sv_add.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_sv_add.Location = New System.Drawing.Point(4, 213)
        Me.c_bt_el_sv_add.Name = "c_bt_el_sv_add"
        Me.c_bt_el_sv_add.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_el_sv_add.TabIndex = 8
        Me.c_bt_el_sv_add.Text = "+"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_sv_add, "добавить свойство")
        Me.c_bt_el_sv_add.UseVisualStyleBackColor = True
        '
        'c_bt_el_sv_del
        '
        Me.c_bt_el_sv_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_sv_del.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_sv_del.Location = New System.Drawing.Point(290, 213)
        Me.c_bt_el_sv_del.Name = "c_bt_el_sv_del"
        Me.c_bt_el_sv_del.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_el_sv_del.TabIndex = 7
        Me.c_bt_el_sv_del.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_sv_del, "удалить свойство")
        Me.c_bt_el_sv_del.UseVisualStyleBackColor = True
        '
        'c_LV_el_sv
        '
        Me.c_LV_el_sv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_el_sv.BackColor = System.Drawing.Color.Snow
        Me.c_LV_el_sv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_el_sv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_el_sv.Location = New System.Drawing.Point(4, 3)
        Me.c_LV_el_sv.Name = "c_LV_el_sv"
        Me.c_LV_el_sv.Size = New System.Drawing.Size(312, 207)
        Me.c_LV_el_sv.TabIndex = 6
        Me.c_LV_el_sv.UseCompatibleStateImageBehavior = False
        '
        't_TPE_4
        '
        Me.t_TPE_4.BackColor = System.Drawing.Color.Tan
        Me.t_TPE_4.Controls.Add(Me.c_bt_el_file_sel)
        Me.t_TPE_4.Controls.Add(Me.c_bt_el_WWW_add)
        Me.t_TPE_4.Controls.Add(Me.c_bt_el_File_del)
        Me.t_TPE_4.Controls.Add(Me.c_bt_el_File_add)
        Me.t_TPE_4.Controls.Add(Me.c_tb_FileNote)
        Me.t_TPE_4.Controls.Add(Me.c_LV_el_files)
        Me.t_TPE_4.Location = New System.Drawing.Point(4, 23)
        Me.t_TPE_4.Name = "t_TPE_4"
        Me.t_TPE_4.Size = New System.Drawing.Size(320, 238)
        Me.t_TPE_4.TabIndex = 4
        Me.t_TPE_4.Text = "Файлы"
        '
        'c_bt_el_file_sel
        '
        Me.c_bt_el_file_sel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_file_sel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_file_sel.Location = New System.Drawing.Point(145, 213)
        Me.c_bt_el_file_sel.Name = "c_bt_el_file_sel"
        Me.c_bt_el_file_sel.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_el_file_sel.TabIndex = 19
        Me.c_bt_el_file_sel.Text = "В"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_file_sel, "выбрать файл, используемый " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "другими элементами")
        Me.c_bt_el_file_sel.UseVisualStyleBackColor = True
        '
        'c_bt_el_WWW_add
        '
        Me.c_bt_el_WWW_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_WWW_add.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_WWW_add.Location = New System.Drawing.Point(54, 213)
        Me.c_bt_el_WWW_add.Name = "c_bt_el_WWW_add"
        Me.c_bt_el_WWW_add.Size = New System.Drawing.Size(62, 22)
        Me.c_bt_el_WWW_add.TabIndex = 17
        Me.c_bt_el_WWW_add.Text = "+ www"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_WWW_add, "добавить интернет ссылку")
        Me.c_bt_el_WWW_add.UseVisualStyleBackColor = True
        '
        'c_bt_el_File_del
        '
        Me.c_bt_el_File_del.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_File_del.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_File_del.Location = New System.Drawing.Point(290, 213)
        Me.c_bt_el_File_del.Name = "c_bt_el_File_del"
        Me.c_bt_el_File_del.Size = New System.Drawing.Size(26, 22)
        Me.c_bt_el_File_del.TabIndex = 15
        Me.c_bt_el_File_del.Text = "-"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_File_del, "удалить")
        Me.c_bt_el_File_del.UseVisualStyleBackColor = True
        '
        'c_bt_el_File_add
        '
        Me.c_bt_el_File_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_el_File_add.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_el_File_add.Location = New System.Drawing.Point(4, 213)
        Me.c_bt_el_File_add.Name = "c_bt_el_File_add"
        Me.c_bt_el_File_add.Size = New System.Drawing.Size(44, 22)
        Me.c_bt_el_File_add.TabIndex = 14
        Me.c_bt_el_File_add.Text = "+ F"
        Me.ToolTip1.SetToolTip(Me.c_bt_el_File_add, "добавить файл")
        Me.c_bt_el_File_add.UseVisualStyleBackColor = True
        '
        'c_tb_FileNote
        '
        Me.c_tb_FileNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_tb_FileNote.BackColor = System.Drawing.Color.Snow
        Me.c_tb_FileNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_FileNote.Location = New System.Drawing.Point(3, 7)
        Me.c_tb_FileNote.Name = "c_tb_FileNote"
        Me.c_tb_FileNote.ReadOnly = True
        Me.c_tb_FileNote.Size = New System.Drawing.Size(313, 22)
        Me.c_tb_FileNote.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.c_tb_FileNote, "здесь можно подписать файл")
        '
        'c_LV_el_files
        '
        Me.c_LV_el_files.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_el_files.BackColor = System.Drawing.Color.Snow
        Me.c_LV_el_files.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_el_files.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_el_files.Location = New System.Drawing.Point(4, 35)
        Me.c_LV_el_files.Name = "c_LV_el_files"
        Me.c_LV_el_files.Size = New System.Drawing.Size(312, 175)
        Me.c_LV_el_files.TabIndex = 12
        Me.c_LV_el_files.UseCompatibleStateImageBehavior = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.c_CBox4)
        Me.GroupBox2.Controls.Add(Me.c_CBox3)
        Me.GroupBox2.Controls.Add(Me.c_CBox1)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(4, 438)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(253, 142)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ФИЛЬТРЫ"
        '
        'c_CBox4
        '
        Me.c_CBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.c_CBox4.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.c_CBox4.Location = New System.Drawing.Point(11, 94)
        Me.c_CBox4.Name = "c_CBox4"
        Me.c_CBox4.Size = New System.Drawing.Size(218, 37)
        Me.c_CBox4.TabIndex = 6
        Me.c_CBox4.Text = "Показывать ЭЛЕМЕНТЫ с нулевым количеством"
        Me.c_CBox4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.c_CBox4, "(V) - будут видны ЭЛЕМЕНТЫ с нулевым количеством ДЕТАЛЕЙ. ")
        Me.c_CBox4.UseVisualStyleBackColor = True
        '
        'c_CBox3
        '
        Me.c_CBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.c_CBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBox3.Location = New System.Drawing.Point(11, 56)
        Me.c_CBox3.Name = "c_CBox3"
        Me.c_CBox3.Size = New System.Drawing.Size(218, 35)
        Me.c_CBox3.TabIndex = 4
        Me.c_CBox3.Text = "Место -                                   Только элементы текущего узла"
        Me.c_CBox3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.c_CBox3, "(V) - будут видны только ДЕТАЛИ, которые принадлежет " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "только к текущему месту.   Детали, принадл" & _
                "ежащие " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " к подчиненным местам, видны не будут.")
        Me.c_CBox3.UseVisualStyleBackColor = True
        '
        'c_CBox1
        '
        Me.c_CBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_CBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.c_CBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CBox1.Location = New System.Drawing.Point(11, 21)
        Me.c_CBox1.Name = "c_CBox1"
        Me.c_CBox1.Size = New System.Drawing.Size(218, 35)
        Me.c_CBox1.TabIndex = 2
        Me.c_CBox1.Text = "Категории -                               Только элементы текущего узла"
        Me.c_CBox1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.c_CBox1, "(V) - будут видны только ЭЛЕМЕНТЫ, которые принадлежет " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "только к текущей категории. Элементы, прина" & _
                "длежащие " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " к подчиненным категориям, видны не будут.")
        Me.c_CBox1.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frm1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Peru
        Me.ClientSize = New System.Drawing.Size(1042, 588)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.c_gb_Kat)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.c_gb_Detal)
        Me.Controls.Add(Me.c_gb_Elem)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(5, 5)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(1250, 750)
        Me.MinimumSize = New System.Drawing.Size(1050, 620)
        Me.Name = "frm1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "КУРКУЛЬЛЯТОР 4.1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.c_gb_Kat.ResumeLayout(False)
        Me.c_gb_Kat.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.c_CM_tree.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.c_gb_Elem.ResumeLayout(False)
        Me.c_gb_Elem.PerformLayout()
        Me.c_gb_Detal.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.c_TP_DET.ResumeLayout(False)
        Me.t_TPD_1.ResumeLayout(False)
        Me.t_TPD_5.ResumeLayout(False)
        Me.t_TPD_2.ResumeLayout(False)
        CType(Me.c_pb_KRP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.t_TPD_4.ResumeLayout(False)
        Me.t_TPD_4.PerformLayout()
        CType(Me.c_Pic_DF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.c_TP_EL.ResumeLayout(False)
        Me.t_TPE_1.ResumeLayout(False)
        Me.t_TPE_1.PerformLayout()
        Me.t_TPE_2.ResumeLayout(False)
        Me.t_TPE_2.PerformLayout()
        CType(Me.c_Pic_SH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.t_TPE_3.ResumeLayout(False)
        Me.t_TPE_4.ResumeLayout(False)
        Me.t_TPE_4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
