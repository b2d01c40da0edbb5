Option Strict On
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports K1UILibrary.WinForms
Imports K1UILibrary.WinForms.Common


Public Class K1TitleBar
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Sending WM_NCLBUTTONDOWN with HT_CAPTION makes Windows treat a press on this control as a
    ''' press on the form's caption, which starts the normal window move.
    ''' </summary>
    Private Const HT_CAPTION As Integer = &H2
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Public Event CloseClicked()
    Public Event HelpClicked()
    Public Enum enumTitleLocation
        TOPLEFT
        MIDDLE
    End Enum
    Private m_eTitleLocation As enumTitleLocation
    Private m_strTitle As String
    Private m_blnUseMaximize As Boolean
    Private m_blnUseMinimize As Boolean
    Private m_blnUseClose As Boolean
    Private m_blnUseHelp As Boolean
    Private m_blnMoving As Boolean
    Private m_objTitleColor As Global.System.Drawing.Color
    ''' <summary>
    ''' Where the cursor and the form were when a drag of the bar began.
    ''' </summary>
    Private m_objDragCursor, m_objDragForm As Point
    Private Delegate Sub delCrossThreadCall(ByVal objButton As Object)
    ''' <summary>
    ''' The form's bounds before a maximize the title bar made itself (empty otherwise).
    ''' </summary>
    Private m_objRestoreBounds As Rectangle
#Region "Windows functions etc..."
    Private Declare Function ReleaseCapture Lib "user32" () As Integer

    Private Declare Function SendMessage Lib "user32" _
      Alias "SendMessageA" (ByVal hwnd As Integer, _
    ByVal wMsg As Integer, ByVal wParam As Integer, _
    ByVal lParam As Object) As Integer

    Private Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer
