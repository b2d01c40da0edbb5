Imports System.Threading

Namespace WinForms.Wizards.CommonSteps

    ''' <summary>
    ''' This is the base for every wizard step. Flags, captions and caching rules are exposed
    ''' through read-only, non-overridable properties backed by protected fields. A derived step
    ''' changes its behaviour by setting those fields in its constructor, not by overriding the
    ''' properties.
    ''' </summary>
    Public Class WizardStepBase

#Region " Constants / Enums "
        ''' <summary>
        ''' Values start at 1, so the field default of 0 is not a member. The constructor sets Left
        ''' explicitly for that reason.
        ''' </summary>
        Public Enum ImageAlignments
            Left = 1
            Right = 2
            Center = 3
        End Enum

        ''' <summary>
        ''' Values start at 1, so an unset value of 0 matches no button.
        ''' </summary>
        Protected Enum NextControlType
            PrevButton = 1
            NextButton = 2
            CommitButton = 3
            CancelButton = 4
            Custom = 5
        End Enum

        ''' <summary>
        ''' How the step was opened. The wizard registers a step's bookmark when it shows an OpenNew step.
        ''' </summary>
        Public Enum FormStateNumbers
            OpenNew = 0
        End Enum

        ''' <summary>The data a data step edits. Next leaves a data step only while IsValid is True.</summary>
        Public Interface IBusinessObject
            ReadOnly Property IsValid() As Boolean
        End Interface
#End Region

#Region " Delegates "
        ''' <summary>
        ''' non inherit methods that need CreateNextInstance - implements a delegate
        ''' </summary>
        Protected Delegate Function CreateInstanceHandler() As WizardStepBase

        ''' <summary>
        ''' implements a delegate for the K1Msgbox built on the object MainForm
        ''' </summary>
        Private Delegate Function MsgBoxHandler(ByVal strMessage As String, ByVal eType As K1MessageBox.enumMsgType, ByVal strLogFile As String, ByVal objAlign As ContentAlignment, ByVal strDetails As String) As K1MessageBox.enumMsgResult
        Private Delegate Function MsgBoxHandler2(ByVal strMessage As String, ByVal eType As K1MessageBox.enumMsgType, ByVal strTitle As String, ByVal strLogFile As String, ByVal objAlign As ContentAlignment, ByVal strDetails As String) As K1MessageBox.enumMsgResult
#End Region

#Region " Events "
        ''' <summary>fires when New Message is called</summary>
        Protected Shared Event NewProgressMessage(ByVal objSender As WizardStepBase, ByVal strMessage As String)

        ''' <summary>fires when Increment is called</summary>
        Protected Shared Event IncrementMessage(ByVal objSender As WizardStepBase, ByVal intValue As Integer, ByVal strMessage As String)

#End Region

#Region " Class Declarations "
        Protected m_blnFirstTime As Boolean                                                 ' Determines if a step needs to run anything on startup
        Protected m_blnIsDirty As Boolean                                                   ' flags to the basewizard that the page will clear anything if they navigate away
        Protected m_blnShowWaitFormOnValidate As Boolean                                    ' determines if the step will enable the validate UI or not
        Protected m_blnClearCache As Boolean                                                ' Flags the wizard to remove this item from the unwind pattern
        Protected m_blnIsCacheable As Boolean                                               ' Determines if the page needs to be cached
        Protected m_blnConfirmCancel As Boolean                                             ' determines if the CANCEL button will prompt a confirm box
        Protected m_blnExitAfterCommit As Boolean                                           ' determines if the wizard will call close after commit

        Protected m_blnShowNext As Boolean                                                  ' Determines if the Next Button is shown or not
        Protected m_blnShowCommit As Boolean                                                ' Determines if the Commit button is shown or not
        Protected m_blnShowBack As Boolean                                                  ' Determines if the Back button is shown or not

        Protected m_strDescription As String                                                ' Description shown below the wizardname
        Protected m_strCommitText As String                                                 ' Commit button text
        Protected m_strBackText As String                                                   ' Back button text
        Protected m_strNextText As String                                                   ' Next button text
        Protected m_strReturnText As String                                                 ' Return text

        Protected m_objImage As Image                                                       ' this is the image that will appear on the left side of the wizard
        Protected m_eImageAlignment As ImageAlignments
        Protected m_eImageSizeMode As PictureBoxSizeMode
        Protected m_ProgressBarType As K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType

        Protected m_intHelpTopicId As Integer                                               ' Contains the help files topic id            

        Protected m_eFormState As FormStateNumbers                                          ' how the step was opened (OpenNew unless set)
        Protected m_objBookmark As WizardBookmark                                           ' the bookmark the step carries, if any
        Protected m_blnIsDataStep As Boolean                                                ' Next needs a valid BusinessObject to leave the step
        Protected m_objBusinessObject As IBusinessObject                                    ' the data the step edits
        Protected m_objNextStepReplace As WizardStepBase                                    ' takes this step's place in the wizard when the user moves on

        ''' <summary>
        ''' This field is Shared: one value serves every step in the process. Any step that assigns
        ''' it changes MainDescription for all the others.
        ''' </summary>
        Protected Shared m_strMainDescription As String

        ''' <summary>
        ''' The event is created unsignalled, so a WaitOne on it blocks until something calls Set.
        ''' Each step instance gets its own event.
        ''' </summary>
        Protected m_objAbortWait As New ManualResetEvent(False)
#End Region

        ''' <summary>initializes the step - Most of these vars can be overloaded to provide custom display information</summary>
        Public Sub New()
            MyBase.New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Defaults are: cacheable, all three buttons shown, and dirty, with a caption for each
            ' button. A BackText of "Previous Step" leaves the Cancel button its own caption.
            Me.m_blnIsCacheable = True
            Me.m_blnShowNext = True
            Me.m_blnShowCommit = True
            Me.m_blnShowBack = True

            Me.m_strDescription = "No Description available"
            Me.m_strCommitText = "Commit"
            Me.m_strNextText = "Next Step"
            Me.m_strBackText = "Previous Step"
            Me.m_strReturnText = "Return"

            ' Fill makes the step take the whole area of the container that hosts it.
            Me.Dock = DockStyle.Fill
            Me.m_eImageAlignment = ImageAlignments.Left
            Me.m_eImageSizeMode = PictureBoxSizeMode.Normal
            ' A new step counts as modified until it clears IsDirty itself.
            Me.IsDirty = True

            ' -1 means no help topic has been set.
            m_intHelpTopicId = -1

            'BaseComponents events
            AddHandler MyBase.Load, AddressOf WizardStepBase_Load

        End Sub

