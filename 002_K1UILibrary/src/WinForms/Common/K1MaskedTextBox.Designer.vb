Namespace WinForms.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1MaskedTextBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblExample = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'txtValue
        '
        Me.txtValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValue.Location = New System.Drawing.Point(0, 0)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(150, 20)
        Me.txtValue.TabIndex = 0
        '
        'lblExample
        '
        Me.lblExample.BackColor = System.Drawing.SystemColors.Window
        Me.lblExample.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblExample.Location = New System.Drawing.Point(3, 2)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(145, 16)
        Me.lblExample.Visible = False
        '
        'K1MaskedTextBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.lblExample)
        Me.Controls.Add(Me.txtValue)
        Me.Name = "K1MaskedTextBox"
        Me.Size = New System.Drawing.Size(150, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class

End Namespace
