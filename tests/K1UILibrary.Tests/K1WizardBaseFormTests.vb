Imports K1UILibrary
Imports K1UILibrary.WinForms.Wizards
Imports K1UILibrary.WinForms.Wizards.CommonSteps

''' <summary>Job storage of a test wizard: a dictionary.</summary>
Friend Class TestStorage
    Inherits Dictionary(Of String, Object)
    Implements IWizardStorage
    ''' <summary>
    ''' StartJob does nothing and CommitJob reports success, so only the key/value members below
    ''' keep any state.
    ''' </summary>
    Public Sub StartJob() Implements IWizardStorage.StartJob
    End Sub
    Public Function CommitJob() As Boolean Implements IWizardStorage.CommitJob
        Return True
    End Function
    ''' <summary>
    ''' One method serves both AddValue and ReplaceValue, because assigning through the indexer adds
    ''' a missing key and overwrites an existing one.
    ''' </summary>
    Public Sub AddValue(ByVal k As String, ByVal v As Object) Implements IWizardStorage.AddValue, IWizardStorage.ReplaceValue
        Me(k) = v
    End Sub
    Public Sub RemoveValue(ByVal k As String) Implements IWizardStorage.RemoveValue
        Remove(k)
    End Sub
    Public Sub ClearValues() Implements IWizardStorage.ClearValues
        Clear()
    End Sub
    Public Function Has(ByVal k As String) As Boolean Implements IWizardStorage.Contains
        Return ContainsKey(k)
    End Function
    ''' <summary>
    ''' Reads through the indexer, so a missing key throws KeyNotFoundException here.
    ''' </summary>
    Public Function GetValue(ByVal k As String) As Object Implements IWizardStorage.GetValue
        Return Me(k)
    End Function
    ''' <summary>
    ''' Shadows the dictionary's indexer only so that it can also implement IWizardStorage.Item.
    ''' Reads and writes go straight to the base dictionary.
    ''' </summary>
    Default Public Shadows Property Item(ByVal k As String) As Object Implements IWizardStorage.Item
        Get
            Return MyBase.Item(k)
        End Get
        Set(ByVal v As Object)
            MyBase.Item(k) = v
        End Set
    End Property
End Class

''' <summary>A test step: logs its loaded hooks to the wizard; Replacement is its NextStepReplace.</summary>
Friend Class TestStep
    Inherits WizardStepBase
    ''' <summary>
    ''' Sets the step that the wizard shows in place of this step's next one; the replacement tests
    ''' use it on StepA and StepB.
    ''' </summary>
    Public WriteOnly Property Replacement() As WizardStepBase
        Set(ByVal value As WizardStepBase)
            m_objNextStepReplace = value
        End Set
    End Property
    ''' <summary>
    ''' Each hook logs "&lt;step type&gt; first/next/previous". The loaded-events test expects the
    ''' wizard's own event to be logged before the step's hook.
    ''' </summary>
    Protected Overrides Sub OnFirstStepLoaded()
        CType(MainForm, TestWizard).Log.Add(Me.GetType().Name & " first")
    End Sub
    Protected Overrides Sub OnNextStepLoaded(ByVal sender As WizardStepBase, ByVal e As EventArgs)
        CType(MainForm, TestWizard).Log.Add(Me.GetType().Name & " next")
    End Sub
    Protected Overrides Sub OnPreviousStepLoaded(ByVal sender As WizardStepBase, ByVal e As EventArgs)
        CType(MainForm, TestWizard).Log.Add(Me.GetType().Name & " previous")
    End Sub
End Class

''' <summary>First step: no Back; exposes the step helpers; notes the job's Name in its Load.</summary>
Friend Class StepA
    Inherits TestStep
    Public LoadedName As Object
    Public Sub New()
        m_blnShowBack = False
        m_strDescription = "Step A"
        ' LoadedName is read in the Load event, which fires when the wizard is shown, not in this
        ' constructor. A value put into the storage after the wizard is built is therefore still
        ' seen.
        AddHandler Load, Sub() LoadedName = GetWizardJobValue("Name")
    End Sub
    Protected Overrides Function CreateNextInstance() As WizardStepBase
        Return New StepB
    End Function
    Public Sub FocusNext()
        ' Asks the step to move focus to the wizard's Next button.
        SetActiveControl(NextControlType.NextButton)
    End Sub
    ''' <summary>
    ''' Returns whether NextControl marked the key press handled. In the helpers test, "x" is left
    ''' alone, while Enter is handled and moves focus to Cancel.
    ''' </summary>
    Public Function KeyToCancel(ByVal chrKey As Char) As Boolean
        Dim objArgs As New KeyPressEventArgs(chrKey)
        NextControl(NextControlType.CancelButton, objArgs)
        Return objArgs.Handled
    End Function
    Public ReadOnly Property Aborted() As Boolean
        Get
            ' WaitOne(0) tests the abort event without blocking: True once Abort has signalled it.
            Return m_objAbortWait.WaitOne(0)
        End Get
    End Property
