<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DETAL_ex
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
        Me.c_lb_DP_oper = New System.Windows.Forms.Label()
        Me.c_lb_DP_note = New System.Windows.Forms.TextBox()
        Me.bt_Min_10 = New System.Windows.Forms.Button()
        Me.bt_Pl_10 = New System.Windows.Forms.Button()
        Me.с_lb_cnt1_ost = New System.Windows.Forms.Label()
        Me.bt_Min_1 = New System.Windows.Forms.Button()
        Me.bt_Pl_1 = New System.Windows.Forms.Button()
        Me.c_bt_M2_SEL = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.c_lb_DP_Mesto2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.c_lb_DP_Dnote = New System.Windows.Forms.Label()
        Me.c_lb_DP_price_0 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.c_lb_DP_count_0 = New System.Windows.Forms.Label()
        Me.c_lb_DP_Mesto_0 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.c_lb_DP_Full = New System.Windows.Forms.Label()
        Me.c_lb_DP_elem = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.c_lb_DP_Tree1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.с_lb_cnt1_oper = New System.Windows.Forms.Label()
        Me.c_bt_Det_SEL = New System.Windows.Forms.Button()
        Me.c_LB_pd_ost = New System.Windows.Forms.Label()
        Me.c_LB_pd_new = New System.Windows.Forms.Label()
        Me.с_lb_cnt1_new = New System.Windows.Forms.Label()
        Me.c_bt_ESave = New System.Windows.Forms.Button()
        Me.c_bt_ECancel = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.bt_Min_All = New System.Windows.Forms.Button()
        Me.bt_PL_all = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'c_lb_DP_oper
        '
        Me.c_lb_DP_oper.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.c_lb_DP_oper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_oper.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_oper.ForeColor = System.Drawing.Color.DarkRed
        Me.c_lb_DP_oper.Location = New System.Drawing.Point(6, 14)
        Me.c_lb_DP_oper.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_oper.Name = "c_lb_DP_oper"
        Me.c_lb_DP_oper.Size = New System.Drawing.Size(425, 24)
        Me.c_lb_DP_oper.TabIndex = 50
        Me.c_lb_DP_oper.Text = "Label1"
        Me.c_lb_DP_oper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_DP_note
        '
        Me.c_lb_DP_note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_lb_DP_note.BackColor = System.Drawing.Color.LightCyan
        Me.c_lb_DP_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_note.Location = New System.Drawing.Point(10, 150)
        Me.c_lb_DP_note.Multiline = True
        Me.c_lb_DP_note.Name = "c_lb_DP_note"
        Me.c_lb_DP_note.Size = New System.Drawing.Size(424, 42)
        Me.c_lb_DP_note.TabIndex = 48
        Me.c_lb_DP_note.Text = "retyu  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ertyu"
        '
        'bt_Min_10
        '
        Me.bt_Min_10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_Min_10.Location = New System.Drawing.Point(156, 109)
        Me.bt_Min_10.Name = "bt_Min_10"
        Me.bt_Min_10.Size = New System.Drawing.Size(49, 23)
        Me.bt_Min_10.TabIndex = 43
        Me.bt_Min_10.Text = "-10"
        Me.bt_Min_10.UseVisualStyleBackColor = True
        '
        'bt_Pl_10
        '
        Me.bt_Pl_10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_Pl_10.Location = New System.Drawing.Point(156, 82)
        Me.bt_Pl_10.Name = "bt_Pl_10"
        Me.bt_Pl_10.Size = New System.Drawing.Size(49, 23)
        Me.bt_Pl_10.TabIndex = 42
        Me.bt_Pl_10.Text = "+10"
        Me.bt_Pl_10.UseVisualStyleBackColor = True
        '
        'с_lb_cnt1_ost
        '
        Me.с_lb_cnt1_ost.BackColor = System.Drawing.Color.Snow
        Me.с_lb_cnt1_ost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.с_lb_cnt1_ost.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.с_lb_cnt1_ost.Location = New System.Drawing.Point(10, 96)
        Me.с_lb_cnt1_ost.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.с_lb_cnt1_ost.Name = "с_lb_cnt1_ost"
        Me.с_lb_cnt1_ost.Size = New System.Drawing.Size(87, 33)
        Me.с_lb_cnt1_ost.TabIndex = 41
        Me.с_lb_cnt1_ost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bt_Min_1
        '
        Me.bt_Min_1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_Min_1.Location = New System.Drawing.Point(104, 109)
        Me.bt_Min_1.Name = "bt_Min_1"
        Me.bt_Min_1.Size = New System.Drawing.Size(47, 23)
        Me.bt_Min_1.TabIndex = 38
        Me.bt_Min_1.Text = "-1"
        Me.bt_Min_1.UseVisualStyleBackColor = True
        '
        'bt_Pl_1
        '
        Me.bt_Pl_1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_Pl_1.Location = New System.Drawing.Point(104, 82)
        Me.bt_Pl_1.Name = "bt_Pl_1"
        Me.bt_Pl_1.Size = New System.Drawing.Size(49, 23)
        Me.bt_Pl_1.TabIndex = 37
        Me.bt_Pl_1.Text = "+1"
        Me.bt_Pl_1.UseVisualStyleBackColor = True
        '
        'c_bt_M2_SEL
        '
        Me.c_bt_M2_SEL.Location = New System.Drawing.Point(289, 52)
        Me.c_bt_M2_SEL.Name = "c_bt_M2_SEL"
        Me.c_bt_M2_SEL.Size = New System.Drawing.Size(69, 24)
        Me.c_bt_M2_SEL.TabIndex = 27
        Me.c_bt_M2_SEL.Text = "Место"
        Me.c_bt_M2_SEL.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 14)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Место  + [пакет]"
        '
        'c_lb_DP_Mesto2
        '
        Me.c_lb_DP_Mesto2.BackColor = System.Drawing.Color.Snow
        Me.c_lb_DP_Mesto2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Mesto2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Mesto2.Location = New System.Drawing.Point(8, 52)
        Me.c_lb_DP_Mesto2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Mesto2.Name = "c_lb_DP_Mesto2"
        Me.c_lb_DP_Mesto2.Size = New System.Drawing.Size(274, 24)
        Me.c_lb_DP_Mesto2.TabIndex = 25
        Me.c_lb_DP_Mesto2.Text = "Label1"
        Me.c_lb_DP_Mesto2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_Dnote)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_price_0)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_count_0)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_Mesto_0)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_Full)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_elem)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.c_lb_DP_Tree1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(1, 1)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(439, 185)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'c_lb_DP_Dnote
        '
        Me.c_lb_DP_Dnote.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Dnote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Dnote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Dnote.Location = New System.Drawing.Point(8, 140)
        Me.c_lb_DP_Dnote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Dnote.Name = "c_lb_DP_Dnote"
        Me.c_lb_DP_Dnote.Size = New System.Drawing.Size(423, 37)
        Me.c_lb_DP_Dnote.TabIndex = 62
        Me.c_lb_DP_Dnote.Text = "L--------"
        Me.c_lb_DP_Dnote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_DP_price_0
        '
        Me.c_lb_DP_price_0.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_price_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_price_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_price_0.Location = New System.Drawing.Point(120, 107)
        Me.c_lb_DP_price_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_price_0.Name = "c_lb_DP_price_0"
        Me.c_lb_DP_price_0.Size = New System.Drawing.Size(87, 24)
        Me.c_lb_DP_price_0.TabIndex = 59
        Me.c_lb_DP_price_0.Text = "Label1"
        Me.c_lb_DP_price_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(130, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 14)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Цена"
        '
        'c_lb_DP_count_0
        '
        Me.c_lb_DP_count_0.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_count_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_count_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_count_0.Location = New System.Drawing.Point(7, 107)
        Me.c_lb_DP_count_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_count_0.Name = "c_lb_DP_count_0"
        Me.c_lb_DP_count_0.Size = New System.Drawing.Size(90, 24)
        Me.c_lb_DP_count_0.TabIndex = 57
        Me.c_lb_DP_count_0.Text = "Label1"
        Me.c_lb_DP_count_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_DP_Mesto_0
        '
        Me.c_lb_DP_Mesto_0.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Mesto_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Mesto_0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Mesto_0.Location = New System.Drawing.Point(8, 66)
        Me.c_lb_DP_Mesto_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Mesto_0.Name = "c_lb_DP_Mesto_0"
        Me.c_lb_DP_Mesto_0.Size = New System.Drawing.Size(199, 24)
        Me.c_lb_DP_Mesto_0.TabIndex = 56
        Me.c_lb_DP_Mesto_0.Text = "Label1"
        Me.c_lb_DP_Mesto_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 14)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Количество"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(212, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(211, 14)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "Полное наименование детали"
        '
        'c_lb_DP_Full
        '
        Me.c_lb_DP_Full.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Full.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Full.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Full.Location = New System.Drawing.Point(215, 66)
        Me.c_lb_DP_Full.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Full.Name = "c_lb_DP_Full"
        Me.c_lb_DP_Full.Size = New System.Drawing.Size(216, 24)
        Me.c_lb_DP_Full.TabIndex = 53
        Me.c_lb_DP_Full.Text = "Label1"
        Me.c_lb_DP_Full.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_lb_DP_elem
        '
        Me.c_lb_DP_elem.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_elem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_elem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_elem.Location = New System.Drawing.Point(215, 25)
        Me.c_lb_DP_elem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_elem.Name = "c_lb_DP_elem"
        Me.c_lb_DP_elem.Size = New System.Drawing.Size(216, 24)
        Me.c_lb_DP_elem.TabIndex = 52
        Me.c_lb_DP_elem.Text = "Label1"
        Me.c_lb_DP_elem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 14)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Место"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(212, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 14)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = " Элемент"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 14)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = " Категория"
        '
        'c_lb_DP_Tree1
        '
        Me.c_lb_DP_Tree1.BackColor = System.Drawing.Color.Gainsboro
        Me.c_lb_DP_Tree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.c_lb_DP_Tree1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.c_lb_DP_Tree1.Location = New System.Drawing.Point(8, 25)
        Me.c_lb_DP_Tree1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.c_lb_DP_Tree1.Name = "c_lb_DP_Tree1"
        Me.c_lb_DP_Tree1.Size = New System.Drawing.Size(199, 24)
        Me.c_lb_DP_Tree1.TabIndex = 48
        Me.c_lb_DP_Tree1.Text = "Label1"
        Me.c_lb_DP_Tree1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.с_lb_cnt1_oper)
        Me.GroupBox2.Controls.Add(Me.c_bt_Det_SEL)
        Me.GroupBox2.Controls.Add(Me.c_LB_pd_ost)
        Me.GroupBox2.Controls.Add(Me.c_LB_pd_new)
        Me.GroupBox2.Controls.Add(Me.с_lb_cnt1_new)
        Me.GroupBox2.Controls.Add(Me.c_bt_ESave)
        Me.GroupBox2.Controls.Add(Me.c_bt_ECancel)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.c_lb_DP_note)
        Me.GroupBox2.Controls.Add(Me.bt_Min_All)
        Me.GroupBox2.Controls.Add(Me.bt_PL_all)
        Me.GroupBox2.Controls.Add(Me.bt_Pl_10)
        Me.GroupBox2.Controls.Add(Me.bt_Min_10)
        Me.GroupBox2.Controls.Add(Me.c_lb_DP_oper)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.bt_Pl_1)
        Me.GroupBox2.Controls.Add(Me.bt_Min_1)
        Me.GroupBox2.Controls.Add(Me.с_lb_cnt1_ost)
        Me.GroupBox2.Controls.Add(Me.c_lb_DP_Mesto2)
        Me.GroupBox2.Controls.Add(Me.c_bt_M2_SEL)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(1, 189)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(439, 236)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(261, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 14)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "Измен."
        '
        'с_lb_cnt1_oper
        '
        Me.с_lb_cnt1_oper.BackColor = System.Drawing.Color.LightCyan
        Me.с_lb_cnt1_oper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.с_lb_cnt1_oper.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.с_lb_cnt1_oper.Location = New System.Drawing.Point(260, 96)
        Me.с_lb_cnt1_oper.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.с_lb_cnt1_oper.Name = "с_lb_cnt1_oper"
        Me.с_lb_cnt1_oper.Size = New System.Drawing.Size(75, 33)
        Me.с_lb_cnt1_oper.TabIndex = 66
        Me.с_lb_cnt1_oper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_Det_SEL
        '
        Me.c_bt_Det_SEL.Location = New System.Drawing.Point(362, 52)
        Me.c_bt_Det_SEL.Name = "c_bt_Det_SEL"
        Me.c_bt_Det_SEL.Size = New System.Drawing.Size(69, 24)
        Me.c_bt_Det_SEL.TabIndex = 65
        Me.c_bt_Det_SEL.Text = "Пакет"
        Me.c_bt_Det_SEL.UseVisualStyleBackColor = True
        '
        'c_LB_pd_ost
        '
        Me.c_LB_pd_ost.AutoSize = True
        Me.c_LB_pd_ost.Location = New System.Drawing.Point(11, 82)
        Me.c_LB_pd_ost.Name = "c_LB_pd_ost"
        Me.c_LB_pd_ost.Size = New System.Drawing.Size(59, 14)
        Me.c_LB_pd_ost.TabIndex = 64
        Me.c_LB_pd_ost.Text = "остаток"
        '
        'c_LB_pd_new
        '
        Me.c_LB_pd_new.AutoSize = True
        Me.c_LB_pd_new.Location = New System.Drawing.Point(342, 82)
        Me.c_LB_pd_new.Name = "c_LB_pd_new"
        Me.c_LB_pd_new.Size = New System.Drawing.Size(88, 14)
        Me.c_LB_pd_new.TabIndex = 63
        Me.c_LB_pd_new.Text = "Нов. кол-во"
        '
        'с_lb_cnt1_new
        '
        Me.с_lb_cnt1_new.BackColor = System.Drawing.Color.Snow
        Me.с_lb_cnt1_new.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.с_lb_cnt1_new.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.с_lb_cnt1_new.Location = New System.Drawing.Point(343, 96)
        Me.с_lb_cnt1_new.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.с_lb_cnt1_new.Name = "с_lb_cnt1_new"
        Me.с_lb_cnt1_new.Size = New System.Drawing.Size(87, 33)
        Me.с_lb_cnt1_new.TabIndex = 61
        Me.с_lb_cnt1_new.Text = "Label1"
        Me.с_lb_cnt1_new.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'c_bt_ESave
        '
        Me.c_bt_ESave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ESave.Location = New System.Drawing.Point(333, 198)
        Me.c_bt_ESave.Name = "c_bt_ESave"
        Me.c_bt_ESave.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ESave.TabIndex = 60
        Me.c_bt_ESave.Text = "Сохранить"
        Me.c_bt_ESave.UseVisualStyleBackColor = True
        '
        'c_bt_ECancel
        '
        Me.c_bt_ECancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.c_bt_ECancel.Location = New System.Drawing.Point(7, 198)
        Me.c_bt_ECancel.Name = "c_bt_ECancel"
        Me.c_bt_ECancel.Size = New System.Drawing.Size(99, 32)
        Me.c_bt_ECancel.TabIndex = 59
        Me.c_bt_ECancel.Text = "Отмена"
        Me.c_bt_ECancel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 14)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "Коментарий"
        '
        'bt_Min_All
        '
        Me.bt_Min_All.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_Min_All.Location = New System.Drawing.Point(208, 109)
        Me.bt_Min_All.Name = "bt_Min_All"
        Me.bt_Min_All.Size = New System.Drawing.Size(47, 23)
        Me.bt_Min_All.TabIndex = 57
        Me.bt_Min_All.Text = "0"
        Me.bt_Min_All.UseVisualStyleBackColor = True
        '
        'bt_PL_all
        '
        Me.bt_PL_all.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bt_PL_all.Location = New System.Drawing.Point(208, 82)
        Me.bt_PL_all.Name = "bt_PL_all"
        Me.bt_PL_all.Size = New System.Drawing.Size(47, 23)
        Me.bt_PL_all.TabIndex = 56
        Me.bt_PL_all.Text = "Всё"
        Me.bt_PL_all.UseVisualStyleBackColor = True
        '
        'frm_DETAL_ex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(442, 428)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximumSize = New System.Drawing.Size(450, 460)
        Me.MinimumSize = New System.Drawing.Size(450, 460)
        Me.Name = "frm_DETAL_ex"
        Me.Text = "Перенос деталей"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents c_bt_M2_SEL As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Mesto2 As System.Windows.Forms.Label
    Friend WithEvents bt_Min_1 As System.Windows.Forms.Button
    Friend WithEvents bt_Pl_1 As System.Windows.Forms.Button
    Friend WithEvents с_lb_cnt1_ost As System.Windows.Forms.Label
    Friend WithEvents bt_Min_10 As System.Windows.Forms.Button
    Friend WithEvents bt_Pl_10 As System.Windows.Forms.Button
    Friend WithEvents c_lb_DP_note As System.Windows.Forms.TextBox
    Friend WithEvents c_lb_DP_oper As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c_lb_DP_price_0 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_count_0 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Mesto_0 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Full As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_elem As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Tree1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents bt_Min_All As System.Windows.Forms.Button
    Friend WithEvents bt_PL_all As System.Windows.Forms.Button
    Friend WithEvents c_bt_ESave As System.Windows.Forms.Button
    Friend WithEvents c_bt_ECancel As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents c_lb_DP_Dnote As System.Windows.Forms.Label
    Friend WithEvents с_lb_cnt1_new As System.Windows.Forms.Label
    Friend WithEvents c_LB_pd_new As System.Windows.Forms.Label
    Friend WithEvents c_LB_pd_ost As System.Windows.Forms.Label
    Friend WithEvents c_bt_Det_SEL As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents с_lb_cnt1_oper As System.Windows.Forms.Label

End Class