#Region " Properties "

        ''' <summary>This is the base descriptive text used throughout the wizard (at the top)</summary>
        ''' <remarks>
        '''     returns the protected shared string m_strMainDescription
        ''' </remarks>
        Public Shared ReadOnly Property MainDescription() As String
            Get
                ' This returns Nothing until some step assigns the shared field.
                Return m_strMainDescription
            End Get
        End Property

        ''' <summary>This property needs to be overloaded</summary>
        Public ReadOnly Property MainForm() As K1WizardBaseForm
            Get
                ' The step must sit exactly three containers below a K1WizardBaseForm. Before it
                ' is hosted, a Parent is Nothing and this throws NullReferenceException. A
                ' different ancestor type throws InvalidCastException.
                Return CType(Me.Parent.Parent.Parent, K1WizardBaseForm)
            End Get
        End Property

#Region "Flag Props"
        ''' <summary>Determines if the Next button will be available to this step.  Can be overloaded.</summary>
        Public ReadOnly Property UseNextButton() As Boolean
            Get
                Return Me.m_blnShowNext
            End Get
        End Property

        ''' <summary>Determines if the commmit button will be avialable to this step.  Can be overloaded.</summary>
        Public ReadOnly Property UseCommitButton() As Boolean
            Get
                Return Me.m_blnShowCommit
            End Get
        End Property

        ''' <summary>Determines if the Back Button will be avaialble to the step.  Can be overloaded.</summary>
        Public ReadOnly Property UseBackButton() As Boolean
            Get
                Return Me.m_blnShowBack
            End Get
        End Property