End Class

''' <summary>Data step with a bookmark: valid once its box holds text, which it saves to the job storage.</summary>
Friend Class StepB
    Inherits TestStep
    Implements WizardStepBase.IBusinessObject
    Public Box As New TextBox
    Public Validations As Integer
    Public Sub New()
        m_blnIsDataStep = True
        ' The step is its own business object, so its IsValid decides whether Next may leave it.
        m_objBusinessObject = Me
        ' The bookmark makes btnBookmark visible on this step and lets it return here later.
        m_objBookmark = New WizardBookmark(1, "B")
        Controls.Add(Box)
        ' Counts Validating on the box. An invalid Next is expected to raise it exactly once.
        AddHandler Box.Validating, Sub() Validations += 1
    End Sub
    Public ReadOnly Property IsValid() As Boolean Implements IBusinessObject.IsValid
        Get
            Return Box.Text <> ""
        End Get
    End Property
    Public Overrides Sub PerformCommit()
        ' Saves the box's text as "Name" in the job storage, where StepC.Job reads it back.
        MainForm.WizardJobHandler.AddValue("Name", Box.Text)
    End Sub
    Protected Overrides Function CreateNextInstance() As WizardStepBase
        Return New StepC
    End Function
End Class

''' <summary>Last step: Commit only; its save waits for Gate and fails while Fail is set.</summary>
Friend Class StepC
    Inherits TestStep
    ''' <summary>
    ''' Starts signalled, so a commit runs straight through unless a test calls Reset to hold it.
    ''' </summary>
    Public Gate As New Threading.ManualResetEvent(True)
    Public Fail As Boolean
    Public Sub New()
        ' With Next hidden, this step shows "Cancel,Previous Step,Commit".
        m_blnShowNext = False
    End Sub
    Public WriteOnly Property ExitAfter() As Boolean
        Set(ByVal value As Boolean)
            ' When set, a successful commit ends the wizard with DialogResult OK.
            m_blnExitAfterCommit = value
        End Set
    End Property
    Public Function Job(ByVal strKey As String) As Object
        Return GetWizardJobValue(strKey)
    End Function
    Public Overrides Sub PerformCommit()
        ' Blocks the save until Gate is set, and then fails with the message the failure box is
        ' expected to show.
        Gate.WaitOne()
        If Fail Then Throw New InvalidOperationException("Disk full")
    End Sub
End Class

Friend Class TestWizard
    Inherits K1WizardBaseForm
    ''' <summary>
    ''' Returned by LoadJobHandler, so it is the same instance as WizardJobHandler and can be filled
    ''' before the wizard is shown.
    ''' </summary>
    Public Storage As New TestStorage
    Public Log As New List(Of String)
    Public Sub New()
        ApplicationName = "Test"
        ' StepA becomes the first hub step, with "Test wizard" as the title.
        LoadFirstHubStep(New StepA, "Test wizard")
    End Sub
    Protected Overrides Function LoadJobHandler() As IWizardStorage
        Return Storage
    End Function
    Public Overrides Sub ShowAboutBox()
        Log.Add("about")
    End Sub
    Protected Overrides Sub LogOut()
        Log.Add("log out")
    End Sub
    ''' <summary>A command key, as Mono hands Alt+arrows to the form (KeyDown never sees them).</summary>
    Public Function Cmd(ByVal eKeys As Keys) As Boolean
        ' An empty Message is enough because only the keys are passed on. The result tells whether
        ' the form took the key.
        Return ProcessCmdKey(New Message, eKeys)
    End Function
    Public ReadOnly Property Current() As Control
        Get
            ' The shown step is the only child of panStep. It is Nothing once a commit has emptied
            ' the panel.
            Return If(panStep.Controls.Count = 0, Nothing, panStep.Controls(0))
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return m_colLoadedSteps.Count
        End Get
    End Property
    Public ReadOnly Property TitleBar() As K1TitleBar
        Get
            Return K1TitleBar1
        End Get
    End Property
    Public Function Btn(ByVal strName As String) As Button
        ' Searches all nested controls and casts the first match. A name with no match throws.
        Return CType(Controls.Find(strName, True)(0), Button)
    End Function
    ''' <summary>Captions of the visible command buttons.</summary>
    Public Function Buttons() As String
        ' Lists the visible buttons in the fixed order Cancel, Back, Next, Commit. The first step,
        ' for example, gives "Cancel,Next Step".
        Return String.Join(",", From s In {"btnCancel", "btnBack", "btnNext", "btnCommit"} Where Btn(s).Visible Select Btn(s).Text)
    End Function
    Public Sub Key(ByVal eKeys As Keys)
        OnKeyDown(New KeyEventArgs(eKeys))
    End Sub
    Public Function WaitFor(Of T As Control)() As T
        ' A step change first shows a WizardWaitStep with the wizard disabled, so this waits for
        ' both a step of type T and Enabled.
        K1WizardBaseFormTests.Pump(Function() TypeOf Current Is T AndAlso Enabled)
        Return CType(Current, T)
    End Function
    ''' <summary>Shows the wizard and walks to the last step with strName in the data step.</summary>
    Public Function Walk(Optional ByVal strName As String = "Ann") As StepC
        Show()
        PerformClickNextButton()
        ' The data step is valid only with text in its box, so the name is filled in before the
        ' second Next.
        WaitFor(Of StepB)().Box.Text = strName
        PerformClickNextButton()
        Return WaitFor(Of StepC)()
    End Function
