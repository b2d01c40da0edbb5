Namespace WinForms.Wizards.CommonSteps

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class WizardWaitStep
        Inherits WizardStepBase

        'UserControl overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
            Me.K1ProgressBar1 = New K1UILibrary.WinForms.Common.K1ProgressBar
            Me.lblMessage = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'K1ProgressBar1
            '
            Me.K1ProgressBar1.ForceMinimumValue = False
            Me.K1ProgressBar1.ForeColor = System.Drawing.Color.Empty
            Me.K1ProgressBar1.ForeColor2 = System.Drawing.Color.Empty
            Me.K1ProgressBar1.ProgressBarType = K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType.INCREMENTAL
            Me.K1ProgressBar1.Location = New System.Drawing.Point(3, 32)
            Me.K1ProgressBar1.Margin = New System.Windows.Forms.Padding(0)
            Me.K1ProgressBar1.Maximum = 64
            Me.K1ProgressBar1.Minimum = 0
            Me.K1ProgressBar1.Name = "K1ProgressBar1"
            Me.K1ProgressBar1.ShowVisualProgressValues = False
            Me.K1ProgressBar1.Size = New System.Drawing.Size(400, 23)
            Me.K1ProgressBar1.TabIndex = 3
            Me.K1ProgressBar1.WaveAmplitude = 0.05!
            Me.K1ProgressBar1.WaveFrequency = 2.0!
            Me.K1ProgressBar1.WaveSpeed = 7.0!
            '
            'lblMessage
            '
            Me.lblMessage.ForeColor = System.Drawing.Color.Black
            Me.lblMessage.Location = New System.Drawing.Point(3, 4)
            Me.lblMessage.Name = "lblMessage"
            Me.lblMessage.Size = New System.Drawing.Size(400, 16)
            Me.lblMessage.TabIndex = 0
            Me.lblMessage.Text = "No Data at this time..."
            Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'WizardWaitStep
            '
            Me.Controls.Add(Me.K1ProgressBar1)
            Me.Controls.Add(Me.lblMessage)
            Me.Name = "WizardWaitStep"
            Me.Size = New System.Drawing.Size(562, 58)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents K1ProgressBar1 As K1UILibrary.WinForms.Common.K1ProgressBar
        Friend WithEvents lblMessage As System.Windows.Forms.Label

    End Class
End Namespace