#End Region

        ''' <summary>returns shortdescription text for the step</summary>
        Public ReadOnly Property Description() As String
            Get
                Return Me.m_strDescription
            End Get
        End Property

        ''' <summary>returns the commit text.  Use to overload</summary>
        Public ReadOnly Property CommitText() As String
            Get
                Return Me.m_strCommitText
            End Get
        End Property

        ''' <summary>returns the Next Button's Text.  Use to overload</summary>
        Public ReadOnly Property NextText() As String
            Get
                Return Me.m_strNextText
            End Get
        End Property

        ''' <summary>returns the close buttons Text.  Use to overload</summary>
        Public ReadOnly Property ReturnText() As String
            Get
                Return Me.m_strReturnText
            End Get
        End Property

        ''' <summary>returns the back buttons Text.  Use to overload</summary>
        Public ReadOnly Property BackText() As String
            Get
                Return Me.m_strBackText
            End Get
        End Property

        ''' <summary>Determines the next step.  Inherited Classes MUST overload</summary>
        Public ReadOnly Property NextStep() As WizardStepBase
            Get
                ' Each read calls CreateNextInstance again, so a derived version may build a new
                ' control every time. Read it once and keep the result. The base version returns
                ' Nothing, meaning no next step.
                Return CreateNextInstance()
            End Get
        End Property

        ''' <summary>Determines if something has been modified</summary>
        Public Property IsDirty() As Boolean
            Get
                Return Me.m_blnIsDirty
            End Get
            Set(ByVal value As Boolean)
                Me.m_blnIsDirty = value
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return Me.m_objImage
            End Get
            Set(ByVal value As Drawing.Image)
                Me.m_objImage = value
            End Set
        End Property

        Public Property ImageAlignment() As ImageAlignments
            Get
                Return Me.m_eImageAlignment
            End Get
            Set(ByVal value As ImageAlignments)
                Me.m_eImageAlignment = value
            End Set
        End Property

        Public Property ImageSizeMode() As PictureBoxSizeMode
            Get
                Return Me.m_eImageSizeMode
            End Get
            Set(ByVal value As PictureBoxSizeMode)
                Me.m_eImageSizeMode = value
            End Set
        End Property

        Public Property ShowWaitFormOnValidate() As Boolean
            Get
                Return Me.m_blnShowWaitFormOnValidate
            End Get
            Set(ByVal value As Boolean)
                Me.m_blnShowWaitFormOnValidate = value
            End Set
        End Property

        Public Property ProgressBarType() As K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType
            Get
                Return Me.m_ProgressBarType
            End Get
            Set(ByVal value As K1UILibrary.WinForms.Common.K1ProgressBar.enumProgressBarType)
                Me.m_ProgressBarType = value
            End Set
        End Property

        ''' <summary>
        ''' The base default is cacheable with ClearCache False. The wait step reverses both.
        ''' </summary>
        Public ReadOnly Property IsCacheable() As Boolean
            Get
                Return Me.m_blnIsCacheable
            End Get
        End Property

        ''' <summary>Uses ClearCache to determine if the step should cache it's data</summary>
        Public ReadOnly Property ClearCache() As Boolean
            Get
                Return Me.m_blnClearCache
            End Get
        End Property

        Public ReadOnly Property ConfirmCancel() As Boolean
            Get
                Return Me.m_blnConfirmCancel
            End Get
        End Property

        Public ReadOnly Property ExitAfterCommit() As Boolean
            Get
                Return Me.m_blnExitAfterCommit
            End Get
        End Property

        Public ReadOnly Property HelpTopicId() As Integer
            Get
                Return Me.m_intHelpTopicId
            End Get
        End Property

        Public ReadOnly Property FormState() As FormStateNumbers
            Get
                Return Me.m_eFormState
            End Get
        End Property

        Public ReadOnly Property Bookmark() As WizardBookmark
            Get
                Return Me.m_objBookmark
            End Get
        End Property

        Public ReadOnly Property IsDataStep() As Boolean
            Get
                Return Me.m_blnIsDataStep
            End Get
        End Property

        Public ReadOnly Property BusinessObject() As IBusinessObject
            Get
                Return Me.m_objBusinessObject
            End Get
        End Property

        Public ReadOnly Property NextStepReplace() As WizardStepBase
            Get
                Return Me.m_objNextStepReplace
            End Get
        End Property

#End Region

#Region " Overloaded Wizard Methods"
        ''' <summary>If overload this, set m_blnFirstTime to false as the last step</summary>
        Public Overridable Sub LoadStep()
            ' An override must clear this flag itself or call the base last. Otherwise the step
            ' keeps reporting a first load.
            Me.m_blnFirstTime = False
        End Sub

        Protected Overridable Sub ShowOrHideMethods()

        End Sub

        Public Overridable Sub UnloadStep()

        End Sub

        ''' <summary>Commits whats necessary on the last step possibly</summary>
        Public Overridable Sub PerformCommit()

        End Sub

        ''' <summary>Shows the validation of the step's controls (their Validating events); called when Next finds the data not valid.</summary>
        Public Overridable Sub ValidateControls()
            Me.ValidateChildren()
        End Sub

        ''' <summary>Determines if the step is valid</summary>
        Public Overridable Function ValidateStep() As Boolean

        End Function

        ''' <summary>This is called by the other steps.  If the step is a cache step, the flow will not restart</summary>
        ''' <param name="objStep">The Calling step</param>
        ''' <remarks>
        '''     Typically, this is overloaded with the Case objStep is STEP X then
        '''         set the step manually to return to - else
        '''         default to the unwindstack method call
        ''' </remarks>
        Public Overridable Sub ReturnToHub(ByVal objStep As WizardStepBase)
            ' Unwind the stack: this step becomes the wizard's first and only loaded step again.
            objStep.MainForm.LoadFirstHubStep(Me, objStep.MainForm.Text)
        End Sub

        ''' <summary>Determines if the back processing should occur</summary>
        ''' <remarks>override to alter behavior - return true if the wizard is allowed to backstep
        '''     return false if the step is stuck at this point
        '''</remarks>
        Public Overridable Function BackClicked() As Boolean

        End Function

        ''' <summary>Determines if the wizard has passed this point</summary>
        ''' <remarks> override to alter behavior - return true if the wizard is allowed to proceed
        '''     return false if the step is stucked as this point
        '''</remarks>
        Public Overridable Function NextClicked() As Boolean

        End Function

        ''' <summary>Determines if the commit is passed around the step.  MUST be overloaded</summary>
        ''' <remarks>
        '''     override to alter behavior - return true if the wizard is allowed to commit
        '''     return false if the step is stuck at this point
        '''</remarks>
        Public Overridable Function CommitClicked() As Boolean

        End Function

        ''' <summary>returns as to whether the Cancel should be allowed or not</summary>
        ''' <remarks>
        '''     override to alter behavior - return true if the wizard is allowed to Close
        '''     return false if the step is stuck as this point
        '''</remarks>
        Public Overridable Function CancelClicked() As Boolean

        End Function

        ''' <summary>returns as to whether the return button should be allowed or not</summary>
        ''' <remarks>
        '''     override to alter behavior - return true if the wizard is allowed to Return to the hub
        '''     return false if the step is stuck as this point
        '''</remarks>
        Public Overridable Function ReturnClicked() As Boolean

        End Function

        ''' <summary>Called by the parent to abort a worker thread.</summary>
        Public Overridable Sub Abort()
            Me.m_objAbortWait.Set()
        End Sub

