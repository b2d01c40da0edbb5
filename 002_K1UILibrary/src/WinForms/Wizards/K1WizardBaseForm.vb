Imports K1UILibrary.WinForms.Wizards.CommonSteps
Imports System.ComponentModel
Imports K1UILibrary.WinForms.Properties
Imports K1UILibrary.WinForms.Utility

Namespace WinForms.Wizards
Public Class K1WizardBaseForm

#Region " Private Variables "

    Protected m_intCurrentStep As Integer = -1
    Protected m_colLoadedSteps As K1Library.FrameworkCollections.K1Collection(Of WizardStepBase)
    Private m_colBookmarks As New K1Library.FrameworkCollections.K1Collection(Of WizardBookmark)
    Protected m_objWizardJobHandler As IWizardStorage
    ''' <summary>
    ''' Translated once, when the form is created; later language changes are not picked up.
    ''' </summary>
    Protected m_strCancelText As String = K1Translator.m_clsLanguageManager.Translate("Cancel")
    Private m_blnShowAboutBox As Boolean
    Private m_blnShowLogOut As Boolean

#End Region

#Region " Private Delegates "

    Private Delegate Sub SetTitleTextHandler(strText As String)
    Private Delegate Sub ShowLoginChangedEventHandler()

#End Region

#Region " Events "

    Public Delegate Sub NextStepLoadedEventHandler(ByVal sender As WizardStepBase, ByVal e As System.EventArgs)
    Private Event ShowLoginChanged As ShowLoginChangedEventHandler
    Public Event NextStepLoaded As NextStepLoadedEventHandler
    Public Delegate Sub PreviousStepLoadedEventHandler(ByVal sender As WizardStepBase, ByVal e As System.EventArgs)
    Public Event PreviousStepLoaded As PreviousStepLoadedEventHandler
    Public Delegate Sub FirstStepLoadedEventHandler()
    Public Event FirstStepLoaded As FirstStepLoadedEventHandler

#End Region

#Region " Friend Delegates "

    Protected Delegate Sub StepHandler(ByVal objControl As Control)
    Protected Delegate Sub SetupFormHandler(objCurrentStep As WizardStepBase)

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Determines if the About Box will be shown in the ContextMenu (Default: False)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AboutBox As Boolean
        Get
            Return Me.m_blnShowAboutBox
        End Get
        Set(value As Boolean)
            Me.m_blnShowAboutBox = value
        End Set
    End Property

    ''' <summary>
    ''' Determines if the Log Out menu item should be displayed (Default: False)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ShowLogOut As Boolean
        Get
            Return Me.m_blnShowLogOut
        End Get
        Set(value As Boolean)
            ' The setter does not touch the menu item. Visibility follows this value only when
            ' ShowLogoutChanged or SetContextVisiblity runs.
            Me.m_blnShowLogOut = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property WizardJobHandler As IWizardStorage
        Get
            Return Me.m_objWizardJobHandler
        End Get
    End Property

    <Browsable(False)>
    Public Overrides Property Text As String
        Get
            ' Mono's Form constructor reads Text (for CreateParams) before the title bar exists.
            Return If(Me.K1TitleBar1 Is Nothing, MyBase.Text, Me.TitleBarText)
        End Get
        Set(ByVal value As String)
            ' Only the custom title bar changes; the base Form.Text is not set through this
            ' property.
            Me.TitleBarText = value
        End Set
    End Property

    Public Property ApplicationName As String
        Get
            Return K1Translator.GetMetadata("ApplicationName")
        End Get
        Set(value As String)
            ' Stored in translator metadata rather than on the form. ExitWizard reads the same key
            ' for its prompt.
            K1Translator.AddMetadata("ApplicationName", value)
        End Set
    End Property
    
    Public ReadOnly Property ApplicationVersion As String
        Get
            Return System.Reflection.Assembly.GetEntryAssembly().FullName.Split({", "}, StringSplitOptions.None)(1).Replace("Version=", "")
        End Get
    End Property

    Public Property TitleBarText As String
        Get
            Return Me.K1TitleBar1.TitleText
        End Get
        Set(ByVal value As String)
            Me.K1TitleBar1.TitleText = value
        End Set
    End Property

    Public Property TitleBarIcon As Image
        Get
            Return Me.K1TitleBar1.Icon
        End Get
        Set(ByVal value As Image)
            Me.K1TitleBar1.Icon = value
        End Set
    End Property

    Public Property UseClose As Boolean
        Get
            Return Me.K1TitleBar1.UseClose
        End Get
        Set(ByVal value As Boolean)
            Me.K1TitleBar1.UseClose = value
        End Set
    End Property

    Public Property UseHelp As Boolean
        Get
            Return Me.K1TitleBar1.UseHelp
        End Get
        Set(ByVal value As Boolean)
            Me.K1TitleBar1.UseHelp = value
        End Set
    End Property

    Public Property UseMaximize As Boolean
        Get
            Return Me.K1TitleBar1.UseMaximize
        End Get
        Set(ByVal value As Boolean)
            Me.K1TitleBar1.UseMaximize = value
        End Set
    End Property

    Public Property UseMinimize As Boolean
        Get
            Return Me.K1TitleBar1.UseMinimize
        End Get
        Set(ByVal value As Boolean)
            Me.K1TitleBar1.UseMinimize = value
        End Set
    End Property

#End Region

#Region " Protected Properties "

    Protected ReadOnly Property CurrentStep As WizardStepBase
        Get
            ' -1 (until LoadFirstHubStep) means no step is current.
            Return If(Me.m_intCurrentStep = -1, Nothing, Me.m_colLoadedSteps(Me.m_intCurrentStep))
        End Get
    End Property

#End Region

#Region " Protected Methods "

    Protected Overridable Function LoadJobHandler() As IWizardStorage
        Return Nothing
    End Function

    Protected Overridable Sub LoadFirstStep(ByVal objFirstStep As WizardStepBase)
        ' Subclasses that do not override this get the title "Not Set".
        Me.LoadFirstHubStep(objFirstStep, "Not Set")
    End Sub

#End Region

#Region " Private Procedures "

    Private Sub UnloadWaitStep(ByVal objWaitStep As WizardWaitStep)
        objWaitStep.Enabled = False
        objWaitStep.Dispose()
    End Sub

    Private Sub ChangeStep(ByVal blnForward As Boolean)

        ' --------
        ' This subroutine works on the understanding that when the user hits the NEXT button
        ' the page they are on is always page (i).  When they navigate to the next page, the
        ' counter i is incremented, then we replace the WizardStep control with our new page
        ' --------

        ' The step after this one comes from the cache, else from the current step's NextStep
        If blnForward AndAlso Me.m_colLoadedSteps.Count = Me.m_intCurrentStep + 1 Then Me.AddStep(Me.CurrentStep.NextStep)

        ' First set the WizardStep control to nothing
        Me.panStep.Controls.Clear()

        ' Load the wait step denoting that it's busy
        Me.panStep.Controls.Add(New WizardWaitStep())

        ' Disable all clicks to the ever helpful MDI screen!
        Me.Enabled = False

        ' Now show the busy cursor
        Application.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        ' Set the working step
        Dim objNextStep As WizardStepBase = If(blnForward, Me.m_colLoadedSteps(Me.m_intCurrentStep + 1), Me.m_colLoadedSteps(Me.m_intCurrentStep - 1))

        ' Increment or decrement the counter
        Me.m_intCurrentStep += Helper.IIf(Of Integer)(blnForward, 1, -1)

        ' Fire the events off to the BGW's and let them take care of reloading the screen
        ' and set the WizardStep control to the new WizardStep object

        ' Fire the NextStep (or PreviousStep) BGW Event to process this
        Helper.IIf(Of BackgroundWorker)(blnForward, Me.bwLoadNextStep, Me.bwLoadPreviousStep).RunWorkerAsync(objNextStep)

    End Sub

    Private Sub CommitStep()

        ' This function runs the background workers that perform the data entry commit

        ' First disable the current step
        Dim objWizardStep As WizardStepBase = Me.CurrentStep
        objWizardStep.Enabled = False

        ' The current step stays, disabled, behind the wait step.
        Dim objWaitStep As New WizardWaitStep(objWizardStep.ProgressBarType)
        Me.panStep.Controls.Add(objWaitStep)
        objWaitStep.BringToFront()

        ' Disable all clicks to the ever helpful MDI screen!
        Me.Enabled = False

        ' Now show the busy cursor
        Application.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        ' Fire the CommitStep event
        Me.bwCommitStep.RunWorkerAsync(objWizardStep)

    End Sub

    Protected Sub AddStep(ByVal objStep As WizardStepBase)
        Me.m_colLoadedSteps.Add(objStep)
    End Sub

    Protected Sub RemoveStep(ByVal objStep As WizardStepBase)
        Me.m_colLoadedSteps.Remove(objStep)
    End Sub

    Public Sub ReplaceStep(ByVal objNewStep As WizardStepBase)
        Me.m_colLoadedSteps.RemoveAt(Me.m_intCurrentStep)
        ' The new step takes the current slot, but ChangeStep(True) then shows the step after it,
        ' so a step must already exist at index + 1.
        Me.m_colLoadedSteps.Insert(Me.m_intCurrentStep, objNewStep)
        Me.ChangeStep(True)
    End Sub

    Protected Sub LoadStep(ByVal objOldStep As WizardStepBase, ByVal objNewStep As WizardStepBase)

        ' Now call the sub to do the old switcheroo.
        Me.SetupForm(objNewStep)

        ' Now run the code on the new step
        Me.panStep.Controls.Clear()
        Me.panStep.Controls.Add(objNewStep)
        If TypeOf objOldStep Is WizardWaitStep Then Me.UnloadWaitStep(objOldStep)

    End Sub

    Protected Sub SetupForm(ByVal objCurrentStep As WizardStepBase)

        ' Set the step image and description
        Me.pbImage.Image = objCurrentStep.Image
        Me.pbImage.Visible = objCurrentStep.Image IsNot Nothing
        Me.lblDescription.Text = objCurrentStep.Description

        ' If this is form has just been opened then check whether this is the bookmark step, if so activate the
        ' bookmark button
        If objCurrentStep.FormState = WizardStepBase.FormStateNumbers.OpenNew AndAlso objCurrentStep.Bookmark IsNot Nothing AndAlso Not Me.m_colBookmarks.Contains(objCurrentStep.Bookmark) Then
            ' Yes, do it.
            Me.btnBookmark.Visible = True
            Me.m_colBookmarks.Add(objCurrentStep.Bookmark)
            Me.ContextMenuStrip1.Tag = objCurrentStep.Bookmark
        End If

        ' Set the visibility of the Back button; the first step has none before it
        Me.btnBack.Visible = objCurrentStep.UseBackButton AndAlso Me.m_intCurrentStep > 0

        ' The buttons the step asks for, with its captions (Next and Commit share one place)
        Me.btnBack.Text = objCurrentStep.BackText
        Me.btnNext.Text = objCurrentStep.NextText
        Me.btnCommit.Text = objCurrentStep.CommitText
        Me.btnNext.Visible = objCurrentStep.UseNextButton
        Me.btnCommit.Visible = objCurrentStep.UseCommitButton AndAlso Not objCurrentStep.UseNextButton

        ' Now set the cancel button on the last form, otherwise cancel becomes irrevelant
        Me.SetButtonText(Me.btnCancel, Helper.IIf(Of String)(objCurrentStep.BackText = "Previous Step", Me.m_strCancelText, objCurrentStep.BackText))

    End Sub

    Private Sub SetButtonText(ByVal btnButton As Button, ByVal strText As String)
        btnButton.Text = strText
        ' In VB, Nothing = "" is True, so a Nothing text hides the button too.
        btnButton.Visible = Not (strText = "")
    End Sub

#End Region

#Region " Public Methods "

    Public Sub PerformClickNextButton()

        If Me.CurrentStep Is Nothing Then Return
        ' An invalid data step stays put and only shows its validation; nothing is saved.
        If Me.CurrentStep.IsDataStep AndAlso Not Me.CurrentStep.BusinessObject.IsValid Then
            Me.CurrentStep.ValidateControls()
            Return
        End If

        With Me.CurrentStep
            ' Leaving the data entry step, so save the fields that need to be saved
            .PerformCommit()

            ' Before loading the next step, does the current step have a post replace
            ' substitution
            If .NextStepReplace IsNot Nothing Then
                ' Yes - it takes the current step's place, and is the step that Next moves to
                Me.m_colLoadedSteps(Me.m_intCurrentStep) = .NextStepReplace
                Me.m_intCurrentStep -= 1
            End If
        End With

        ' Move to the next step
        Me.ChangeStep(True)
    End Sub
    Public Sub PerformClickPreviousButton()
        ' Move to the previous step
        Me.ChangeStep(False)
    End Sub
    Public Sub PerformClickCommitButton()
        ' Commit the current step
        Me.CommitStep()
    End Sub
    Public Sub PerformClickCancelButton()
        ' Actions to raise the cancel click
        ' NB - we don't know here, so go off and let the wizard decide what to do
        Me.btnCancel_Click(Me, New EventArgs)
    End Sub
    Public Sub PerformClickReturnButton()
        ' Return to the bookmarked step
        Me.RevertToBookmark()
    End Sub

    Public Sub ShowCommitButton()
        ' If the current step is being changed from the datastep then change the commit
        ' button accordingly
        Me.btnCommit.Visible = True
        ' Commit and Next share the same location, so only one can be shown. HideCommitButton does
        ' not show Next again; call ShowNextButton.
        Me.btnNext.Visible = False
    End Sub
    Public Sub HideCommitButton()
        Me.btnCommit.Visible = False
    End Sub
    Public Sub ShowNextButton()
        Me.btnNext.Visible = True
    End Sub
    Public Sub HideNextButton()
        Me.btnNext.Visible = False
    End Sub
    ''' <summary>
    ''' Keeps steps 0 to intStepIndex + 1 and drops the rest. Example: Count 6, index 2 removes
    ''' indexes 4 and 5. When Count equals index + 2, nothing is removed.
    ''' </summary>
    Private Sub ClearCacheFrom(ByVal intStepIndex As Integer)

        ' Remove any cached steps above the actual step
        If Me.m_colLoadedSteps.Count >= (intStepIndex + 2) Then
            ' Remove the cached steps
            Me.m_colLoadedSteps.RemoveRange(intStepIndex + 2, Me.m_colLoadedSteps.Count - (intStepIndex + 2))
        End If
    End Sub
    Public Sub LoadFirstHubStep(ByVal objStep As WizardStepBase, ByVal strTitle As String)

        ' Discards any steps loaded before; the new step sits at index 0.
        Me.m_colLoadedSteps = (New K1Library.FrameworkCollections.K1Collection(Of WizardStepBase)())
        Me.m_intCurrentStep = 0
        Me.Text = strTitle
        ' The program's job storage, before the step's Load (which under Mono comes before the form's)
        If Me.m_objWizardJobHandler Is Nothing Then Me.m_objWizardJobHandler = Me.LoadJobHandler()

        ' Create the first step
        ' Add the first step into the collection
        Me.m_colLoadedSteps.Add(objStep)

        ' Load the first user control into the control
        Me.LoadStep(Nothing, objStep)
        RaiseEvent FirstStepLoaded()
        objStep.OnFirstStepLoaded()

    End Sub
    Private Sub RevertToBookmark()

        ' Determine the step that we need to revert to
        Dim intStepToLoad As Integer = TryCast(Me.ContextMenuStrip1.Tag, WizardBookmark).StepIndex

        ' Clear out any cached steps that come beyond the step we are reverting to
        Me.ClearCacheFrom(intStepToLoad)

        ' Set the current step index just after it, as ChangeStep(False) goes one step back
        Me.m_intCurrentStep = Me.m_colLoadedSteps.IndexOf(Me.m_colLoadedSteps.Where(Function(objStep) objStep.Bookmark IsNot Nothing AndAlso objStep.Bookmark.StepIndex = intStepToLoad).First) + 1

        ' Load the old step into the view
        Me.ChangeStep(False)

        ' Remove the bookmark itself
        Me.m_colBookmarks.Remove(TryCast(Me.ContextMenuStrip1.Tag, WizardBookmark))

    End Sub
    Private Sub SetTitleText(ByVal strText As String)
        If Me.InvokeRequired Then
            ' Invoke waits until the UI thread has set the title.
            Me.Invoke(New SetTitleTextHandler(AddressOf SetTitleText), strText)
        Else
            Me.TitleBarText = strText
        End If
    End Sub

    Public Overridable Sub ShowAboutBox()

    End Sub

    Protected Overridable Sub LogOut()

    End Sub

#End Region

#Region " Control Event Handlers "

    Private Sub frmWizard_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Discard all loaded wizard steps
        If Me.m_colLoadedSteps IsNot Nothing Then
            ' Unload the wizard steps
            Me.m_colLoadedSteps.Clear()
        End If

        ' Unload any reference to the wizard job handler
        If Me.m_objWizardJobHandler IsNot Nothing Then Me.m_objWizardJobHandler = Nothing
        If Me.m_colBookmarks IsNot Nothing Then Me.m_colBookmarks.Clear()
        ' Set to Nothing after clearing, so nothing that runs after disposal can still use the
        ' bookmarks.
        Me.m_colBookmarks = Nothing

    End Sub

    Protected Overridable Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Just call the base exit function, we will always want to show the 'ask' dialog
        Me.ExitWizard(False)
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Me.PerformClickCommitButton()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.PerformClickNextButton()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.PerformClickPreviousButton()
    End Sub

    Private Sub btnBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBookmark.Click
        Me.PerformClickReturnButton()
    End Sub

#End Region

#Region " BackgroundWorker Event Handlers "

    Private Sub bwLoadStep_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLoadNextStep.DoWork, bwLoadPreviousStep.DoWork

        ' Clear the cached steps beyond the current one

        Me.ClearCacheFrom(Me.m_intCurrentStep)
    End Sub

    Private Sub bwLoadPreviousStep_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Clear the cached steps beyond the current one
        Me.ClearCacheFrom(Me.m_intCurrentStep)

    End Sub

    Private Sub bwLoadStep_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLoadNextStep.RunWorkerCompleted, bwLoadPreviousStep.RunWorkerCompleted

        ' Set (async) the reconnection of the WizardStep control etc.
        Me.LoadStep(TryCast(Me.panStep.Controls.Item(0), WizardStepBase), Me.m_colLoadedSteps(Me.m_intCurrentStep))

        ' Reset the enabled flag
        Me.Enabled = True

        ' And the wait cursor
        Application.UseWaitCursor = False
        Me.Cursor = Cursors.Default

        ' Tell the program and the step now shown
        If sender Is Me.bwLoadNextStep Then
            RaiseEvent NextStepLoaded(Me.CurrentStep, EventArgs.Empty)
            Me.CurrentStep.OnNextStepLoaded(Me.CurrentStep, EventArgs.Empty)
        Else
            RaiseEvent PreviousStepLoaded(Me.CurrentStep, EventArgs.Empty)
            Me.CurrentStep.OnPreviousStepLoaded(Me.CurrentStep, EventArgs.Empty)
        End If

    End Sub

    Private Sub bwLoadPreviousStep_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' Set (async) the reconnection of the WizardStep control etc.
        Me.LoadStep(TryCast(Me.panStep.Controls.Item(0), WizardStepBase), Me.m_colLoadedSteps(Me.m_intCurrentStep))

        ' Reset the enabled flag
        Me.Enabled = True

        ' And the wait cursor
        Application.UseWaitCursor = False
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub bwCommitStep_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwCommitStep.DoWork

        ' Extract the object to be commited
        Dim objCommitJob As WizardStepBase = DirectCast(e.Argument, WizardStepBase)

        ' Commit the data via the users function
        objCommitJob.PerformCommit()

    End Sub

    Private Sub bwCommitStep_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwCommitStep.RunWorkerCompleted
        ' e.Error carries any exception PerformCommit threw on the worker thread. On success the
        ' panel is left empty, with no step shown.
        Dim objWaitStep As WizardWaitStep = CType(Me.panStep.Controls(0), WizardWaitStep)
        If e.Error Is Nothing Then
            ' Leave the panel empty
            Me.panStep.Controls.Clear()
        Else
            ' Something went bad during the commital!
            Me.panStep.Controls.Remove(objWaitStep)
            Me.CurrentStep.Enabled = True
        End If
        Me.UnloadWaitStep(objWaitStep)

        ' Reset the enabled flag
        Me.Enabled = True

        ' And the wait cursor
        Application.UseWaitCursor = False
        Me.Cursor = Cursors.Default

        ' Tell the user of a failure, or close when the step asks for it
        If e.Error IsNot Nothing Then
            K1MsgBox(e.Error.Message, K1MessageBox.enumMsgType.ERR)
        ElseIf Me.CurrentStep.ExitAfterCommit Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

#Region " Title Bar Event Handlers "

    Protected Overrides Sub K1TitleBar1_CloseClicked()
        Me.ExitWizard(False)
    End Sub

    Protected Sub K1TitleBar1_HelpClicked() Handles K1TitleBar1.HelpClicked
        MessageBox.Show("Not implemented.")
    End Sub

#End Region

#Region " Base Exit Function "

    Public Overridable Sub ExitWizard(ByVal blnSkipCofirm As Boolean)

        ' Confirm if necessary
        If Not blnSkipCofirm Then
            ' The parent form does the import, so if I click cancel, cancel me, not the parent!
            Dim strMessage = String.Format(K1Translator.m_clsLanguageManager.Translate("EXIT_ERROR_CONFIRM_MESSAGE"), K1Translator.GetMetadata("ApplicationName"))
            ' No leaves the wizard open. The caption uses the same ApplicationName metadata as the
            ' ApplicationName property.
            If MessageBox.Show(strMessage & vbCrLf, K1Translator.m_clsLanguageManager.Translate("EXIT_ERROR_COMFIRM_CAPTION"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
        End If

        ' Return the cancelled dialog result
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel


    End Sub

    Protected Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Me.ShowAboutBox()
    End Sub

    Private Sub LogOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem.Click
        Me.LogOut()
    End Sub


#End Region

#Region " Keyboard Quick keys "

    Private Sub K1WizardBaseForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview lets the form see keys first: Backspace in a text box stays with the text box
        Dim objFocused As Control = Me.ActiveControl
        While TypeOf objFocused Is ContainerControl
            objFocused = DirectCast(objFocused, ContainerControl).ActiveControl
        End While
        If (e.KeyCode = Keys.Back AndAlso Not TypeOf objFocused Is TextBoxBase) OrElse (e.Alt AndAlso e.KeyCode = Keys.Left) Then
            ' The buttons' Visible and Enabled state gates each shortcut, so ToggleStepEnabled
            ' also turns the shortcuts off.
            If Me.btnBack.Visible AndAlso Me.btnBack.Enabled Then Me.PerformClickPreviousButton()
        ElseIf (e.Alt AndAlso e.KeyCode = Keys.Right) Then
            If Me.btnNext.Visible AndAlso Me.btnNext.Enabled Then Me.PerformClickNextButton()
        End If
    End Sub

    ''' <summary>
    ''' Mono takes Alt+Left and Alt+Right for its own focus moves before KeyDown sees them, so they
    ''' go to the quick keys from here.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (Keys.Alt Or Keys.Left) OrElse keyData = (Keys.Alt Or Keys.Right) Then
            Me.K1WizardBaseForm_KeyDown(Me, New KeyEventArgs(keyData))
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region " Form Events "

    Private Sub K1WizardBaseForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Helper.FixFormHistroy(Me)
        AddHandler Me.ShowLoginChanged, AddressOf Me.ShowLogoutChanged

        ' These replace the colours set in the designer, so the header and content show plain
        ' white.
        Me.panHeader.GradientColor = Color.White
        Me.panContent.BorderColour = Color.White
        Me.panContent.BackColor = Color.White

        Me.panContent.Left = 0
        ' Places the content directly under the header.
        Me.panContent.Top = Me.panHeader.Bottom

    End Sub