#End Region


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This asks the form to close (CloseClicked) only if UseClose or EnableClose last set the
        ' flag true.
        If m_blnUseClose Then
            RaiseEvent CloseClicked()
        End If
    End Sub
    Private Sub btnMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaximize.Click
        If m_blnUseMaximize Then
            ' The form takes the screen's working area itself: Mono's X11 backend neither reports
            ' WindowState.Maximized nor restores from it (nor, without a window manager, applies it).
            m_objRestoreBounds = Me.ParentForm.Bounds
            Me.ParentForm.Bounds = Screen.FromControl(Me.ParentForm).WorkingArea
            AdjustForWindowsState()
        End If
    End Sub
    Private Sub btnNormalize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNormalize.Click
        Me.ParentForm.WindowState = FormWindowState.Normal
        If Not m_objRestoreBounds.IsEmpty Then
            Me.ParentForm.Bounds = m_objRestoreBounds
            m_objRestoreBounds = Rectangle.Empty
        End If
        AdjustForWindowsState()
    End Sub

    ''' <summary>
    ''' The form's window state, Maximized too when the title bar maximized it itself.
    ''' </summary>
    Private Function GetWindowState() As FormWindowState
        If Not m_objRestoreBounds.IsEmpty AndAlso Me.ParentForm.WindowState = FormWindowState.Normal Then
            Return FormWindowState.Maximized
        End If
        Return Me.ParentForm.WindowState
    End Function
    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        If m_blnUseMinimize Then
            Me.ParentForm.WindowState = FormWindowState.Minimized
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        If m_blnUseHelp Then
            RaiseEvent HelpClicked()
        End If
    End Sub

    Private Sub ucTitleBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AdjustForWindowsState()
    End Sub

    ''' <summary>
    ''' This reads ParentForm. It and every setter that calls it need the control to already sit on
    ''' a form.
    ''' </summary>
    Private Sub AdjustForWindowsState()
        'Here we check the windows state so we can turn off or on the minimize, maximize, help, and restore icons'
        With MyBase.ParentForm
            Select Case GetWindowState()
                ' Disabling the label stops drags that start from it while the form is maximized.
                Case FormWindowState.Maximized
                    ' With maximize off, the restore button's visibility is left as it was.
                    If m_blnUseMaximize Then
                        'Show restore in place of maximize'
                        Me.btnMaximize.Visible = False
                        Me.btnNormalize.Visible = True
                    Else
                        'Make sure it is hidden'
                        Me.btnMaximize.Visible = False
                    End If
                    ' Disable moving
                    lblTitle.Enabled = False
                ' The buttons stay as they were while minimized.
                Case FormWindowState.Minimized
                    ' Do nothing
                    ' Disable moving
                    lblTitle.Enabled = False
                Case FormWindowState.Normal
                    If m_blnUseMaximize Then
                        'Show maximize in place of restore'
                        Me.btnMaximize.Visible = True
                        Me.btnNormalize.Visible = False
                    Else
                        'Disable all'
                        Me.btnMaximize.Visible = False
                        Me.btnNormalize.Visible = False
                    End If
                    'Enable moving
                    lblTitle.Enabled = True
                Case Else
                    ' do nothing
            End Select
        End With

    End Sub


    Private Sub TitleBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            m_blnMoving = True
            'clicking on the titlebar, which is otherwise not part of the window's client area,
            'drags the window: the move follows the mouse in TitleBar_MouseMove
            StartMove()
        End If
    End Sub

    ''' <summary>
    ''' Managed move in place of ReleaseCapture and WM_NCLBUTTONDOWN/HT_CAPTION (user32), which
    ''' Mono does not have: the form follows the cursor while the left button is held.
    ''' </summary>
    Private Sub StartMove()
        m_objDragCursor = Cursor.Position
        m_objDragForm = Me.ParentForm.Location
    End Sub

    Private Sub TitleBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, lblTitle.MouseMove, panIcon.MouseMove, FlowLayoutPanel1.MouseMove
        If m_blnMoving AndAlso e.Button = MouseButtons.Left AndAlso GetWindowState() = FormWindowState.Normal Then
            Me.ParentForm.Location = New Point(m_objDragForm.X + Cursor.Position.X - m_objDragCursor.X, m_objDragForm.Y + Cursor.Position.Y - m_objDragCursor.Y)
        End If
    End Sub

    Private Sub TitleBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblTitle.MouseUp, panIcon.MouseUp, FlowLayoutPanel1.MouseUp
        m_blnMoving = False
    End Sub
    Private Sub TitleBar_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' Also the bar's own double-click, which Mono hands it while the title is disabled (maximized).
        ' This only toggles between Normal and Maximized, and only while maximize is in use. A
        ' minimized form is left alone.
        Select Case GetWindowState()
            Case FormWindowState.Normal
                If Me.m_blnUseMaximize Then
                    Me.PerformMaximizeClick()
                Else
                    Exit Sub
                End If
            Case FormWindowState.Maximized
                If Me.m_blnUseMaximize Then
                    Me.PerformNormalizeClick()
                Else
                    Exit Sub
                End If
            Case Else
                Exit Sub
        End Select
    End Sub
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        If e.Button = MouseButtons.Left Then
            ' WindowMoving reports this flag.
            m_blnMoving = True
            ' The label holds the mouse capture from this press, so it gets the moves.
            StartMove()
        End If
    End Sub

    Private Sub panIcon_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panIcon.MouseDown
        If e.Button = MouseButtons.Left Then
            m_blnMoving = True
            StartMove()
        End If
    End Sub

    Private Sub FlowLayoutPanel1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseDown
        If e.Button = MouseButtons.Left Then
            m_blnMoving = True
            StartMove()
        End If
    End Sub

    ''' <summary>
    ''' This is the same toggle as TitleBar_DoubleClick, driven by the non-client double-click from
    ''' clsTitleLabel.
    ''' </summary>
    Private Sub lblTitle_SuperDoubleClick() Handles lblTitle.SuperDoubleClick
        If GetWindowState() = FormWindowState.Normal Then
            If Me.m_blnUseMaximize Then
                Me.PerformMaximizeClick()
            Else
                Exit Sub
            End If
        ElseIf GetWindowState() = FormWindowState.Maximized Then
            If Me.m_blnUseMaximize Then
                Me.PerformNormalizeClick()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

#Region "UseCaptions"
    ''' <summary>
    ''' BeginInvoke queues the call on the parent form's thread and returns without waiting. The
    ''' form's handle must already be created.
    ''' </summary>
    Public Sub InvokePerformClick(ByVal objButton As System.Windows.Forms.Button)
        Dim objParentForm As Form = Me.ParentForm
        objParentForm.BeginInvoke(New delCrossThreadCall(AddressOf CrossThreadPerformClick), New Object() {objButton})
    End Sub
    Public Sub InvokePerformClick(ByVal objButton As K1ImageButton)
        Dim objParentForm As Form = Me.ParentForm
        objParentForm.BeginInvoke(New delCrossThreadCall(AddressOf CrossThreadPerformClick), New Object() {objButton})
    End Sub
    ''' <summary>
    ''' Runs on the form's thread for InvokePerformClick.
    ''' </summary>
    Private Sub CrossThreadPerformClick(ByVal objButton As Object)
        If TypeOf objButton Is K1ImageButton Then
            DirectCast(objButton, K1ImageButton).PerformClick()
        Else
            DirectCast(objButton, System.Windows.Forms.Button).PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Each Perform method runs the same check as its button. It does nothing while the matching
    ''' Use or Enable flag is false. Normalize has no such check.
    ''' </summary>
    Public Sub PerformMaximizeClick()
        Call Me.btnMaximize_Click(Me.btnMaximize, New System.EventArgs)
    End Sub
    Public Sub PerformNormalizeClick()
        Call Me.btnNormalize_Click(Me.btnNormalize, New System.EventArgs)
    End Sub
    Public Sub PerformMinimizeClick()
        Call Me.btnMinimize_Click(Me.btnMinimize, New System.EventArgs)
    End Sub
    Public Sub PerformCloseClick()
        Call Me.btnClose_Click(Me.btnClose, New System.EventArgs)
    End Sub
    Public Sub PerformHelpClick()
        Call Me.btnHelp_Click(Me.btnHelp, New System.EventArgs)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The Enable and Use properties share the same m_blnUse* flag, so the last setter called wins.
    ''' Enable changes the button's Enabled state and the form's box. Use changes visibility. The
    ''' Enable getters read Enabled, not the flag.
    ''' </summary>
    Public Property EnableClose() As Boolean
        Get
            Return Me.btnClose.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.btnClose.Enabled = value
            Me.m_blnUseClose = value
            ' The setting is mirrored to the form's own ControlBox, so ParentForm must be set.
            Me.ParentForm.ControlBox = value
        End Set
    End Property
    Public Property EnableMaximize() As Boolean
        Get
            Return Me.btnMaximize.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.btnMaximize.Enabled = value
            Me.btnNormalize.Enabled = value
            Me.m_blnUseMaximize = value
            Me.ParentForm.MaximizeBox = value
            ' Button visibility depends on the maximize flag, so it is recomputed for the current
            ' window state.
            Me.AdjustForWindowsState()
        End Set
    End Property
    Public Property EnableMinimize() As Boolean
        Get
            Return Me.btnMinimize.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.btnMinimize.Enabled = value
            Me.m_blnUseMinimize = value
            Me.ParentForm.MinimizeBox = value
        End Set
    End Property
    Public Property EnableHelp() As Boolean
        Get
            Return Me.btnHelp.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.btnHelp.Enabled = value
            Me.m_blnUseHelp = value
            Me.ParentForm.HelpButton = value
        End Set
    End Property

  
    Public Property UseMinimize() As Boolean
        Get
            Return m_blnUseMinimize
        End Get
        Set(ByVal value As Boolean)
            m_blnUseMinimize = value
            btnMinimize.Visible = m_blnUseMinimize
        End Set
    End Property
    Public Property UseMaximize() As Boolean
        Get
            Return m_blnUseMaximize
        End Get
        Set(ByVal value As Boolean)
            ' Both maximize and restore become visible here; on a form, AdjustForWindowsState
            ' then keeps only the one that fits the window state.
            m_blnUseMaximize = value
            btnMaximize.Visible = m_blnUseMaximize
            btnNormalize.Visible = m_blnUseMaximize
            If Me.ParentForm IsNot Nothing Then AdjustForWindowsState()
        End Set
    End Property
    Public Property UseHelp() As Boolean
        Get
            Return m_blnUseHelp
        End Get
        Set(ByVal value As Boolean)
            m_blnUseHelp = value
            btnHelp.Visible = m_blnUseHelp
        End Set
    End Property
    Public Property UseClose() As Boolean
        Get
            Return m_blnUseClose
        End Get
        Set(ByVal value As Boolean)
            m_blnUseClose = value
            btnClose.Visible = m_blnUseClose
        End Set
    End Property
    Public Property Icon() As System.Drawing.Image
        Get
            Return Me.picIcon.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            Me.picIcon.Image = value
            If value IsNot Nothing Then
                ' The image is turned into a bitmap and an icon so the form's own icon matches.
                ' Setting Nothing clears only the picture and keeps the form icon.
                Using objBitmap As New System.Drawing.Bitmap(value)
                    Me.ParentForm.Icon = System.Drawing.Icon.FromHandle(objBitmap.GetHicon())
                End Using
            End If
        End Set
    End Property

    ''' <summary>
    ''' This matches the "TitleBar" text the designer gives lblTitle.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), "TitleBar")> _
    Public Property TitleText() As String
        Get
            Return Me.lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
            ' The form's Text is kept equal to the label, so the taskbar shows the same title. It
            ' is set only when it differs, so a form whose Text sets TitleText does not loop.
            If Me.ParentForm IsNot Nothing AndAlso Me.ParentForm.Text <> value Then
                Me.ParentForm.Text = value
            End If
        End Set
    End Property
    Public Property TitleLocation() As enumTitleLocation
        Get
            Return m_eTitleLocation
        End Get
        Set(ByVal value As enumTitleLocation)
            m_eTitleLocation = value
            lblTitle.TextAlign = If(value = enumTitleLocation.MIDDLE, ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft)
        End Set
    End Property


    Public ReadOnly Property WindowMoving() As Boolean
        Get
            Return m_blnMoving
        End Get
    End Property

    Public Property TitleColor() As Color
        Get
            Return m_objTitleColor
        End Get
        Set(ByVal value As Color)
            m_objTitleColor = value
            Me.lblTitle.ForeColor = value
        End Set
    End Property

#End Region
End Class