#End Region

#Region " Wizard Events "

        ''' <summary>Called when a the Previous Step is completed</summary>
        Protected Friend Overridable Sub OnPreviousStepLoaded(ByVal sender As WizardStepBase, ByVal e As EventArgs)

        End Sub

        Protected Friend Overridable Sub OnNextStepLoaded(ByVal sender As WizardStepBase, ByVal e As EventArgs)

        End Sub

        Protected Friend Overridable Sub OnFirstStepLoaded()

        End Sub

#End Region

#Region " Key Misc "
        ''' <summary>this converts the a char into a key.  Useful when using accelerators</summary>
        Protected Function ConvertToKeys(ByVal chrKey As Char) As Keys
            ' A letter maps to the Keys value equal to its upper-case character code. For example
            ' 'q' becomes "Q", which gives 81, which is Keys.Q. Any character not listed leaves
            ' intValue at 0, which is Keys.None.
            Dim intValue As Integer
            Select Case chrKey.ToString.ToUpper
                Case "A" : intValue = 65
                Case "B" : intValue = 66
                Case "C" : intValue = 67
                Case "D" : intValue = 68
                Case "E" : intValue = 69
                Case "F" : intValue = 70
                Case "G" : intValue = 71
                Case "H" : intValue = 72
                Case "I" : intValue = 73
                Case "J" : intValue = 74
                Case "K" : intValue = 75
                Case "L" : intValue = 76
                Case "M" : intValue = 77
                Case "N" : intValue = 78
                Case "O" : intValue = 79
                Case "P" : intValue = 80
                Case "Q" : intValue = 81
                Case "R" : intValue = 82
                Case "S" : intValue = 83
                Case "T" : intValue = 84
                Case "U" : intValue = 85
                Case "V" : intValue = 86
                Case "W" : intValue = 87
                Case "X" : intValue = 88
                Case "Y" : intValue = 89
                Case "Z" : intValue = 90
                Case "F1" : intValue = 112
                Case "F2" : intValue = 113
                Case "F3" : intValue = 114
                Case "F4" : intValue = 115
                Case "F5" : intValue = 116
                Case "F6" : intValue = 117
                Case "F7" : intValue = 118
                Case "F8" : intValue = 119
                Case "F9" : intValue = 120
                Case "F10" : intValue = 121
                Case "F11" : intValue = 122
                Case "F12" : intValue = 123
            End Select

            Return intValue
        End Function

        ''' <summary>Returns the value saved in the MainForm.WizardJobs into the Key defined</summary>
        ''' <param name="strKey">Defines the Key variable in which to save the valuein the MainForm.WizardJobs</param>
        ''' <remarks>
        '''     Returns nothing if no key is found
        ''' </remarks>
        Protected Function GetWizardJobValue(ByVal strKey As String) As Object
            If Not MainForm.WizardJobHandler.Contains(strKey) Then Return Nothing
            Return MainForm.WizardJobHandler(strKey)
        End Function

#End Region

#Region " Dispatching"
        ''' <summary>raises the MainForm Progress event</summary>
        Protected Sub RaiseNewProgressMessage(ByVal strMessage As String)
            ' The events are Shared, so a handler attached once receives messages from every step
            ' instance. objSender is the only way to tell the steps apart.
            RaiseEvent NewProgressMessage(Me, strMessage)
        End Sub

        ''' <summary>raises the MainForm Progress event</summary>
        Public Shared Sub RaiseNewProgressMessage(ByVal objSender As WizardStepBase, ByVal strMessage As String)
            RaiseEvent NewProgressMessage(objSender, strMessage)
        End Sub

        ''' <summary>raises the MainForm Progress event</summary>
        Public Shared Sub RaiseNewProgressMessage(ByVal objSender As WizardStepBase, ByVal strMessage As String, ByVal ParamArray arrValues() As Object)
            ' String.Format throws FormatException when strMessage refers to an index with no
            ' matching value. For example, "{1}" with one value throws, and so does "{0}" with
            ' none.
            RaiseEvent NewProgressMessage(objSender, String.Format(strMessage, arrValues))
        End Sub

        ''' <summary>raises the MainForm Progress event</summary>
        Protected Sub RaiseIncrementMessage(ByVal intValue As Integer, ByVal strMessage As String)
            ' intValue is passed on unchanged. The wait step treats it as the amount to add to the
            ' bar, such as 1 or -1.
            RaiseEvent IncrementMessage(Me, intValue, strMessage)
        End Sub

        ''' <summary>raises the MainForm Progress event</summary>
        Public Shared Sub RaiseIncrementMessage(ByVal objSender As WizardStepBase, ByVal intValue As Integer, ByVal strMessage As String)
            RaiseEvent IncrementMessage(objSender, intValue, strMessage)
        End Sub