#End Region

#Region " ShowLoginChanged Event "

    Private Sub ShowLogoutChanged()
        Me.LogOutToolStripMenuItem.Visible = Me.m_blnShowLogOut
    End Sub

    ''' <summary>
    ''' Commit and Cancel are left as they are.
    ''' </summary>
    Public Sub ToggleStepEnabled(ByVal blnEnabled As Boolean)
        Me.btnNext.Enabled = blnEnabled
        Me.btnBack.Enabled = blnEnabled
        Me.K1TitleBar1.EnableClose = blnEnabled
        Me.K1TitleBar1.EnableMaximize = blnEnabled
        Me.K1TitleBar1.EnableMinimize = blnEnabled
        Me.K1TitleBar1.EnableHelp = blnEnabled
    End Sub

    Private Sub SetContextVisiblity()
        ' Set the visiblity of the menu items
        Me.AboutToolStripMenuItem.Visible = Me.m_blnShowAboutBox
        Me.LogOutToolStripMenuItem.Visible = Me.m_blnShowLogOut
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Only the items the program asks for; with neither, no menu
        Me.SetContextVisiblity()
        e.Cancel = Not (Me.m_blnShowAboutBox OrElse Me.m_blnShowLogOut)
    End Sub

#End Region

End Class
End Namespace
