Namespace WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1BaseForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.K1TitleBar1 = New K1UILibrary.K1TitleBar
        Me.SuspendLayout()
        '
        'K1TitleBar1
        '
        Me.K1TitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.K1TitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.K1TitleBar1.Name = "K1TitleBar1"
        Me.K1TitleBar1.Size = New System.Drawing.Size(300, 22)
        Me.K1TitleBar1.TabIndex = 0
        '
        'K1BaseForm
        '
        Me.ClientSize = New System.Drawing.Size(300, 200)
        Me.Controls.Add(Me.K1TitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "K1BaseForm"
        Me.BorderColor = System.Drawing.Color.Transparent
        Me.BrushType = modUI.BrushType.Gradient
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents K1TitleBar1 As K1TitleBar
End Class
End Namespace
