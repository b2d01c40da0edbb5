<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1MessageBox
    Inherits K1UILibrary.WinForms.Forms.K1BaseForm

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
        Me.components = New System.ComponentModel.Container
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.panDetails = New K1UILibrary.WinForms.Containers.K1CaptionPanel
        Me.lblDetails = New System.Windows.Forms.Label
        Me.panButtons = New System.Windows.Forms.Panel
        Me.panDetail = New System.Windows.Forms.Panel
        Me.panBody = New System.Windows.Forms.Panel
        Me.panMidButtons = New System.Windows.Forms.Panel
        Me.panYes = New System.Windows.Forms.Panel
        Me.panOK = New System.Windows.Forms.Panel
        Me.panNo = New System.Windows.Forms.Panel
        Me.panClose = New System.Windows.Forms.Panel
        Me.panCancel = New System.Windows.Forms.Panel
        Me.panMessage = New System.Windows.Forms.Panel
        Me.panInnerDetails = New System.Windows.Forms.Panel
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.panDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panButtons.SuspendLayout()
        Me.panDetail.SuspendLayout()
        Me.panBody.SuspendLayout()
        Me.panMidButtons.SuspendLayout()
        Me.panYes.SuspendLayout()
        Me.panOK.SuspendLayout()
        Me.panNo.SuspendLayout()
        Me.panClose.SuspendLayout()
        Me.panCancel.SuspendLayout()
        Me.panMessage.SuspendLayout()
        Me.panInnerDetails.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(0, 0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(51, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblMessage.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(314, 26)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Message"
        Me.lblMessage.UseMnemonic = False
        '
        'btnYes
        '
        Me.btnYes.BackColor = System.Drawing.SystemColors.Control
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnYes.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.Location = New System.Drawing.Point(0, 0)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(51, 23)
        Me.btnYes.TabIndex = 0
        Me.btnYes.Text = "Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.Location = New System.Drawing.Point(0, 0)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(51, 23)
        Me.btnNo.TabIndex = 0
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(51, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(51, 23)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panDetails
        '
        Me.panDetails.BackColor = System.Drawing.SystemColors.Control
        Me.panDetails.CaptionColor = System.Drawing.SystemColors.MenuHighlight
        Me.panDetails.CaptionStyle = K1UILibrary.WinForms.Containers.K1CaptionPanel.enumBorderStyle.DATA
        Me.panDetails.CollapseDirection = K1UILibrary.WinForms.Containers.K1CaptionPanel.enumDirection.UP
        Me.panDetails.CollapsedSize = New System.Drawing.Size(102, 19)
        Me.panDetails.Controls.Add(Me.panDetail)
        Me.panDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panDetails.ExpandDirection = K1UILibrary.WinForms.Containers.K1CaptionPanel.enumDirection.UP
        Me.panDetails.ExpandedSize = New System.Drawing.Size(104, 23)
        Me.panDetails.Location = New System.Drawing.Point(0, 0)
        Me.panDetails.Name = "panDetails"
        Me.panDetails.Padding = New System.Windows.Forms.Padding(1)
        Me.panDetails.Size = New System.Drawing.Size(314, 23)
        Me.panDetails.State = K1UILibrary.WinForms.Containers.K1CaptionPanel.enumSTATE.COLLAPSED
        Me.panDetails.TabIndex = 1
        Me.panDetails.TitleText = "Details"
        Me.panDetails.UseAnimation = True
        Me.panDetails.WaitInterval = 25
        '
        'lblDetails
        '
        Me.lblDetails.BackColor = System.Drawing.SystemColors.Control
        Me.lblDetails.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lblDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDetails.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDetails.Location = New System.Drawing.Point(0, 0)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Padding = New System.Windows.Forms.Padding(4)
        Me.lblDetails.Size = New System.Drawing.Size(306, 26)
        Me.lblDetails.TabIndex = 0
        Me.lblDetails.Text = "Details section"
        '
        'panButtons
        '
        Me.panButtons.Controls.Add(Me.panMidButtons)
        Me.panButtons.Controls.Add(Me.panOK)
        Me.panButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButtons.Location = New System.Drawing.Point(0, 52)
        Me.panButtons.Name = "panButtons"
        Me.panButtons.Padding = New System.Windows.Forms.Padding(4)
        Me.panButtons.Size = New System.Drawing.Size(314, 32)
        Me.panButtons.TabIndex = 0
        '
        'panDetail
        '
        Me.panDetail.Controls.Add(Me.panInnerDetails)
        Me.panDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDetail.Location = New System.Drawing.Point(0, 23)
        Me.panDetail.Name = "panDetail"
        Me.panDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.panDetail.Size = New System.Drawing.Size(314, 26)
        Me.panDetail.TabIndex = 1
        '
        'panBody
        '
        Me.panBody.Controls.Add(Me.panMessage)
        Me.panBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBody.Location = New System.Drawing.Point(0, 0)
        Me.panBody.Name = "panBody"
        Me.panBody.Padding = New System.Windows.Forms.Padding(4)
        Me.panBody.Size = New System.Drawing.Size(314, 26)
        Me.panBody.TabIndex = 0
        '
        'panMidButtons
        '
        Me.panMidButtons.Controls.Add(Me.panCancel)
        Me.panMidButtons.Controls.Add(Me.panNo)
        Me.panMidButtons.Controls.Add(Me.panYes)
        Me.panMidButtons.Controls.Add(Me.panClose)
        Me.panMidButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.panMidButtons.Location = New System.Drawing.Point(4, 4)
        Me.panMidButtons.Name = "panMidButtons"
        Me.panMidButtons.Size = New System.Drawing.Size(161, 24)
        Me.panMidButtons.TabIndex = 1
        '
        'panYes
        '
        Me.panYes.Controls.Add(Me.btnYes)
        Me.panYes.Dock = System.Windows.Forms.DockStyle.Left
        Me.panYes.Location = New System.Drawing.Point(57, 0)
        Me.panYes.Name = "panYes"
        Me.panYes.Padding = New System.Windows.Forms.Padding(4)
        Me.panYes.Size = New System.Drawing.Size(57, 24)
        Me.panYes.TabIndex = 1
        '
        'panOK
        '
        Me.panOK.Controls.Add(Me.btnOK)
        Me.panOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.panOK.Location = New System.Drawing.Point(227, 4)
        Me.panOK.Name = "panOK"
        Me.panOK.Padding = New System.Windows.Forms.Padding(4)
        Me.panOK.Size = New System.Drawing.Size(59, 24)
        Me.panOK.TabIndex = 0
        '
        'panNo
        '
        Me.panNo.Controls.Add(Me.btnNo)
        Me.panNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.panNo.Location = New System.Drawing.Point(0, 0)
        Me.panNo.Name = "panNo"
        Me.panNo.Padding = New System.Windows.Forms.Padding(4)
        Me.panNo.Size = New System.Drawing.Size(57, 24)
        Me.panNo.TabIndex = 2
        '
        'panClose
        '
        Me.panClose.Controls.Add(Me.btnClose)
        Me.panClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.panClose.Location = New System.Drawing.Point(114, 0)
        Me.panClose.Name = "panClose"
        Me.panClose.Padding = New System.Windows.Forms.Padding(4)
        Me.panClose.Size = New System.Drawing.Size(59, 24)
        Me.panClose.TabIndex = 0
        '
        'panCancel
        '
        Me.panCancel.Controls.Add(Me.btnCancel)
        Me.panCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCancel.Location = New System.Drawing.Point(0, 0)
        Me.panCancel.Name = "panCancel"
        Me.panCancel.Padding = New System.Windows.Forms.Padding(4)
        Me.panCancel.Size = New System.Drawing.Size(161, 24)
        Me.panCancel.TabIndex = 3
        '
        'panMessage
        '
        Me.panMessage.Controls.Add(Me.lblMessage)
        Me.panMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMessage.Location = New System.Drawing.Point(4, 4)
        Me.panMessage.Name = "panMessage"
        Me.panMessage.Size = New System.Drawing.Size(314, 26)
        Me.panMessage.TabIndex = 0
        '
        'panInnerDetails
        '
        Me.panInnerDetails.Controls.Add(Me.lblDetails)
        Me.panInnerDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInnerDetails.Location = New System.Drawing.Point(4, 4)
        Me.panInnerDetails.Name = "panInnerDetails"
        Me.panInnerDetails.Size = New System.Drawing.Size(306, 18)
        Me.panInnerDetails.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(97, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'K1MessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(314, 84)
        Me.Controls.Add(Me.panBody)
        Me.Controls.Add(Me.panDetails)
        Me.Controls.Add(Me.panButtons)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "K1MessageBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message Box"
        CType(Me.panDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panButtons.ResumeLayout(False)
        Me.panDetail.ResumeLayout(False)
        Me.panBody.ResumeLayout(False)
        Me.panMidButtons.ResumeLayout(False)
        Me.panYes.ResumeLayout(False)
        Me.panOK.ResumeLayout(False)
        Me.panNo.ResumeLayout(False)
        Me.panClose.ResumeLayout(False)
        Me.panCancel.ResumeLayout(False)
        Me.panMessage.ResumeLayout(False)
        Me.panInnerDetails.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents panDetails As K1UILibrary.WinForms.Containers.K1CaptionPanel
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents panButtons As System.Windows.Forms.Panel
    Friend WithEvents panDetail As System.Windows.Forms.Panel
    Friend WithEvents panBody As System.Windows.Forms.Panel
    Friend WithEvents panMidButtons As System.Windows.Forms.Panel
    Friend WithEvents panYes As System.Windows.Forms.Panel
    Friend WithEvents panOK As System.Windows.Forms.Panel
    Friend WithEvents panNo As System.Windows.Forms.Panel
    Friend WithEvents panClose As System.Windows.Forms.Panel
    Friend WithEvents panCancel As System.Windows.Forms.Panel
    Friend WithEvents panMessage As System.Windows.Forms.Panel
    Friend WithEvents panInnerDetails As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
