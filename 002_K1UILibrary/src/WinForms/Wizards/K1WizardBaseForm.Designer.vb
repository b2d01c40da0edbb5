Namespace WinForms.Wizards
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1WizardBaseForm
    Inherits K1UILibrary.WinForms.Forms.K1BaseForm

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
        Me.components = New System.ComponentModel.Container()
        Me.panContent = New K1UILibrary.WinForms.Containers.K1CornerPanel()
        Me.panStep = New K1UILibrary.WinForms.Containers.K1GradientPanel()
        Me.panCommands = New K1UILibrary.WinForms.Containers.K1GradientPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.bwLoadNextStep = New System.ComponentModel.BackgroundWorker()
        Me.bwLoadPreviousStep = New System.ComponentModel.BackgroundWorker()
        Me.bwCommitStep = New System.ComponentModel.BackgroundWorker()
        Me.btnBookmark = New System.Windows.Forms.Button()
        Me.panHeader = New K1UILibrary.WinForms.Containers.K1GradientPanel()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.panContent.SuspendLayout()
        Me.panCommands.SuspendLayout()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panContent
        '
        Me.panContent.BackColor = System.Drawing.Color.White
        Me.panContent.BorderColour = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.panContent.Controls.Add(Me.panStep)
        Me.panContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panContent.Location = New System.Drawing.Point(0, 97)
        Me.panContent.Margin = New System.Windows.Forms.Padding(0)
        Me.panContent.Name = "panContent"
        Me.panContent.Padding = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.panContent.Size = New System.Drawing.Size(554, 422)
        Me.panContent.TabIndex = 0
        '
        'panStep
        '
        Me.panStep.BackColor = System.Drawing.Color.White
        Me.panStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panStep.GradientColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.panStep.Location = New System.Drawing.Point(2, 0)
        Me.panStep.Margin = New System.Windows.Forms.Padding(0)
        Me.panStep.Name = "panStep"
        Me.panStep.Size = New System.Drawing.Size(550, 367)
        Me.panStep.TabIndex = 0
        '
        'panCommands
        '
        Me.panCommands.BackColor = System.Drawing.Color.White
        Me.panCommands.Controls.Add(Me.btnCancel)
        Me.panCommands.Controls.Add(Me.btnCommit)
        Me.panCommands.Controls.Add(Me.btnNext)
        Me.panCommands.Controls.Add(Me.btnBack)
        Me.panCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panCommands.GradientColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.panCommands.Location = New System.Drawing.Point(2, 367)
        Me.panCommands.Margin = New System.Windows.Forms.Padding(0)
        Me.panCommands.Name = "panCommands"
        Me.panCommands.Size = New System.Drawing.Size(550, 53)
        Me.panCommands.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(12, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(436, 16)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(98, 25)
        Me.btnCommit.TabIndex = 2
        Me.btnCommit.UseVisualStyleBackColor = True
        Me.btnCommit.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(436, 16)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(98, 25)
        Me.btnNext.TabIndex = 1
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(332, 16)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(98, 25)
        Me.btnBack.TabIndex = 0
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'bwLoadNextStep
        '
        '
        'bwLoadPreviousStep
        '
        '
        'bwCommitStep
        '
        '
        'btnBookmark
        '
        Me.btnBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookmark.FlatAppearance.BorderSize = 0
        Me.btnBookmark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBookmark.Image = Global.K1UILibrary.My.Resources.Resources.WizardArrowLeft16
        Me.btnBookmark.Location = New System.Drawing.Point(3, 67)
        Me.btnBookmark.Name = "btnBookmark"
        Me.btnBookmark.Size = New System.Drawing.Size(24, 23)
        Me.btnBookmark.TabIndex = 17
        Me.btnBookmark.TabStop = False
        Me.btnBookmark.UseVisualStyleBackColor = True
        Me.btnBookmark.Visible = False
        '
        'panHeader
        '
        Me.panHeader.BackColor = System.Drawing.Color.White
        Me.panHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.panHeader.Controls.Add(Me.pbImage)
        Me.panHeader.Controls.Add(Me.lblDescription)
        Me.panHeader.Controls.Add(Me.btnBookmark)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panHeader.GradientColor = System.Drawing.Color.FromArgb(CType(CType(135, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.panHeader.Location = New System.Drawing.Point(0, 1)
        Me.panHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(554, 96)
        Me.panHeader.TabIndex = 1
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(107, 13)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(179, 75)
        Me.pbImage.TabIndex = 16
        Me.pbImage.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(41, 9)
        Me.lblDescription.MinimumSize = New System.Drawing.Size(495, 60)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(85, 16)
        Me.lblDescription.TabIndex = 15
        Me.lblDescription.Text = "Instructions:"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(2, 1)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'HelpProvider1
        '
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'LogOutToolStripMenuItem
        '
        Me.LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        Me.LogOutToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.LogOutToolStripMenuItem.Text = "Log Out"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.LogOutToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 48)
        '
        'K1WizardBaseForm
        '
        Me.ClientSize = New System.Drawing.Size(554, 519)
        Me.Controls.Add(Me.panContent)
        Me.Controls.Add(Me.panCommands)
        Me.Controls.Add(Me.panHeader)
        Me.Icon = Global.K1UILibrary.My.Resources.Resources.WizardIcon16
        Me.KeyPreview = True
        Me.Name = "K1WizardBaseForm"
        Me.MainMenuStrip = Nothing
        Me.ShowIcon = False
        Me.panContent.ResumeLayout(False)
        Me.panCommands.ResumeLayout(False)
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents panContent As K1UILibrary.WinForms.Containers.K1CornerPanel
    Protected Friend WithEvents panStep As K1UILibrary.WinForms.Containers.K1GradientPanel
    Protected Friend WithEvents panCommands As K1UILibrary.WinForms.Containers.K1GradientPanel
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnCommit As System.Windows.Forms.Button
    Protected Friend WithEvents btnNext As System.Windows.Forms.Button
    Protected Friend WithEvents btnBack As System.Windows.Forms.Button
    Protected Friend WithEvents bwLoadNextStep As System.ComponentModel.BackgroundWorker
    Protected Friend WithEvents bwLoadPreviousStep As System.ComponentModel.BackgroundWorker
    Protected Friend WithEvents bwCommitStep As System.ComponentModel.BackgroundWorker
    Protected Friend WithEvents btnBookmark As System.Windows.Forms.Button
    Protected Friend WithEvents panHeader As K1UILibrary.WinForms.Containers.K1GradientPanel
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Protected Friend WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Protected Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