#End Region

#Region " Methods "
        ''' <summary>Creates the next instance</summary>
        Protected Overridable Function CreateNextInstance() As WizardStepBase

            ' The base step has no successor. Derived steps override this to build the next step.
            Return Nothing
        End Function

        ''' <summary>This is used to pick a control to receive the focus attention</summary>
        Protected Sub SetActiveControl(ByVal eNextControlType As NextControlType)
            ' This forwards with no custom control, leaving the choice to the button type alone.
            SetActiveControl(eNextControlType, Nothing)
        End Sub

        ''' <summary>This is used to pick a control to receive the focus attention.  Use this to pick a preferred order.</summary>
        Protected Sub SetActiveControl(ByVal eNextControlType As NextControlType, ByVal objCustomControl As Control)
            Select Case eNextControlType
                Case NextControlType.PrevButton : objCustomControl = MainForm.btnBack
                Case NextControlType.NextButton : objCustomControl = MainForm.btnNext
                Case NextControlType.CommitButton : objCustomControl = MainForm.btnCommit
                Case NextControlType.CancelButton : objCustomControl = MainForm.btnCancel
            End Select
            objCustomControl.Focus()
        End Sub

#Region "MsgBoxWithControl"
        Public Function K1MsgBox(ByVal strMessage As String, Optional ByVal eType As K1MessageBox.enumMsgType = K1MessageBox.enumMsgType.OK, Optional ByVal strLogFile As String = Nothing, Optional ByVal objAlign As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter, Optional ByVal strDetails As String = Nothing) As K1MessageBox.enumMsgResult
            ' The box is shown on the host form's thread (also when a worker asks), so it needs the
            ' same parenting as MainForm. When arguments are left out, the box is OK-only, the text
            ' is centred, and there is no log file and no details.
            Return CType(MainForm.Invoke(New MsgBoxHandler(AddressOf modUI.K1MsgBox), strMessage, eType, strLogFile, objAlign, strDetails), K1MessageBox.enumMsgResult)
        End Function

        Public Function K1MsgBox(ByVal strMessage As String, ByVal eType As K1MessageBox.enumMsgType, ByVal strTitle As String, ByVal strLogFile As String, ByVal objAlign As System.Drawing.ContentAlignment, Optional ByVal strDetails As String = Nothing) As K1MessageBox.enumMsgResult
            ' This overload adds a title. Every argument except the details must be supplied.
            Return CType(MainForm.Invoke(New MsgBoxHandler2(AddressOf modUI.K1MsgBox), strMessage, eType, strTitle, strLogFile, objAlign, strDetails), K1MessageBox.enumMsgResult)
        End Function

#End Region

#End Region

#Region " Next Control Processing "

        ''' <summary>determines which control should go neck after the pressed enter</summary>
        Protected Sub NextControl(ByVal objNextControl As Control, ByVal objEvent As System.Windows.Forms.KeyPressEventArgs)
            ' The parent must be a ContainerControl, such as a UserControl or Form, or the cast
            ' throws InvalidCastException.
            CType(objNextControl.Parent, ContainerControl).ActiveControl = objNextControl
            objNextControl.Focus()
        End Sub

        ''' <summary>determines which control should go neck after the pressed enter</summary>
        Protected Sub NextControl(ByVal eNextControlType As NextControlType, ByVal objEvent As System.Windows.Forms.KeyPressEventArgs)
            ' This forwards with no explicit control, so only the button type decides the target.
            NextControl(eNextControlType, Nothing, objEvent)
        End Sub

        ''' <summary>determines which control should go neck after the pressed enter</summary>
        Private Sub NextControl(ByVal eNextControlType As NextControlType, ByVal objNextControl As Control, ByVal objEvent As System.Windows.Forms.KeyPressEventArgs)
            ' On Enter, focus moves to the chosen button (or objNextControl for Custom).
            If objEvent.KeyChar = ChrW(Keys.Enter) Then
                SetActiveControl(eNextControlType, objNextControl)
                objEvent.Handled = True
            End If
        End Sub

        ''' <summary>SHIFTS the tab sequence</summary>
        ''' <param name="objEvent">the calling event</param>
        Protected Sub NextTabControl(ByVal objNextControl As Control, ByVal objEvent As System.Windows.Forms.KeyPressEventArgs, ByVal blnForward As Boolean, ByVal blnWrap As Boolean)
            ' Only Enter moves focus, and every other key passes through untouched. Handled = True
            ' keeps the control from also processing the Enter character.
            If objEvent.KeyChar = ChrW(Keys.Enter) Then
                ' The search starts from objNextControl, stops only at tab stops, includes nested
                ' children and wraps when blnWrap is set. Focus therefore lands on the control
                ' after (or before) objNextControl, not on objNextControl itself.
                CType(objNextControl.Parent, ContainerControl).SelectNextControl(objNextControl, blnForward, True, True, blnWrap)
                objEvent.Handled = True
            End If
        End Sub

        ''' <summary>SHIFTS the tab sequence - no key checking</summary>
        ''' <param name="objNextControl">sets the next control in the tab order</param>
        Protected Sub NextTabControl(ByVal objNextControl As Control, ByVal blnForward As Boolean, ByVal blnWrap As Boolean)
            ' This is the same move without the Enter check, so it always shifts focus when
            ' called.
            CType(objNextControl.Parent, ContainerControl).SelectNextControl(objNextControl, blnForward, True, True, blnWrap)
        End Sub

#End Region

#Region " Baseclass events "

        ''' <summary>Called when the base control has becom available</summary>
        Private Sub WizardStepBase_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub
#End Region

    End Class

End Namespace
