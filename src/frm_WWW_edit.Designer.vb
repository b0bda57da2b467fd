<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_WWW_edit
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
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.c_tb_URL_coment = New System.Windows.Forms.TextBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.c_tb_URL = New System.Windows.Forms.TextBox()
    Me.c_b_N = New System.Windows.Forms.Button()
    Me.c_b_Y = New System.Windows.Forms.Button()
    Me.GroupBox2.SuspendLayout()
    Me.SuspendLayout()
    ' 
    ' GroupBox2
    ' 
    Me.GroupBox2.BackColor = System.Drawing.Color.NavajoWhite
    Me.GroupBox2.Controls.Add(Me.Label1)
    Me.GroupBox2.Controls.Add(Me.Label6)
    Me.GroupBox2.Controls.Add(Me.c_tb_URL_coment)
    Me.GroupBox2.Controls.Add(Me.Label3)
    Me.GroupBox2.Controls.Add(Me.c_tb_URL)
    Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(445, 111)
    Me.GroupBox2.TabIndex = 10
    Me.GroupBox2.TabStop = False
    ' 
    ' Label1
    ' 
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.Label1.Location = New System.Drawing.Point(319, 7)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(118, 13)
    Me.Label1.TabIndex = 30
    Me.Label1.Text = "(макс. 255 знаков)"
    ' 
    ' Label6
    ' 
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.Label6.Location = New System.Drawing.Point(9, 52)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(71, 14)
    Me.Label6.TabIndex = 29
    Me.Label6.Text = "Описание"
    ' 
    ' c_tb_URL_coment
    ' 
    Me.c_tb_URL_coment.BackColor = System.Drawing.Color.LightCyan
    Me.c_tb_URL_coment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.c_tb_URL_coment.Font = New System.Drawing.Font("Verdana", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_tb_URL_coment.Location = New System.Drawing.Point(6, 69)
    Me.c_tb_URL_coment.Name = "c_tb_URL_coment"
    Me.c_tb_URL_coment.Size = New System.Drawing.Size(431, 26)
    Me.c_tb_URL_coment.TabIndex = 25
    ' 
    ' Label3
    ' 
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.Label3.Location = New System.Drawing.Point(3, 6)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(223, 14)
    Me.Label3.TabIndex = 23
    Me.Label3.Text = "URL - Ссылка на интернет ресурс"
    ' 
    ' c_tb_URL
    ' 
    Me.c_tb_URL.BackColor = System.Drawing.Color.LightCyan
    Me.c_tb_URL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.c_tb_URL.Font = New System.Drawing.Font("Verdana", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_tb_URL.Location = New System.Drawing.Point(6, 23)
    Me.c_tb_URL.Name = "c_tb_URL"
    Me.c_tb_URL.Size = New System.Drawing.Size(431, 26)
    Me.c_tb_URL.TabIndex = 22
    ' 
    ' c_b_N
    ' 
    Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_b_N.Location = New System.Drawing.Point(369, 123)
    Me.c_b_N.Name = "c_b_N"
    Me.c_b_N.Size = New System.Drawing.Size(77, 28)
    Me.c_b_N.TabIndex = 17
    Me.c_b_N.Text = "НЕТ"
    Me.c_b_N.UseVisualStyleBackColor = True
    ' 
    ' c_b_Y
    ' 
    Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_b_Y.Location = New System.Drawing.Point(242, 123)
    Me.c_b_Y.Name = "c_b_Y"
    Me.c_b_Y.Size = New System.Drawing.Size(89, 28)
    Me.c_b_Y.TabIndex = 16
    Me.c_b_Y.Text = "ДА"
    Me.c_b_Y.UseVisualStyleBackColor = True
    ' 
    ' frm_WWW_edit
    ' 
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Tan
    Me.ClientSize = New System.Drawing.Size(452, 154)
    Me.Controls.Add(Me.c_b_N)
    Me.Controls.Add(Me.c_b_Y)
    Me.Controls.Add(Me.GroupBox2)
    Me.Name = "frm_WWW_edit"
    Me.Text = "URL"
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents c_tb_URL As System.Windows.Forms.TextBox
  Friend WithEvents c_b_N As System.Windows.Forms.Button
  Friend WithEvents c_b_Y As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents c_tb_URL_coment As System.Windows.Forms.TextBox
End Class
