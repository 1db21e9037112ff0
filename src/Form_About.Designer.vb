<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_About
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
    Me.lbl_Title = New System.Windows.Forms.Label()
    Me.btn_OK = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lbl_Title
    '
    Me.lbl_Title.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_Title.ForeColor = System.Drawing.Color.Navy
    Me.lbl_Title.Location = New System.Drawing.Point(12, 20)
    Me.lbl_Title.Name = "lbl_Title"
    Me.lbl_Title.Size = New System.Drawing.Size(276, 24)
    Me.lbl_Title.TabIndex = 0
    Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btn_OK
    '
    Me.btn_OK.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_OK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_OK.Location = New System.Drawing.Point(105, 60)
    Me.btn_OK.Name = "btn_OK"
    Me.btn_OK.Size = New System.Drawing.Size(90, 25)
    Me.btn_OK.TabIndex = 1
    Me.btn_OK.Text = "OK"
    Me.btn_OK.UseVisualStyleBackColor = False
    '
    'Form_About
    '
    Me.AcceptButton = Me.btn_OK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(160, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(300, 100)
    Me.Controls.Add(Me.btn_OK)
    Me.Controls.Add(Me.lbl_Title)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Form_About"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "About"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lbl_Title As System.Windows.Forms.Label
  Friend WithEvents btn_OK As System.Windows.Forms.Button
End Class
