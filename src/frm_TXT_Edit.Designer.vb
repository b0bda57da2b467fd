<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_TXT_Edit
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
    Me.c_tb_text = New System.Windows.Forms.TextBox()
    Me.c_LB_00 = New System.Windows.Forms.Label()
    Me.c_b_N = New System.Windows.Forms.Button()
    Me.c_b_Y = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    ' 
    ' c_tb_text
    ' 
    Me.c_tb_text.BackColor = System.Drawing.Color.FromArgb((CInt((CByte(192)))), (CInt((CByte(255)))), (CInt((CByte(192)))))
    Me.c_tb_text.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.c_tb_text.Font = New System.Drawing.Font("Verdana", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_tb_text.Location = New System.Drawing.Point(12, 26)
    Me.c_tb_text.Name = "c_tb_text"
    Me.c_tb_text.Size = New System.Drawing.Size(321, 26)
    Me.c_tb_text.TabIndex = 26
    ' 
    ' c_LB_00
    ' 
    Me.c_LB_00.AutoSize = True
    Me.c_LB_00.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_LB_00.Location = New System.Drawing.Point(12, 9)
    Me.c_LB_00.Name = "c_LB_00"
    Me.c_LB_00.Size = New System.Drawing.Size(71, 14)
    Me.c_LB_00.TabIndex = 30
    Me.c_LB_00.Text = "Описание"
    ' 
    ' c_b_N
    ' 
    Me.c_b_N.Font = New System.Drawing.Font("Verdana", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_b_N.Location = New System.Drawing.Point(355, 50)
    Me.c_b_N.Name = "c_b_N"
    Me.c_b_N.Size = New System.Drawing.Size(77, 28)
    Me.c_b_N.TabIndex = 32
    Me.c_b_N.Text = "НЕТ"
    Me.c_b_N.UseVisualStyleBackColor = True
    ' 
    ' c_b_Y
    ' 
    Me.c_b_Y.Font = New System.Drawing.Font("Verdana", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_b_Y.Location = New System.Drawing.Point(355, 10)
    Me.c_b_Y.Name = "c_b_Y"
    Me.c_b_Y.Size = New System.Drawing.Size(77, 28)
    Me.c_b_Y.TabIndex = 31
    Me.c_b_Y.Text = "ДА"
    Me.c_b_Y.UseVisualStyleBackColor = True
    ' 
    ' frm_TXT_Edit
    ' 
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8F, 14F)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Tan
    Me.ClientSize = New System.Drawing.Size(444, 93)
    Me.Controls.Add(Me.c_b_N)
    Me.Controls.Add(Me.c_b_Y)
    Me.Controls.Add(Me.c_LB_00)
    Me.Controls.Add(Me.c_tb_text)
    Me.Font = New System.Drawing.Font("Verdana", 9F)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
    Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.Name = "frm_TXT_Edit"
    Me.Text = "frm_TXT_Edit"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents c_tb_text As System.Windows.Forms.TextBox
  Friend WithEvents c_LB_00 As System.Windows.Forms.Label
  Friend WithEvents c_b_N As System.Windows.Forms.Button
  Friend WithEvents c_b_Y As System.Windows.Forms.Button
End Class
