<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewWizard
  Inherits System.Windows.Forms.Form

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

  Friend WithEvents ucTitle As ucTitleBar
  Friend WithEvents picBanner As System.Windows.Forms.PictureBox
  Friend WithEvents lblStep As System.Windows.Forms.Label
  Friend WithEvents lblMessage As System.Windows.Forms.Label
  Friend WithEvents panStep As System.Windows.Forms.Panel
  Friend WithEvents panButtons As System.Windows.Forms.Panel
  Friend WithEvents btnBack As clsButton
  Friend WithEvents btnNext As clsButton

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ucTitle = New ucTitleBar
    Me.picBanner = New System.Windows.Forms.PictureBox
    Me.lblStep = New System.Windows.Forms.Label
    Me.lblMessage = New System.Windows.Forms.Label
    Me.panStep = New System.Windows.Forms.Panel
    Me.panButtons = New System.Windows.Forms.Panel
    Me.btnBack = New clsButton
    Me.btnNext = New clsButton
    Me.panButtons.SuspendLayout()
    Me.SuspendLayout()
    '
    'ucTitle
    '
    Me.ucTitle.Dock = System.Windows.Forms.DockStyle.Top
    Me.ucTitle.Name = "ucTitle"
    Me.ucTitle.Size = New System.Drawing.Size(480, 20)
    Me.ucTitle.UseClose = True
    Me.ucTitle.UseMinimize = True
    Me.ucTitle.UseMaximize = False
    Me.ucTitle.UseHelp = False
    '
    'picBanner
    '
    Me.picBanner.Dock = System.Windows.Forms.DockStyle.Top
    Me.picBanner.Image = My.Resources.Vallanex_Banner
    Me.picBanner.Name = "picBanner"
    Me.picBanner.Size = New System.Drawing.Size(480, 60)
    Me.picBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    '
    'lblStep
    '
    Me.lblStep.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
    Me.lblStep.Name = "lblStep"
    Me.lblStep.Padding = New System.Windows.Forms.Padding(8, 4, 0, 0)
    Me.lblStep.Size = New System.Drawing.Size(480, 26)
    '
    'lblMessage
    '
    Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblMessage.Name = "lblMessage"
    Me.lblMessage.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
    Me.lblMessage.Size = New System.Drawing.Size(480, 24)
    '
    'panStep
    '
    Me.panStep.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panStep.Name = "panStep"
    '
    'panButtons
    '
    Me.panButtons.Controls.Add(Me.btnBack)
    Me.panButtons.Controls.Add(Me.btnNext)
    Me.panButtons.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.panButtons.Name = "panButtons"
    Me.panButtons.Size = New System.Drawing.Size(480, 40)
    '
    'btnBack
    '
    Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnBack.Location = New System.Drawing.Point(290, 8)
    Me.btnBack.Name = "btnBack"
    Me.btnBack.Size = New System.Drawing.Size(85, 25)
    Me.btnBack.TabIndex = 1
    Me.btnBack.Text = "< Back"
    '
    'btnNext
    '
    Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnNext.Location = New System.Drawing.Point(385, 8)
    Me.btnNext.Name = "btnNext"
    Me.btnNext.Size = New System.Drawing.Size(85, 25)
    Me.btnNext.TabIndex = 0
    '
    'frmNewWizard
    '
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(480, 420)
    Me.Controls.Add(Me.panStep)
    Me.Controls.Add(Me.panButtons)
    Me.Controls.Add(Me.lblMessage)
    Me.Controls.Add(Me.lblStep)
    Me.Controls.Add(Me.picBanner)
    Me.Controls.Add(Me.ucTitle)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmNewWizard"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.panButtons.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
