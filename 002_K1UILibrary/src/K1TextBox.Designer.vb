<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1TextBox
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
    Me.txtValue = New K1Text
    Me.SuspendLayout()
    '
    'VScrollBar1
    '
    Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
          Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.VScrollBar1.Dock = System.Windows.Forms.DockStyle.Right
    Me.VScrollBar1.LargeChange = 1
    Me.VScrollBar1.Location = New System.Drawing.Point(252, 0)
    Me.VScrollBar1.Name = "VScrollBar1"
    Me.VScrollBar1.Size = New System.Drawing.Size(16, 150)
    Me.VScrollBar1.TabIndex = 1
    '
    'txtValue
    '
    Me.txtValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top _
          Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtValue.Location = New System.Drawing.Point(0, 0)
    Me.txtValue.Name = "txtValue"
    Me.txtValue.Size = New System.Drawing.Size(250, 150)
    Me.txtValue.TabIndex = 0
    '
    'K1TextBox
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.VScrollBar1)
    Me.Controls.Add(Me.txtValue)
    Me.MinimumSize = New System.Drawing.Size(32, 32)
    Me.Name = "K1TextBox"
    Me.Size = New System.Drawing.Size(268, 150)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
  Protected WithEvents txtValue As K1UILibrary.K1Text
End Class
