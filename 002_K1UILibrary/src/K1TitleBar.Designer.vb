<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1TitleBar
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panIcon = New System.Windows.Forms.Panel
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblTitle = New K1UILibrary.clsTitleLabel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnClose = New K1UILibrary.WinForms.Common.K1ImageButton
        Me.btnNormalize = New K1UILibrary.WinForms.Common.K1ImageButton
        Me.btnMaximize = New K1UILibrary.WinForms.Common.K1ImageButton
        Me.btnMinimize = New K1UILibrary.WinForms.Common.K1ImageButton
        Me.btnHelp = New K1UILibrary.WinForms.Common.K1ImageButton
        Me.panIcon.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panIcon
        '
        Me.panIcon.BackgroundImage = Global.K1UILibrary.My.Resources.TB_Base
        Me.panIcon.Controls.Add(Me.picIcon)
        Me.panIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.panIcon.Location = New System.Drawing.Point(0, 0)
        Me.panIcon.Name = "panIcon"
        Me.panIcon.Size = New System.Drawing.Size(22, 22)
        Me.panIcon.TabIndex = 1
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(3, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(16, 16)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Location = New System.Drawing.Point(22, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(282, 22)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "TitleBar"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnNormalize)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnMaximize)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnMinimize)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnHelp)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(145, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(159, 22)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.K1Style = K1UILibrary.WinForms.Common.enumButtonStyle.TitleBarClose
        Me.btnClose.Location = New System.Drawing.Point(3, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 16)
        Me.btnClose.TabIndex = 0
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNormalize
        '
        Me.btnNormalize.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNormalize.K1Style = K1UILibrary.WinForms.Common.enumButtonStyle.TitleBarNormalize
        Me.btnNormalize.Location = New System.Drawing.Point(29, 3)
        Me.btnNormalize.Name = "btnNormalize"
        Me.btnNormalize.Size = New System.Drawing.Size(20, 16)
        Me.btnNormalize.TabIndex = 4
        Me.btnNormalize.UseVisualStyleBackColor = True
        '
        'btnMaximize
        '
        Me.btnMaximize.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMaximize.K1Style = K1UILibrary.WinForms.Common.enumButtonStyle.TitleBarMaximize
        Me.btnMaximize.Location = New System.Drawing.Point(55, 3)
        Me.btnMaximize.Name = "btnMaximize"
        Me.btnMaximize.Size = New System.Drawing.Size(20, 16)
        Me.btnMaximize.TabIndex = 1
        Me.btnMaximize.UseVisualStyleBackColor = True
        '
        'btnMinimize
        '
        Me.btnMinimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMinimize.K1Style = K1UILibrary.WinForms.Common.enumButtonStyle.TitleBarMinimize
        Me.btnMinimize.Location = New System.Drawing.Point(81, 3)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(20, 16)
        Me.btnMinimize.TabIndex = 2
        Me.btnMinimize.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.K1Style = K1UILibrary.WinForms.Common.enumButtonStyle.TitleBarHelp
        Me.btnHelp.Location = New System.Drawing.Point(107, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(20, 16)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'K1TitleBar
        '
        Me.BackColor = System.Drawing.Color.Empty
        Me.BackgroundImage = Global.K1UILibrary.My.Resources.TB_Base
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.panIcon)
        Me.Name = "K1TitleBar"
        Me.Size = New System.Drawing.Size(304, 22)
        Me.panIcon.ResumeLayout(False)
        Me.panIcon.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panIcon As System.Windows.Forms.Panel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As K1UILibrary.clsTitleLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClose As K1UILibrary.WinForms.Common.K1ImageButton
    Friend WithEvents btnNormalize As K1UILibrary.WinForms.Common.K1ImageButton
    Friend WithEvents btnMaximize As K1UILibrary.WinForms.Common.K1ImageButton
    Friend WithEvents btnMinimize As K1UILibrary.WinForms.Common.K1ImageButton
    Friend WithEvents btnHelp As K1UILibrary.WinForms.Common.K1ImageButton

End Class
