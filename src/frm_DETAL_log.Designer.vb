<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DETAL_log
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
        Me.c_LV_log = New System.Windows.Forms.ListView()
        Me.c_tb_DIN = New System.Windows.Forms.TextBox()
        Me.c_bt_P2 = New System.Windows.Forms.Button()
        Me.c_bt_P1 = New System.Windows.Forms.Button()
        Me.c_bt_P_Back = New System.Windows.Forms.Button()
        Me.c_bt_P3 = New System.Windows.Forms.Button()
        Me.c_bt_P4 = New System.Windows.Forms.Button()
        Me.c_bt_P5 = New System.Windows.Forms.Button()
        Me.c_bt_P6 = New System.Windows.Forms.Button()
        Me.c_bt_P_next = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_BT_fin = New System.Windows.Forms.Button()
        Me.c_bt_P7 = New System.Windows.Forms.Button()
        Me.c_bt_P8 = New System.Windows.Forms.Button()
        Me.c_gb_Elem = New System.Windows.Forms.GroupBox()
        Me.c_CB5 = New System.Windows.Forms.CheckBox()
        Me.c_CB4 = New System.Windows.Forms.CheckBox()
        Me.c_CB3 = New System.Windows.Forms.CheckBox()
        Me.c_CB2 = New System.Windows.Forms.CheckBox()
        Me.c_CB1 = New System.Windows.Forms.CheckBox()
        Me.c_CB0 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c_lb_all = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.c_lb_sel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.c_BT_ftxt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.c_tb_Dtxt = New System.Windows.Forms.TextBox()
        Me.c_bt_LQuit = New System.Windows.Forms.Button()
        Me.c_gb_Elem.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_LV_log
        '
        Me.c_LV_log.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_LV_log.BackColor = System.Drawing.Color.Snow
        Me.c_LV_log.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_LV_log.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_LV_log.GridLines = True
        Me.c_LV_log.HideSelection = False
        Me.c_LV_log.Location = New System.Drawing.Point(6, 68)
        Me.c_LV_log.MultiSelect = False
        Me.c_LV_log.Name = "c_LV_log"
        Me.c_LV_log.Size = New System.Drawing.Size(954, 340)
        Me.c_LV_log.TabIndex = 0
        Me.c_LV_log.UseCompatibleStateImageBehavior = False
        '
        'c_tb_DIN
        '
        Me.c_tb_DIN.BackColor = System.Drawing.Color.Honeydew
        Me.c_tb_DIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_DIN.Location = New System.Drawing.Point(168, 14)
        Me.c_tb_DIN.Name = "c_tb_DIN"
        Me.c_tb_DIN.Size = New System.Drawing.Size(88, 22)
        Me.c_tb_DIN.TabIndex = 9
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
        'c_bt_P_next
        '
        Me.c_bt_P_next.BackColor = System.Drawing.Color.Olive
        Me.c_bt_P_next.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_bt_P_next.Location = New System.Drawing.Point(314, 41)
        Me.c_bt_P_next.Name = "c_bt_P_next"
        Me.c_bt_P_next.Size = New System.Drawing.Size(30, 22)
        Me.c_bt_P_next.TabIndex = 17
        Me.c_bt_P_next.Text = ">"
        Me.c_bt_P_next.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 14)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Фильтр по И детали"
        '
        'c_BT_fin
        '
        Me.c_BT_fin.BackColor = System.Drawing.Color.HotPink
        Me.c_BT_fin.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_fin.Location = New System.Drawing.Point(262, 14)
        Me.c_BT_fin.Name = "c_BT_fin"
        Me.c_BT_fin.Size = New System.Drawing.Size(82, 22)
        Me.c_BT_fin.TabIndex = 19
        Me.c_BT_fin.Text = "откл."
        Me.c_BT_fin.UseVisualStyleBackColor = False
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
        'c_gb_Elem
        '
        Me.c_gb_Elem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_gb_Elem.BackColor = System.Drawing.Color.NavajoWhite
        Me.c_gb_Elem.Controls.Add(Me.c_CB5)
        Me.c_gb_Elem.Controls.Add(Me.c_CB4)
        Me.c_gb_Elem.Controls.Add(Me.c_CB3)
        Me.c_gb_Elem.Controls.Add(Me.c_CB2)
        Me.c_gb_Elem.Controls.Add(Me.c_CB1)
        Me.c_gb_Elem.Controls.Add(Me.c_CB0)
        Me.c_gb_Elem.Controls.Add(Me.Label8)
        Me.c_gb_Elem.Controls.Add(Me.Label7)
        Me.c_gb_Elem.Controls.Add(Me.c_lb_all)
        Me.c_gb_Elem.Controls.Add(Me.Label6)
        Me.c_gb_Elem.Controls.Add(Me.c_lb_sel)
        Me.c_gb_Elem.Controls.Add(Me.Label3)
        Me.c_gb_Elem.Controls.Add(Me.c_BT_ftxt)
        Me.c_gb_Elem.Controls.Add(Me.Label1)
        Me.c_gb_Elem.Controls.Add(Me.c_tb_Dtxt)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_LQuit)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P8)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P7)
        Me.c_gb_Elem.Controls.Add(Me.c_BT_fin)
        Me.c_gb_Elem.Controls.Add(Me.Label2)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P_next)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P6)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P5)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P4)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P3)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P_Back)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P1)
        Me.c_gb_Elem.Controls.Add(Me.c_bt_P2)
        Me.c_gb_Elem.Controls.Add(Me.c_tb_DIN)
        Me.c_gb_Elem.Controls.Add(Me.c_LV_log)
        Me.c_gb_Elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_gb_Elem.Location = New System.Drawing.Point(1, 2)
        Me.c_gb_Elem.Name = "c_gb_Elem"
        Me.c_gb_Elem.Size = New System.Drawing.Size(965, 454)
        Me.c_gb_Elem.TabIndex = 3
        Me.c_gb_Elem.TabStop = False
        '
        'c_CB5
        '
        Me.c_CB5.AutoSize = True
        Me.c_CB5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB5.Location = New System.Drawing.Point(769, 16)
        Me.c_CB5.Name = "c_CB5"
        Me.c_CB5.Size = New System.Drawing.Size(103, 18)
        Me.c_CB5.TabIndex = 42
        Me.c_CB5.Text = "Разделение"
        Me.c_CB5.UseVisualStyleBackColor = True
        '
        'c_CB4
        '
        Me.c_CB4.AutoSize = True
        Me.c_CB4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB4.Location = New System.Drawing.Point(682, 16)
        Me.c_CB4.Name = "c_CB4"
        Me.c_CB4.Size = New System.Drawing.Size(81, 18)
        Me.c_CB4.TabIndex = 41
        Me.c_CB4.Text = "Перенос"
        Me.c_CB4.UseVisualStyleBackColor = True
        '
        'c_CB3
        '
        Me.c_CB3.AutoSize = True
        Me.c_CB3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB3.Location = New System.Drawing.Point(642, 39)
        Me.c_CB3.Name = "c_CB3"
        Me.c_CB3.Size = New System.Drawing.Size(139, 18)
        Me.c_CB3.TabIndex = 40
        Me.c_CB3.Text = "Расход\Удаление"
        Me.c_CB3.UseVisualStyleBackColor = True
        '
        'c_CB2
        '
        Me.c_CB2.AutoSize = True
        Me.c_CB2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB2.Location = New System.Drawing.Point(610, 15)
        Me.c_CB2.Name = "c_CB2"
        Me.c_CB2.Size = New System.Drawing.Size(66, 18)
        Me.c_CB2.TabIndex = 39
        Me.c_CB2.Text = "Доход"
        Me.c_CB2.UseVisualStyleBackColor = True
        '
        'c_CB1
        '
        Me.c_CB1.AutoSize = True
        Me.c_CB1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB1.Location = New System.Drawing.Point(539, 41)
        Me.c_CB1.Name = "c_CB1"
        Me.c_CB1.Size = New System.Drawing.Size(97, 18)
        Me.c_CB1.TabIndex = 38
        Me.c_CB1.Text = "Изменение"
        Me.c_CB1.UseVisualStyleBackColor = True
        '
        'c_CB0
        '
        Me.c_CB0.AutoSize = True
        Me.c_CB0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_CB0.Location = New System.Drawing.Point(539, 17)
        Me.c_CB0.Name = "c_CB0"
        Me.c_CB0.Size = New System.Drawing.Size(65, 18)
        Me.c_CB0.TabIndex = 37
        Me.c_CB0.Text = "Новая"
        Me.c_CB0.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(221, 432)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(738, 18)
        Me.Label8.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(221, 412)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(738, 18)
        Me.Label7.TabIndex = 35
        '
        'c_lb_all
        '
        Me.c_lb_all.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_lb_all.AutoSize = True
        Me.c_lb_all.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_all.Location = New System.Drawing.Point(149, 415)
        Me.c_lb_all.Name = "c_lb_all"
        Me.c_lb_all.Size = New System.Drawing.Size(39, 14)
        Me.c_lb_all.TabIndex = 34
        Me.c_lb_all.Text = "1000"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 415)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 14)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Записей всего:"
        '
        'c_lb_sel
        '
        Me.c_lb_sel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_lb_sel.AutoSize = True
        Me.c_lb_sel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_sel.Location = New System.Drawing.Point(149, 432)
        Me.c_lb_sel.Name = "c_lb_sel"
        Me.c_lb_sel.Size = New System.Drawing.Size(39, 14)
        Me.c_lb_sel.TabIndex = 32
        Me.c_lb_sel.Text = "1000"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 432)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 14)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Записей отобрано:"
        '
        'c_BT_ftxt
        '
        Me.c_BT_ftxt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_BT_ftxt.Location = New System.Drawing.Point(467, 12)
        Me.c_BT_ftxt.Name = "c_BT_ftxt"
        Me.c_BT_ftxt.Size = New System.Drawing.Size(56, 22)
        Me.c_BT_ftxt.TabIndex = 30
        Me.c_BT_ftxt.Text = "откл."
        Me.c_BT_ftxt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(367, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 14)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Текст.фильтр"
        '
        'c_tb_Dtxt
        '
        Me.c_tb_Dtxt.BackColor = System.Drawing.Color.Honeydew
        Me.c_tb_Dtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_tb_Dtxt.Location = New System.Drawing.Point(370, 40)
        Me.c_tb_Dtxt.Name = "c_tb_Dtxt"
        Me.c_tb_Dtxt.Size = New System.Drawing.Size(153, 22)
        Me.c_tb_Dtxt.TabIndex = 28
        '
        'c_bt_LQuit
        '
        Me.c_bt_LQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_LQuit.Location = New System.Drawing.Point(873, 20)
        Me.c_bt_LQuit.Name = "c_bt_LQuit"
        Me.c_bt_LQuit.Size = New System.Drawing.Size(81, 32)
        Me.c_bt_LQuit.TabIndex = 27
        Me.c_bt_LQuit.Text = "Выход"
        Me.c_bt_LQuit.UseVisualStyleBackColor = True
        '
        'frm_DETAL_log
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(967, 458)
        Me.Controls.Add(Me.c_gb_Elem)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximumSize = New System.Drawing.Size(1250, 750)
        Me.MinimumSize = New System.Drawing.Size(975, 490)
        Me.Name = "frm_DETAL_log"
        Me.Text = "Детали. Журнал"
        Me.c_gb_Elem.ResumeLayout(False)
        Me.c_gb_Elem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_LV_log As System.Windows.Forms.ListView
    Friend WithEvents c_tb_DIN As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_P2 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P_Back As System.Windows.Forms.Button
    Friend WithEvents c_bt_P3 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P4 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P5 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P6 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P_next As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_BT_fin As System.Windows.Forms.Button
    Friend WithEvents c_bt_P7 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P8 As System.Windows.Forms.Button
    Friend WithEvents c_gb_Elem As System.Windows.Forms.GroupBox
    Friend WithEvents c_bt_LQuit As System.Windows.Forms.Button
    Friend WithEvents c_BT_ftxt As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents c_tb_Dtxt As System.Windows.Forms.TextBox
    Friend WithEvents c_lb_all As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents c_lb_sel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c_CB2 As System.Windows.Forms.CheckBox
    Friend WithEvents c_CB1 As System.Windows.Forms.CheckBox
    Friend WithEvents c_CB0 As System.Windows.Forms.CheckBox
    Friend WithEvents c_CB4 As System.Windows.Forms.CheckBox
    Friend WithEvents c_CB3 As System.Windows.Forms.CheckBox
    Friend WithEvents c_CB5 As System.Windows.Forms.CheckBox
End Class
