<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTitleBar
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

  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents picClose As System.Windows.Forms.PictureBox
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents picHelp As System.Windows.Forms.PictureBox
  Friend WithEvents picIcon As System.Windows.Forms.PictureBox
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents picMinimize As System.Windows.Forms.PictureBox
  Friend WithEvents picHelpOver As System.Windows.Forms.PictureBox
  Friend WithEvents picMinimizeOver As System.Windows.Forms.PictureBox
  Friend WithEvents picCloseOver As System.Windows.Forms.PictureBox
  Friend WithEvents picHelpNormal As System.Windows.Forms.PictureBox
  Friend WithEvents picMinimizeNormal As System.Windows.Forms.PictureBox
  Friend WithEvents picCloseNormal As System.Windows.Forms.PictureBox
  Friend WithEvents panControl As System.Windows.Forms.Panel
  Friend WithEvents panIcon As System.Windows.Forms.Panel
  Friend WithEvents picMaximize As System.Windows.Forms.PictureBox
  Friend WithEvents picMaximizeNormal As System.Windows.Forms.PictureBox
  Friend WithEvents picMaximizeOver As System.Windows.Forms.PictureBox
  Friend WithEvents picMaximizeNormal2 As System.Windows.Forms.PictureBox
  Friend WithEvents picMaximizeOver2 As System.Windows.Forms.PictureBox

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTitleBar))
    Me.lblTitle = New System.Windows.Forms.Label
    Me.picClose = New System.Windows.Forms.PictureBox
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.picHelp = New System.Windows.Forms.PictureBox
    Me.picIcon = New System.Windows.Forms.PictureBox
    Me.Panel4 = New System.Windows.Forms.Panel
    Me.Panel5 = New System.Windows.Forms.Panel
    Me.picMinimize = New System.Windows.Forms.PictureBox
    Me.picHelpOver = New System.Windows.Forms.PictureBox
    Me.picMinimizeOver = New System.Windows.Forms.PictureBox
    Me.picCloseOver = New System.Windows.Forms.PictureBox
    Me.picHelpNormal = New System.Windows.Forms.PictureBox
    Me.picMinimizeNormal = New System.Windows.Forms.PictureBox
    Me.picCloseNormal = New System.Windows.Forms.PictureBox
    Me.panControl = New System.Windows.Forms.Panel
    Me.panIcon = New System.Windows.Forms.Panel
    Me.picMaximize = New System.Windows.Forms.PictureBox
    Me.picMaximizeNormal = New System.Windows.Forms.PictureBox
    Me.picMaximizeOver = New System.Windows.Forms.PictureBox
    Me.picMaximizeNormal2 = New System.Windows.Forms.PictureBox
    Me.picMaximizeOver2 = New System.Windows.Forms.PictureBox
    Me.Panel1.SuspendLayout()
    Me.picHelp.SuspendLayout()
    Me.Panel4.SuspendLayout()
    Me.Panel5.SuspendLayout()
    Me.panControl.SuspendLayout()
    Me.panIcon.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblTitle
    '
    Me.lblTitle.BackColor = System.Drawing.Color.Transparent
    Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
    Me.lblTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(323, 20)
    Me.lblTitle.TabIndex = 9
    Me.lblTitle.Text = "Logon"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'picClose
    '
    Me.picClose.BackColor = System.Drawing.Color.Transparent
    Me.picClose.Image = CType(resources.GetObject("picClose.Image"), System.Drawing.Image)
    Me.picClose.Location = New System.Drawing.Point(55, -1)
    Me.picClose.Name = "picClose"
    Me.picClose.Size = New System.Drawing.Size(18, 22)
    Me.picClose.TabIndex = 13
    Me.picClose.TabStop = False
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.Transparent
    Me.panIcon.Controls.Add(Me.picHelp)
    Me.Panel1.Controls.Add(Me.picIcon)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(59, 20)
    Me.Panel1.TabIndex = 14
    '
    'picHelp
    '
    Me.picHelp.BackColor = System.Drawing.Color.Transparent
    Me.panControl.Controls.Add(Me.Panel4)
    Me.picHelp.Location = New System.Drawing.Point(37, 0)
    Me.picHelp.Name = "picHelp"
    Me.picHelp.Size = New System.Drawing.Size(18, 20)
    Me.picHelp.TabIndex = 12
    Me.picHelp.TabStop = False
    '
    'picIcon
    '
    Me.picIcon.BackColor = System.Drawing.Color.Transparent
    Me.picIcon.Location = New System.Drawing.Point(5, 4)
    Me.picIcon.Name = "picIcon"
    Me.picIcon.Size = New System.Drawing.Size(14, 14)
    Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
    Me.picIcon.TabIndex = 10
    Me.picIcon.TabStop = False
    '
    'Panel4
    '
    Me.Panel4.BackColor = System.Drawing.Color.Transparent
    Me.Panel4.Controls.Add(Me.Panel5)
    Me.Panel4.Controls.Add(Me.picMinimize)
    Me.Panel4.Controls.Add(Me.picHelpOver)
    Me.Panel4.Controls.Add(Me.picMinimizeOver)
    Me.Panel4.Controls.Add(Me.picCloseOver)
    Me.Panel4.Controls.Add(Me.picHelpNormal)
    Me.Panel4.Controls.Add(Me.picMinimizeNormal)
    Me.Panel4.Controls.Add(Me.picCloseNormal)
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel4.Location = New System.Drawing.Point(405, 0)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(73, 20)
    Me.Panel4.TabIndex = 20
    '
    'Panel5
    '
    Me.Panel5.BackColor = System.Drawing.Color.Transparent
    Me.Panel5.Controls.Add(Me.lblTitle)
    Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
    Me.Panel5.Location = New System.Drawing.Point(0, 0)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(323, 20)
    Me.Panel5.TabIndex = 10
    '
    'picMinimize
    '
    Me.picMinimize.BackColor = System.Drawing.Color.Transparent
    Me.picMinimize.Image = CType(resources.GetObject("picMinimize.Image"), System.Drawing.Image)
    Me.picMinimize.Location = New System.Drawing.Point(1, 1)
    Me.picMinimize.Name = "picMinimize"
    Me.picMinimize.Size = New System.Drawing.Size(18, 18)
    Me.picMinimize.TabIndex = 23
    Me.picMinimize.TabStop = False
    Me.picMinimize.Visible = False
    '
    'picHelpOver
    '
    Me.picHelpOver.BackColor = System.Drawing.Color.Transparent
    Me.picHelpOver.Image = CType(resources.GetObject("picHelpOver.Image"), System.Drawing.Image)
    Me.picHelpOver.Location = New System.Drawing.Point(37, 1)
    Me.picHelpOver.Name = "picHelpOver"
    Me.picHelpOver.Size = New System.Drawing.Size(18, 18)
    Me.picHelpOver.TabIndex = 25
    Me.picHelpOver.TabStop = False
    Me.picHelpOver.Visible = False
    '
    'picMinimizeOver
    '
    Me.picMinimizeOver.BackColor = System.Drawing.Color.Transparent
    Me.picMinimizeOver.Image = CType(resources.GetObject("picMinimizeOver.Image"), System.Drawing.Image)
    Me.picMinimizeOver.Location = New System.Drawing.Point(1, 1)
    Me.picMinimizeOver.Name = "picMinimizeOver"
    Me.picMinimizeOver.Size = New System.Drawing.Size(18, 18)
    Me.picMinimizeOver.TabIndex = 24
    Me.picMinimizeOver.TabStop = False
    Me.picMinimizeOver.Visible = False
    '
    'picCloseOver
    '
    Me.picCloseOver.BackColor = System.Drawing.Color.Transparent
    Me.picCloseOver.Image = CType(resources.GetObject("picCloseOver.Image"), System.Drawing.Image)
    Me.picCloseOver.Location = New System.Drawing.Point(55, 1)
    Me.picCloseOver.Name = "picCloseOver"
    Me.picCloseOver.Size = New System.Drawing.Size(18, 18)
    Me.picCloseOver.TabIndex = 17
    Me.picCloseOver.TabStop = False
    Me.picCloseOver.Visible = False
    '
    'picHelpNormal
    '
    Me.picHelpNormal.BackColor = System.Drawing.Color.Transparent
    Me.picHelpNormal.Image = CType(resources.GetObject("picHelpNormal.Image"), System.Drawing.Image)
    Me.picHelpNormal.Location = New System.Drawing.Point(37, 1)
    Me.picHelpNormal.Name = "picHelpNormal"
    Me.picHelpNormal.Size = New System.Drawing.Size(18, 18)
    Me.picHelpNormal.TabIndex = 22
    Me.picHelpNormal.TabStop = False
    '
    'picMinimizeNormal
    '
    Me.picMinimizeNormal.BackColor = System.Drawing.Color.Transparent
    Me.picMinimizeNormal.Image = CType(resources.GetObject("picMinimizeNormal.Image"), System.Drawing.Image)
    Me.picMinimizeNormal.Location = New System.Drawing.Point(1, 1)
    Me.picMinimizeNormal.Name = "picMinimizeNormal"
    Me.picMinimizeNormal.Size = New System.Drawing.Size(18, 18)
    Me.picMinimizeNormal.TabIndex = 18
    Me.picMinimizeNormal.TabStop = False
    '
    'picCloseNormal
    '
    Me.picCloseNormal.BackColor = System.Drawing.Color.Transparent
    Me.picCloseNormal.Image = CType(resources.GetObject("picCloseNormal.Image"), System.Drawing.Image)
    Me.picCloseNormal.Location = New System.Drawing.Point(55, 1)
    Me.picCloseNormal.Name = "picCloseNormal"
    Me.picCloseNormal.Size = New System.Drawing.Size(18, 18)
    Me.picCloseNormal.TabIndex = 16
    Me.picCloseNormal.TabStop = False
    '
    'panControl
    '
    Me.panControl.BackColor = System.Drawing.Color.Transparent
    Me.panControl.Controls.Add(Me.panIcon)
    Me.panIcon.Controls.Add(Me.picMaximize)
    Me.panControl.Controls.Add(Me.picMaximizeNormal)
    Me.panControl.Controls.Add(Me.picMaximizeOver)
    Me.panControl.Controls.Add(Me.picMaximizeNormal2)
    Me.panControl.Controls.Add(Me.picMaximizeOver2)
    Me.panControl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panControl.Location = New System.Drawing.Point(59, 0)
    Me.panControl.Name = "panControl"
    Me.panControl.Size = New System.Drawing.Size(346, 20)
    Me.panControl.TabIndex = 15
    '
    'panIcon
    '
    Me.panIcon.BackColor = System.Drawing.Color.Transparent
    Me.panIcon.Controls.Add(Me.picMinimize)
    Me.panIcon.Controls.Add(Me.picClose)
    Me.panIcon.Controls.Add(Me.picMinimizeOver)
    Me.panIcon.Controls.Add(Me.picHelpOver)
    Me.panIcon.Controls.Add(Me.picMinimizeNormal)
    Me.panIcon.Controls.Add(Me.picHelpNormal)
    Me.panIcon.Controls.Add(Me.picCloseNormal)
    Me.panIcon.Controls.Add(Me.picCloseOver)
    Me.panIcon.Dock = System.Windows.Forms.DockStyle.Right
    Me.panIcon.Location = New System.Drawing.Point(282, 0)
    Me.panIcon.Name = "panIcon"
    Me.panIcon.Size = New System.Drawing.Size(73, 20)
    Me.panIcon.TabIndex = 21
    '
    'picMaximize
    '
    Me.picMaximize.BackColor = System.Drawing.Color.Transparent
    Me.picMaximize.Image = CType(resources.GetObject("picMaximize.Image"), System.Drawing.Image)
    Me.picMaximize.Location = New System.Drawing.Point(19, -1)
    Me.picMaximize.Name = "picMaximize"
    Me.picMaximize.Size = New System.Drawing.Size(18, 22)
    Me.picMaximize.TabIndex = 29
    Me.picMaximize.TabStop = False
    '
    'picMaximizeNormal
    '
    Me.picMaximizeNormal.BackColor = System.Drawing.Color.Transparent
    Me.picMaximizeNormal.Image = CType(resources.GetObject("picMaximizeNormal.Image"), System.Drawing.Image)
    Me.picMaximizeNormal.Location = New System.Drawing.Point(19, 1)
    Me.picMaximizeNormal.Name = "picMaximizeNormal"
    Me.picMaximizeNormal.Size = New System.Drawing.Size(18, 18)
    Me.picMaximizeNormal.TabIndex = 17
    Me.picMaximizeNormal.TabStop = False
    '
    'picMaximizeOver
    '
    Me.picMaximizeOver.BackColor = System.Drawing.Color.Transparent
    Me.picMaximizeOver.Image = CType(resources.GetObject("picMaximizeOver.Image"), System.Drawing.Image)
    Me.picMaximizeOver.Location = New System.Drawing.Point(19, 1)
    Me.picMaximizeOver.Name = "picMaximizeOver"
    Me.picMaximizeOver.Size = New System.Drawing.Size(18, 18)
    Me.picMaximizeOver.TabIndex = 27
    Me.picMaximizeOver.TabStop = False
    Me.picMaximizeOver.Visible = False
    '
    'picMaximizeNormal2
    '
    Me.picMaximizeNormal2.BackColor = System.Drawing.Color.Transparent
    Me.picMaximizeNormal2.Image = CType(resources.GetObject("picMaximizeNormal2.Image"), System.Drawing.Image)
    Me.picMaximizeNormal2.Location = New System.Drawing.Point(0, 0)
    Me.picMaximizeNormal2.Name = "picMaximizeNormal2"
    Me.picMaximizeNormal2.Size = New System.Drawing.Size(19, 20)
    Me.picMaximizeNormal2.TabIndex = 30
    Me.picMaximizeNormal2.TabStop = False
    '
    'picMaximizeOver2
    '
    Me.picMaximizeOver2.BackColor = System.Drawing.Color.Transparent
    Me.picMaximizeOver2.Image = CType(resources.GetObject("picMaximizeOver2.Image"), System.Drawing.Image)
    Me.picMaximizeOver2.Location = New System.Drawing.Point(19, 1)
    Me.picMaximizeOver2.Name = "picMaximizeOver2"
    Me.picMaximizeOver2.Size = New System.Drawing.Size(18, 18)
    Me.picMaximizeOver2.TabIndex = 31
    Me.picMaximizeOver2.TabStop = False
    Me.picMaximizeOver2.Visible = False
    '
    'ucTitleBar
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Transparent
    Me.Controls.Add(Me.panControl)
    Me.Controls.Add(Me.Panel1)
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Margin = New System.Windows.Forms.Padding(1)
    Me.Name = "ucTitleBar"
    Me.Size = New System.Drawing.Size(405, 20)
    Me.Panel1.ResumeLayout(False)
    Me.picHelp.ResumeLayout(False)
    Me.Panel4.ResumeLayout(False)
    Me.Panel5.ResumeLayout(False)
    Me.panControl.ResumeLayout(False)
    Me.panIcon.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
