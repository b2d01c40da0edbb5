Namespace WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1SQLServerList
    Inherits K1BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbServers = New System.Windows.Forms.ListBox
        Me.btnSelect = New K1UILibrary.WinForms.Common.K1TextButton
        Me.btnClose = New K1UILibrary.WinForms.Common.K1TextButton
        Me.SuspendLayout()
        '
        'lbServers
        '
        Me.lbServers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lbServers.ItemHeight = 14
        Me.lbServers.Location = New System.Drawing.Point(6, 34)
        Me.lbServers.Name = "lbServers"
        Me.lbServers.Size = New System.Drawing.Size(240, 256)
        Me.lbServers.Sorted = True
        Me.lbServers.TabIndex = 0
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.Location = New System.Drawing.Point(258, 34)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(128, 24)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "&Select"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(258, 66)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        '
        'K1SQLServerList
        '
        Me.ClientSize = New System.Drawing.Size(394, 302)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.lbServers)
        Me.Name = "K1SQLServerList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SQL Server List"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbServers As System.Windows.Forms.ListBox
    Friend WithEvents btnSelect As K1UILibrary.WinForms.Common.K1TextButton
    Friend WithEvents btnClose As K1UILibrary.WinForms.Common.K1TextButton

End Class
End Namespace
