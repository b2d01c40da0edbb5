#Region " K1ProgressBarForm "
Imports K1Library

Namespace WinForms.Forms
''' <summary>
''' Progress dialog with an optional Cancel button. The cancel choice is made in the constructor and
''' applied to the layout when the form loads.
''' </summary>
Public Class K1ProgressBarForm
    Inherits K1BaseForm

    Private m_blnUseCancel As Boolean
    Private m_blnLoaded As Boolean

    ''' <summary>
    ''' Private so that callers must use the constructor that says whether the cancel button is
    ''' shown.
    ''' </summary>
    Private Sub New()

    End Sub
    ' ---------------------------------------------------------------------------------------
    ' Name:     New()
    ' Purpose:  Constructor for K1ProgressBarForm
    ' In:       blnUseCancel - value specifies whether cancel button will be available
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub New(ByVal blnUseCancel As Boolean)
        MyBase.New()

        InitializeComponent()

        ' The flag only takes effect in Load, where SetCancel is called with it. Any SetCancel
        ' call made before the form is shown is therefore overwritten.
        Me.m_blnUseCancel = blnUseCancel

    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     IsLoaded
    ' Purpose:  Property used to check if the form was loaded
    ' In:       Nothing
    ' Out:      Boolean value
    ' ---------------------------------------------------------------------------------------
    Public ReadOnly Property IsLoaded() As Boolean
        Get
            ' Becomes True at the end of Load and is never reset, so it stays True after the form
            ' closes.
            Return m_blnLoaded
        End Get
    End Property

    ' ---------------------------------------------------------------------------------------
    ' Name:     ProgressBarStyle
    ' Purpose:  Property used to store the progress bar style
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------      
    Public Property ProgressBarStyle() As ProgressBarStyle
        Get
            Return K1ProgressBar1.Style
        End Get
        Set(ByVal Value As ProgressBarStyle)
            K1ProgressBar1.Style = Value
        End Set
    End Property

    ' ---------------------------------------------------------------------------------------
    ' Name:     ProgressBarValue
    ' Purpose:  Property used to store the current value of the progress bar
    ' In:       Nothing
    ' Out:      Nothing
    ' --------------------------------------------------------------------------------------- 
    Public Property ProgressBarValue() As Integer
        Get
            Return K1ProgressBar1.Value
        End Get
        Set(ByVal intValue As Integer)
            ' ProgressBar throws ArgumentOutOfRangeException for a value outside Minimum..Maximum.
            K1ProgressBar1.Value = intValue
        End Set
    End Property

    Public ReadOnly Property ProgressBarMaximum() As Integer
        Get
            Return K1ProgressBar1.Maximum
        End Get
    End Property

    Public ReadOnly Property ProgressBarMinimum() As Integer
        Get
            Return K1ProgressBar1.Minimum
        End Get
    End Property

    Public Property ProgressBarBackColor() As System.Drawing.Color
        Get
            Return K1ProgressBar1.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            K1ProgressBar1.BackColor = Value
        End Set
    End Property

    Public Property ProgressBarForeColor() As System.Drawing.Color
        Get
            Return K1ProgressBar1.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            K1ProgressBar1.ForeColor = Value
        End Set
    End Property

    ' ---------------------------------------------------------------------------------------
    ' Name:     SetText()
    ' Purpose:  Sets the text of progress bar
    ' In:       text to be set
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub SetText(ByVal strText As String)
        Me.Label1.Text = strText
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     SetMaximum()
    ' Purpose:  Sets the maximum of progress bar
    ' In:       Integer
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub SetMaximum(ByVal intMax As Integer)
        ' A Maximum below the current Value pulls Value down to it, and a negative Maximum throws.
        K1ProgressBar1.Maximum = intMax
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     SetProgressBarType()
    ' Purpose:  Indicates progress bar type
    ' In:       style of progress bar
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub SetProgressBarType(ByVal eType As ProgressBarStyle)
        K1ProgressBar1.Style = eType
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     PerformStep()
    ' Purpose:  Performs a step on progress bar
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub PerformStep()
        ' Advances by the bar's Step and stops at Maximum. ProgressBar throws
        ' InvalidOperationException here when Style is Marquee.
        K1ProgressBar1.PerformStep()
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     ResetValue()
    ' Purpose:  Resets the value to 0
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub ResetValue()
        ' Zero stays in range only while Minimum keeps its default of 0, which this form never
        ' changes.
        K1ProgressBar1.Value = 0
    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     Cancel event
    ' Purpose:  Used to for cancel button
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Event CancelClicked As EventHandler

    ' ---------------------------------------------------------------------------------------
    ' Name:     btnCancel_Click()
    ' Purpose:  Event handler for clicking cancel button
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The event is raised first so handlers can stop the work while the form is still open.
        ' Closing follows either way.
        RaiseEvent CancelClicked(Me, New EventArgs())
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     SetCancel()
    ' Purpose:  Sets Control to be enable
    ' In:       Whether to use the cancel button
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Public Sub SetCancel(ByVal blnUse As Boolean)

        ' Both layouts keep a 28-pixel left margin. With cancel: 28 + 228 = 256, then the button
        ' (270 to 378) in the designer's 408-wide client area. Without cancel: 28 + 312 = 340 in a
        ' 364-wide client area. The size is set first, as the anchored bar stretches with it.
        If blnUse = True Then

            Me.ClientSize = New System.Drawing.Size(408, 118)

            Me.Label1.Left = 28
            Me.Label1.Width = 228

            Me.btnCancel.Visible = True
            Me.btnCancel.Enabled = True

            Me.K1ProgressBar1.Left = 28
            Me.K1ProgressBar1.Width = 228

        Else

            Me.ClientSize = New System.Drawing.Size(364, 118)

            Me.btnCancel.Enabled = False
            Me.btnCancel.Visible = False

            Me.Label1.Left = 28
            Me.Label1.Width = 312

            Me.K1ProgressBar1.Left = 28
            Me.K1ProgressBar1.Width = 312

        End If

    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     K1ProgressBarForm_Load()
    ' Purpose:  Event handler for K1ProgressBarForm loading
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------
    Private Sub K1ProgressBarForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetCancel(m_blnUseCancel) 'puts control around text in case we wish to not have a cancel button

        ' Paints now, so the text appears even if the caller starts blocking work on this thread
        ' straight after Load.
        Me.Update() 'forces a repaint
        m_blnLoaded = True


    End Sub

    ''' <summary>
    ''' Escape takes the same path as the button, so CancelClicked is raised and the form closes
    ''' even when the button is hidden.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then btnCancel_Click(sender, e)

    End Sub

    ' ---------------------------------------------------------------------------------------
    ' Name:     PerformCancel
    ' Purpose:  Used to Cancel progress bar
    ' In:       Nothing
    ' Out:      Nothing
    ' ---------------------------------------------------------------------------------------    
    Public Sub PerformCancel()
        ' Same effect as clicking Cancel: CancelClicked is raised, then the form closes, whether
        ' or not the button is visible.
        btnCancel_Click(New Object, New System.EventArgs)
    End Sub

End Class
End Namespace
#End Region
