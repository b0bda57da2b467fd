<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_o_prog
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

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.c_LB_name = New System.Windows.Forms.Label()
    Me.c_LB_ver = New System.Windows.Forms.Label()
    Me.c_b_OK = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    ' 
    ' c_LB_name
    ' 
    Me.c_LB_name.AutoSize = True
    Me.c_LB_name.Font = New System.Drawing.Font("Verdana", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_LB_name.Location = New System.Drawing.Point(12, 12)
    Me.c_LB_name.Name = "c_LB_name"
    ' 
    ' c_LB_ver
    ' 
    Me.c_LB_ver.AutoSize = True
    Me.c_LB_ver.Location = New System.Drawing.Point(12, 42)
    Me.c_LB_ver.Name = "c_LB_ver"
    ' 
    ' c_b_OK
    ' 
    Me.c_b_OK.Font = New System.Drawing.Font("Verdana", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(204)))
    Me.c_b_OK.Location = New System.Drawing.Point(225, 70)
    Me.c_b_OK.Name = "c_b_OK"
    Me.c_b_OK.Size = New System.Drawing.Size(77, 28)
    Me.c_b_OK.Text = "OK"
    Me.c_b_OK.UseVisualStyleBackColor = True
    ' 
    ' frm_o_prog
    ' 
    Me.AcceptButton = Me.c_b_OK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8F, 14F)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Tan
    Me.ClientSize = New System.Drawing.Size(314, 110)
    Me.Controls.Add(Me.c_b_OK)
    Me.Controls.Add(Me.c_LB_ver)
    Me.Controls.Add(Me.c_LB_name)
    Me.Font = New System.Drawing.Font("Verdana", 9F)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frm_o_prog"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "О программе"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents c_LB_name As System.Windows.Forms.Label
  Friend WithEvents c_LB_ver As System.Windows.Forms.Label
  Friend WithEvents c_b_OK As System.Windows.Forms.Button
End Class
