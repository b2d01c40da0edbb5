Namespace WinForms.Wizards.CommonSteps
    ''' <summary>
    ''' This is a progress-only step. It shows no navigation buttons, is never cached and is flagged
    ''' for removal from the cache.
    ''' </summary>
    Public Class WizardWaitStep
        Inherits WizardStepBase

#Region " Class Declarations "
        Private Delegate Sub NewMessageHandler(ByVal strNewMessage As String)
        Private Delegate Sub IncrementHandler(ByVal intValue As Integer, ByVal strNewMessage As String)
        Private Delegate Sub ResetProgressBarHandler(ByVal ForeColor As System.Drawing.Color, ByVal ForeColor2 As System.Drawing.Color, ByVal intMaximumValue As Integer, ByVal intMinimumValue As Integer)
#End Region

#Region " Constructors "

        ''' <summary>Initializes the system</summary>
        Public Sub New()
            ' The parameterless form defaults to marquee mode, replacing the loading-bar mode set
            ' by the designer.
            Me.New(K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType.PROGRESSIVE)
        End Sub

        Public Sub New(ByVal eProgressBarType As K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType)
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.m_blnShowNext = False
            ' All three navigation buttons are hidden, so the user cannot leave this step by
            ' button while it is shown.
            Me.m_blnShowCommit = False
            Me.m_blnShowBack = False
            Me.m_blnClearCache = True
            Me.m_blnIsCacheable = False

            ' This must follow InitializeComponent, which creates the bar and sets the designer's
            ' mode first.
            Me.K1ProgressBar1.ProgressBarType = eProgressBarType
            Me.StartMarquee()

            ' The steps' shared progress events feed this step until it is disposed.
            AddHandler WizardStepBase.NewProgressMessage, AddressOf Me.NewMessage
            AddHandler WizardStepBase.IncrementMessage, AddressOf Me.Increment
        End Sub

        ''' <summary>Any bar but the incremental one is a marquee that moves on its timer.</summary>
        Private Sub StartMarquee()
            If Me.K1ProgressBar1.ProgressBarType <> K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType.INCREMENTAL Then Me.K1ProgressBar1.StartTimer()
        End Sub

        ''' <summary>
        ''' The wizard disables itself (and so this step and its bar, which stops its timer) while it
        ''' works; the marquee keeps moving.
        ''' </summary>
        Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
            MyBase.OnEnabledChanged(e)
            Me.StartMarquee()
        End Sub

#End Region

#Region " Handled Events "

        ''' <summary>Adds a new text message but keeps the old ones</summary>
        ''' <param name="objSender">The current step (used primary for the Handles/Raises events)</param>
        ''' <param name="strNewMessage">The new message that will be added</param>
        Public Sub NewMessage(ByVal objSender As WizardStepBase, ByVal strNewMessage As String)
            ' objSender is ignored. The signature matches the shared NewProgressMessage event so
            ' this method can be attached to it directly.
            Me.NewMessage(strNewMessage)
        End Sub

        ''' <summary>Adds a new text message but keeps the old ones</summary>
        ''' <param name="strNewMessage">The new message that will be added</param>
        Private Sub NewMessage(ByVal strNewMessage As String)
            Try
                If Me.InvokeRequired Then
                    Me.Invoke(New NewMessageHandler(AddressOf Me.NewMessage), strNewMessage)
                Else
                    Me.lblMessage.Text = strNewMessage
                End If
            Catch ex As Exception
                ' the message will not always be displayed due to threading.  IF sucessful great.  if not, do nothing 
            End Try
        End Sub

        ''' <summary>This event is raised when the progress is being updated.  The object progress bar iis declared in the class.</summary>
        ''' <param name="intValue">the value the progress will change by (ie 1 or -1 for example)</param>
        ''' <param name="strNewMessage">the message that should be displayed when processing is done (based off of NewMessage)</param>
        Public Sub Increment(ByVal objSender As WizardStepBase, ByVal intValue As Integer, ByVal strNewMessage As String)
            ' objSender is ignored. The signature matches the shared IncrementMessage event.
            Me.Increment(intValue, strNewMessage)
        End Sub

        ''' <summary>This event is raised when the progress is being updated.  The object progress bar iis declared in the class.</summary>
        ''' <param name="intValue">the value the progress will change by (ie 1 or -1 for example)</param>
        ''' <param name="strNewMessage">the message that should be displayed when processing is done (based off of NewMessage)</param>
        Private Sub Increment(ByVal intValue As Integer, ByVal strNewMessage As String)
            If Me.InvokeRequired Then
                ' Run on the UI thread, where the bar and the label belong.
                Try
                    Me.Invoke(New IncrementHandler(AddressOf Me.Increment), intValue, strNewMessage)
                Catch ex As Exception
                End Try
                Return
            End If
            Try
                Me.K1ProgressBar1.Increment(intValue, strNewMessage)
            Catch ex As Exception

            Finally
                ' The label is updated even when the bar throws, so the message still shows.
                Me.NewMessage(strNewMessage)
            End Try
        End Sub

        ''' <summary>Resets the progressbar length.  Use this once a additional progress bars have been calculated.</summary>
        ''' <param name="intMaximumValue">The maximum that the progress can go to</param>
        Public Sub ResetProgressBar(ByVal objSender As WizardStepBase, ByVal ForeColor As System.Drawing.Color, ByVal ForeColor2 As System.Drawing.Color, ByVal intMaximumValue As Integer, ByVal intMinimumValue As Integer)
            Me.ResetProgressBar(ForeColor, ForeColor2, intMaximumValue, intMinimumValue)
        End Sub

        ''' <summary>Resets the progressbar length.  Use this once a additional progress bars have been calculated.</summary>
        ''' <param name="intMaximumValue">The maximum that the progress can go to</param>
        Private Sub ResetProgressBar(ByVal ForeColor As System.Drawing.Color, ByVal ForeColor2 As System.Drawing.Color, ByVal intMaximumValue As Integer, ByVal intMinimumValue As Integer)
            If Me.InvokeRequired Then
                Me.Invoke(New ResetProgressBarHandler(AddressOf Me.ResetProgressBar), ForeColor, ForeColor2, intMaximumValue, intMinimumValue)
                Return
            End If
            Me.K1ProgressBar1.ForeColor = ForeColor
            Me.K1ProgressBar1.ForeColor2 = ForeColor2
            ' InitColoredProgressBar takes the minimum first, which is the reverse of this
            ' method's parameter order.
            Me.K1ProgressBar1.InitColoredProgressBar(intMinimumValue, intMaximumValue, False)

        End Sub
#End Region

#Region " Cleanup "

        Private Sub WizardWaitStep_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
            RemoveHandler WizardStepBase.NewProgressMessage, AddressOf Me.NewMessage
            RemoveHandler WizardStepBase.IncrementMessage, AddressOf Me.Increment
        End Sub

#End Region

    End Class
End Namespace