End Class

Public Class K1WizardBaseFormTests

    Friend Shared Sub Pump(ByVal objDone As Func(Of Boolean))
        ' Polls every 10 ms for at most 10 seconds, pumping messages between checks. The final
        ' assert fails the test instead of letting it hang.
        Dim objEnd As DateTime = DateTime.Now.AddSeconds(10)
        Do Until objDone() OrElse DateTime.Now > objEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(objDone())
    End Sub

    ''' <summary>A timer that runs objAct on the first shown form that is not the wizard (a modal box).</summary>
    Friend Shared Function OnBox(ByVal objAct As Action(Of Form)) As Timer
        Dim objTimer As New Timer With {.Interval = 100}
        AddHandler objTimer.Tick, Sub()
                                      ' Ticks keep arriving while a modal box runs its own message
                                      ' loop. The box is found as the first visible open form that
                                      ' is not a wizard.
                                      Dim objBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is K1WizardBaseForm)
                                      If objBox Is Nothing Then Return
                                      ' The timer is stopped before objAct runs, so the action
                                      ' runs once even if it closes the box.
                                      objTimer.Stop()
                                      objAct(objBox)
                                  End Sub
        objTimer.Start()
        Return objTimer
    End Function

    <Fact>
    Public Sub FirstStepShowsItsTextsAndTheButtonsItAsksForWhereTheyCanBeClicked()
        Using objEmpty As New K1WizardBaseForm
            ' A wizard with no steps loaded must take a Next click without throwing.
            objEmpty.PerformClickNextButton()
        End Using
        Using objWizard As New TestWizard
            objWizard.Show()
            Application.DoEvents()
            Assert.IsType(Of StepA)(objWizard.Current)
            Assert.Equal("Test wizard", objWizard.TitleBar.TitleText)
            Assert.Equal("Step A", objWizard.Controls.Find("lblDescription", True)(0).Text)
            Assert.Equal("Cancel,Next Step", objWizard.Buttons())
            Assert.False(objWizard.Btn("btnBookmark").Visible)
            ' The step's panel lies below the header, not under it
            Assert.True(objWizard.Controls.Find("panContent", True)(0).Top >= objWizard.Controls.Find("panHeader", True)(0).Bottom)
            ' No panel on the way clips the buttons away (a cut-corner Region).
            For Each objButton As Button In {objWizard.Btn("btnCancel"), objWizard.Btn("btnNext")}
                Dim objParent As Control = objButton.Parent
                Do Until objParent Is Nothing
                    ' The button's centre is converted into each ancestor's client coordinates and
                    ' checked against that ancestor's Region, if it has one, up to the top-level
                    ' form.
                    Dim objCentre As Point = objParent.PointToClient(objButton.PointToScreen(New Point(objButton.Width \ 2, objButton.Height \ 2)))
                    Assert.True(objParent.Region Is Nothing OrElse objParent.Region.IsVisible(objCentre), objParent.Name)
                    objParent = objParent.Parent
                Loop
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NextAndBackWalkTheStepsAndAnInvalidDataStepStays()
        Using objWizard As New TestWizard
            objWizard.Show()
            objWizard.PerformClickNextButton()
            ' Right after Next, before messages are pumped, the wait step stands in for the next
            ' step.
            Assert.IsType(Of WizardWaitStep)(objWizard.Current)
            Dim objB As StepB = objWizard.WaitFor(Of StepB)()
            Assert.Equal("Cancel,Previous Step,Next Step", objWizard.Buttons())
            Assert.True(objWizard.Btn("btnBookmark").Visible)
            objWizard.PerformClickNextButton()
            ' With an empty box the data step is invalid, so Next leaves it in place after one
            ' validation.
            Assert.Same(objB, objWizard.Current)
            Assert.Equal(1, objB.Validations)
            objB.Box.Text = "Ann"
            ' Alt+Right moves forward like Next. It is sent through ProcessCmdKey because KeyDown
            ' does not receive it.
            objWizard.Cmd(Keys.Alt Or Keys.Right)
            objWizard.WaitFor(Of StepC)()
            Assert.Equal("Cancel,Previous Step,Commit", objWizard.Buttons())
            ' Backspace on the wizard itself goes back a step.
            objWizard.Key(Keys.Back)
            Assert.Same(objB, objWizard.WaitFor(Of StepB)())
            ' Backspace in the step's text box edits the text and stays on the step
            objB.Box.Focus()
            objWizard.Key(Keys.Back)
            Assert.Same(objB, objWizard.Current)
            objWizard.Cmd(Keys.Alt Or Keys.Left)
            objWizard.WaitFor(Of StepA)()
            ' The first step has no Back: Alt+Left is taken and does nothing
            Assert.True(objWizard.Cmd(Keys.Alt Or Keys.Left))
            Assert.IsType(Of StepA)(objWizard.Current)
        End Using
    End Sub

    <Fact>
    Public Sub TheLoadedEventsAndTheStepsHooksFollowFirstNextAndBack()
        Using objWizard As New TestWizard
            AddHandler objWizard.FirstStepLoaded, Sub() objWizard.Log.Add("first")
            AddHandler objWizard.NextStepLoaded, Sub(s, e) objWizard.Log.Add("next " & s.GetType().Name)
            AddHandler objWizard.PreviousStepLoaded, Sub(s, e) objWizard.Log.Add("previous " & s.GetType().Name)
            objWizard.Show()
            objWizard.PerformClickNextButton()
            objWizard.WaitFor(Of StepB)()
            objWizard.PerformClickPreviousButton()
            objWizard.WaitFor(Of StepA)()
            ' Loading a new first hub step raises FirstStepLoaded and then the step's own first
            ' hook, logged as "first", "StepC first".
            objWizard.LoadFirstHubStep(New StepC, "Again")
            ' a first step has no Back, whatever it asks for
            Assert.False(objWizard.Btn("btnBack").Visible)
            ' StepA's first event is missing because the handlers were added after the constructor
            ' had loaded it; only its hook logged.
            Assert.Equal({"StepA first", "next StepB", "StepB next", "previous StepA", "StepA previous", "first", "StepC first"}, objWizard.Log)
        End Using
    End Sub

    <Fact>
    Public Sub NextFromAStepWithAReplacementShowsTheReplacementInItsPlace()
        Using objWizard As New TestWizard
            objWizard.Show()
            Dim objA As StepA = CType(objWizard.Current, StepA)
            objWizard.PerformClickNextButton()
            Dim objB As StepB = objWizard.WaitFor(Of StepB)()
            objB.Box.Text = "Ann"
            Dim objForB As New StepC
            objB.Replacement = objForB
            objWizard.PerformClickNextButton()
            Assert.Same(objForB, objWizard.WaitFor(Of StepC)())
            ' The replacement takes the place of StepB's next step, so two steps are loaded, not
            ' three.
            Assert.Equal(2, objWizard.Count)
            objWizard.PerformClickPreviousButton()
            Assert.Same(objA, objWizard.WaitFor(Of StepA)())
            ' With the step after it already loaded
            Dim objForA As New StepA
            objA.Replacement = objForA
            objWizard.PerformClickNextButton()
            Assert.Same(objForA, objWizard.WaitFor(Of StepA)())
            ' Replacing with a step already loaded after it still leaves two loaded steps.
            Assert.Equal(2, objWizard.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TheHeadersMenuOffersAboutAndLogOutWhenAskedAndRunsThem()
        Using objWizard As New TestWizard
            objWizard.Show()
            Dim objHeader As Control = objWizard.Controls.Find("panHeader", True)(0)
            Dim objMenu As ContextMenuStrip = objHeader.ContextMenuStrip
            Dim objWndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim RightClick = Sub()
                                 Dim objAt As Point = objHeader.PointToScreen(New Point(10, 80))
                                 ' Sends WM_CONTEXTMENU straight to the header's WndProc. The
                                 ' screen point is packed as y in the high 16 bits and x in the
                                 ' low 16, with the header's handle as the window.
                                 objWndProc.Invoke(objHeader, {Message.Create(objHeader.Handle, &H7B, objHeader.Handle, New IntPtr(objAt.Y << 16 Or objAt.X))})
                                 Application.DoEvents()
                             End Sub
            RightClick()
            ' With neither About nor Log out asked for, no menu may be shown.
            Assert.False(objMenu IsNot Nothing AndAlso objMenu.Visible)
            objWizard.AboutBox = True
            RightClick()
            ' Item 0 is About and item 1 is Log out; each is visible only when its flag is set.
            Assert.Equal({True, False}, (From objItem As ToolStripItem In objMenu.Items Select objItem.Visible).ToArray())
            objMenu.Items(0).PerformClick()
            objMenu.Close()
            objWizard.AboutBox = False
            objWizard.ShowLogOut = True
            RightClick()
            Assert.Equal({False, True}, (From objItem As ToolStripItem In objMenu.Items Select objItem.Visible).ToArray())
            objMenu.Items(1).PerformClick()
            ' "StepA first" comes from construction; the two menu items then added "about" and
            ' "log out" in that order.
            Assert.Equal({"StepA first", "about", "log out"}, objWizard.Log)
        End Using
    End Sub

    <Fact>
    Public Sub ApplicationVersionIsTheProgramsVersion()
        Using objWizard As New TestWizard
            ' The version comes from the entry assembly, the running program, not from the
            ' library's own assembly.
            Assert.Equal(Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString(), objWizard.ApplicationVersion)
        End Using
    End Sub

    <Fact>
    Public Sub CommitShowsTheWaitStepReportsAFailureAndClosesWhenTheStepAsks()
        Using objWizard As New TestWizard
            Dim objC As StepC = objWizard.Walk()
            ' Holding Gate makes the save block, so the wait step and the disabled StepC can be
            ' observed.
            objC.Gate.Reset()
            objC.Fail = True
            objWizard.PerformClickCommitButton()
            Dim objWait As Control = objWizard.Current
            Assert.IsType(Of WizardWaitStep)(objWait)
            Assert.False(objC.Enabled)
            Dim strError As String = Nothing
            Using objTimer As Timer = OnBox(Sub(objBox)
                                                strError = objBox.Controls.Find("lblMessage", True)(0).Text
                                                objBox.Close()
                                            End Sub)
                ' Releasing Gate lets the save go on and throw. The timer then reads and closes
                ' the failure box, and Pump waits until the wizard is enabled again.
                objC.Gate.Set()
                Pump(Function() strError IsNot Nothing AndAlso objWizard.Enabled)
            End Using
            Assert.Equal("Disk full", strError)
            Assert.Same(objC, objWizard.Current)
            ' After a failed save the wizard returns to StepC, re-enables it and disposes the wait
            ' step.
            Assert.True(objC.Enabled AndAlso objWait.IsDisposed)
            objC.Fail = False
            objWizard.PerformClickCommitButton()
            Pump(Function() objWizard.Current Is Nothing AndAlso objWizard.Enabled)
            ' A successful commit without ExitAfter empties the step panel but leaves the wizard
            ' open.
            Assert.Equal(DialogResult.None, objWizard.DialogResult)
            ' a second save that fails is told as well
            objC.Fail = True
            strError = Nothing
            Using objTimer As Timer = OnBox(Sub(objBox)
                                                ' Any box shown counts here; the test only checks
                                                ' that a second failure is reported too.
                                                strError = "told"
                                                objBox.Close()
                                            End Sub)
                objWizard.PerformClickCommitButton()
                Pump(Function() strError IsNot Nothing AndAlso objWizard.Enabled)
            End Using
            objC.Fail = False
            objC.ExitAfter = True
            objWizard.PerformClickCommitButton()
            ' With ExitAfter set, a successful commit ends the wizard with DialogResult OK.
            Pump(Function() objWizard.DialogResult = DialogResult.OK)
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndTheTitleBarCloseAskAndCancelOnlyOnYes()
        Using objWizard As New TestWizard
            objWizard.Show()
            Dim strAsked As String = Nothing
            Using objTimer As Timer = OnBox(Sub(objBox)
                                                strAsked = objBox.Text
                                                ' Setting the box's DialogResult closes it as a No
                                                ' answer. The box's caption is recorded to check
                                                ' that it asks "Exit".
                                                objBox.DialogResult = DialogResult.No
                                            End Sub)
                objWizard.PerformClickCancelButton()
            End Using
            Assert.Equal("Exit", strAsked)
            Assert.Equal(DialogResult.None, objWizard.DialogResult)
            ' Closing from the title bar asks the same question. Yes cancels the wizard.
            Using objTimer As Timer = OnBox(Sub(objBox) objBox.DialogResult = DialogResult.Yes)
                objWizard.TitleBar.PerformCloseClick()
            End Using
            Assert.Equal(DialogResult.Cancel, objWizard.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub TheBookmarkButtonReturnsToTheBookmarkedStep()
        Using objWizard As New TestWizard
            objWizard.Walk()
            objWizard.Btn("btnBookmark").PerformClick()
            objWizard.WaitFor(Of StepB)()
            ' Returning to the bookmark keeps all three loaded steps, so StepC stays loaded after
            ' it.
            Assert.Equal(3, objWizard.Count)
        End Using
    End Sub

    <Fact>
    Public Sub StepsReadTheJobStorageTheWizardLoads()
        Using objWizard As New TestWizard
            ' Set before Walk shows the wizard, so StepA's Load sees "Cy".
            objWizard.Storage("Name") = "Cy"
            Dim objA As StepA = CType(objWizard.Current, StepA)
            Dim objC As StepC = objWizard.Walk("Bea")
            Assert.Equal("Cy", objA.LoadedName)
            Assert.Same(objWizard.Storage, objWizard.WizardJobHandler)
            Assert.Equal("Bea", objC.Job("Name"))
            ' A key never stored reads as Nothing, not an exception.
            Assert.Null(objC.Job("Missing"))
        End Using
    End Sub

    <Fact>
    Public Sub StepHelpersFocusAbortReturnToTheHubAndAskOnTheUIThread()
        Using objWizard As New TestWizard
            objWizard.Show()
            Dim objA As StepA = CType(objWizard.Current, StepA)
            objA.FocusNext()
            ' DoEvents lets the focus change happen before Focused is read.
            Application.DoEvents()
            Assert.True(objWizard.Btn("btnNext").Focused)
            Assert.False(objA.KeyToCancel("x"c))
            Assert.True(objA.KeyToCancel(ChrW(Keys.Enter)))
            Application.DoEvents()
            Assert.True(objWizard.Btn("btnCancel").Focused)
            ' Abort signals the step's abort event, which Aborted reads without waiting.
            objA.Abort()
            Assert.True(objA.Aborted)

            Dim objC As StepC = objWizard.Walk()
            Dim eResult As K1MessageBox.enumMsgResult
            Dim blnOnUIThread As Boolean
            Using objTimer As Timer = OnBox(Sub(objBox)
                                                blnOnUIThread = Not objBox.InvokeRequired
                                                CType(objBox.Controls.Find("btnYes", True)(0), Button).PerformClick()
                                            End Sub)
                ' The message box is asked for from a worker thread. The box must still open on
                ' the UI thread and hand the Yes answer back to the worker.
                Dim objThread As New Threading.Thread(Sub() eResult = objC.K1MsgBox("Sure?", K1MessageBox.enumMsgType.YESNO))
                objThread.Start()
                Pump(Function() Not objThread.IsAlive)
            End Using
            Assert.True(blnOnUIThread)
            Assert.Equal(K1MessageBox.enumMsgResult.YES, eResult)

            ' Returning to the hub from StepC shows StepA again and leaves only that step loaded.
            objA.ReturnToHub(objC)
            Assert.Same(objA, objWizard.Current)
            Assert.Equal(1, objWizard.Count)
        End Using
    End Sub

End Class
