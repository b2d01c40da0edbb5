' Makes a picture box act as an image button that swaps among a normal, a mouse-over and a pressed
' image as the pointer moves and clicks. It can also paint a hover gradient behind the image and
' draw a border while it has the focus. The mouse handlers move m_eButtonState through NORMAL,
' OVER and DOWN, and every image change goes through SetImage. Mouse clicks, Enter, Space and
' PerformClick all reach OnClick, which raises Click only while the button's own enabled flag is
' set.
Namespace WinForms.Common

''' <summary>
''' The title-bar looks K1ImageButton.K1Style can take; each picks a normal and a mouse-over image.
''' </summary>
Public Enum enumButtonStyle
    TitleBarClose
    TitleBarNormalize
    TitleBarMaximize
    TitleBarMinimize
    TitleBarHelp
End Enum

Public Class K1ImageButton
    Inherits PictureBox

#Region " Local Variables "

    Private m_objBorderColor As Color
    ''' <summary>
    ''' m_objImageNorm is the resting image returned by the Image property, while MyBase.Image holds
    ''' whatever is currently on screen.
    ''' </summary>
    Private m_objImageNorm, m_objImageOver, m_objImageDown As Image
    Private m_blnEnabled As Boolean
    ''' <summary>
    ''' DOWN is entered only by a left press on an enabled button, and the MouseMove and MouseUp
    ''' handlers act only in that state.
    ''' </summary>
    Private m_eButtonState As enumButtonState
    Private m_blnUseGradients As Boolean
    ''' <summary>
    ''' Set only through PaintGradient, so it is true only while hovering with UseGradients on.
    ''' </summary>
    Private m_blnPaintGradient As Boolean
    Private m_blnAutoSize As Boolean
    Private m_blnHasFocus As Boolean
    Private m_blnTabStop As Boolean
    Private m_eK1Style As enumButtonStyle
    Private m_blnUseVisualStyleBackColor As Boolean

#End Region

#Region " Enums "

    Private Enum enumButtonState
        NORMAL
        OVER
        DOWN
    End Enum

#End Region

#Region " Public Properties "

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Browsable(True)> _
    Public Overloads Property TabIndex() As Integer
        Get
            Return MyBase.TabIndex
        End Get
        Set(ByVal Value As Integer)
            MyBase.TabIndex = Value
        End Set
    End Property

    Public Overloads Property TabStop_() As Boolean
        Get
            Return m_blnTabStop
        End Get
        Set(ByVal Value As Boolean)
            ' The flag and MyBase.TabStop are set together; the constructor clears MyBase.TabStop,
            ' which matches the flag's default of False.
            m_blnTabStop = Value
            MyBase.TabStop = Value
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean
        Get
            Return m_blnEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' The base control stays enabled: OnClick and the mouse handlers check this flag, and
            ' OnPaint greys the image.
            m_blnEnabled = Value
            ' Toggling Enabled drops any hover or pressed look at once, so a button disabled
            ' mid-press doesn't keep its pressed image.
            m_eButtonState = enumButtonState.NORMAL
            SetImage(m_objImageNorm)
        End Set
    End Property

    Public Overloads Property Image() As Image
        Get
            Return m_objImageNorm
        End Get
        Set(ByVal Value As Image)
            m_objImageNorm = Value
            ' The new image is shown at once, even when the pointer is over the button; the next
            ' mouse event picks the state's image again.
            SetImage(Value)
        End Set
    End Property

    Public Property ImageOver() As Image
        Get
            Return m_objImageOver
        End Get
        Set(ByVal Value As Image)
            ' Stored only; it appears on the next MouseEnter or MouseUp.
            m_objImageOver = Value
        End Set
    End Property

    Public Property ImageDown() As Image
        Get
            Return m_objImageDown
        End Get
        Set(ByVal Value As Image)
            m_objImageDown = Value
        End Set
    End Property

    Public Property UseGradients() As Boolean
        Get
            Return m_blnUseGradients
        End Get
        Set(ByVal Value As Boolean)
            m_blnUseGradients = Value
        End Set
    End Property

    Public Property AutoSizeImage() As Boolean
        Get
            Return m_blnAutoSize
        End Get
        Set(ByVal Value As Boolean)
            m_blnAutoSize = Value
            ' AutoSize makes the picture box resize itself to the displayed image.
            Me.SizeMode = If(Value, PictureBoxSizeMode.AutoSize, PictureBoxSizeMode.Normal)
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return m_objBorderColor
        End Get
        Set(ByVal Value As Color)
            m_objBorderColor = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Picks the normal and mouse-over images of a title-bar button from My.Resources.
    ''' </summary>
    Public Property K1Style() As enumButtonStyle
        Get
            Return m_eK1Style
        End Get
        Set(ByVal Value As enumButtonStyle)
            m_eK1Style = Value
            Select Case Value
                Case enumButtonStyle.TitleBarClose
                    ' ImageOver is set before Image because only the Image setter repaints, so the
                    ' normal image ends up showing.
                    Me.ImageOver = My.Resources.CloseOver
                    Me.Image = My.Resources.Close
                Case enumButtonStyle.TitleBarNormalize
                    Me.ImageOver = My.Resources.NormalizeOver
                    Me.Image = My.Resources.Normalize
                Case enumButtonStyle.TitleBarMaximize
                    Me.ImageOver = My.Resources.MaximizeOver
                    Me.Image = My.Resources.Maximize
                Case enumButtonStyle.TitleBarMinimize
                    Me.ImageOver = My.Resources.MinimizeOver
                    Me.Image = My.Resources.Minimize
                Case enumButtonStyle.TitleBarHelp
                    Me.ImageOver = My.Resources.HelpOver
                    Me.Image = My.Resources.Help
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Kept for designer code written for a Button; a picture box has no visual-style background.
    ''' </summary>
    Public Property UseVisualStyleBackColor() As Boolean
        Get
            Return m_blnUseVisualStyleBackColor
        End Get
        Set(ByVal Value As Boolean)
            m_blnUseVisualStyleBackColor = Value
        End Set
    End Property

#End Region

#Region " Overridden Methods "

    Public Sub New()
        ' Selectable so the button can take the focus and get Enter and Space.
        Me.SetStyle(ControlStyles.Selectable, True)
        MyBase.TabStop = False
        m_blnEnabled = True
        m_objBorderColor = SystemColors.Highlight
        AddHandler Me.GotFocus, AddressOf K1ImageButton_GotFocus
        AddHandler Me.LostFocus, AddressOf K1ImageButton_LostFocus
        AddHandler Me.MouseDown, AddressOf K1ImageButton_MouseDown
        AddHandler Me.MouseEnter, AddressOf K1ImageButton_MouseEnter
        AddHandler Me.MouseLeave, AddressOf K1ImageButton_MouseLeave
        AddHandler Me.MouseMove, AddressOf K1ImageButton_MouseMove
        AddHandler Me.MouseUp, AddressOf K1ImageButton_MouseUp
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(pevent)
        ' The size check keeps a brush from being requested for an empty client area.
        If m_blnPaintGradient AndAlso Me.Width > 0 AndAlso Me.Height > 0 Then
            ' Vertical mode runs the gradient from white at the top to a Highlight-based colour at
            ' the bottom.
            Using objBrush As Brush = GetPaintBrush(BrushType.Gradient, Me.ClientRectangle, Color.White, ModifyBrightness(SystemColors.Highlight, 0.5), Drawing2D.LinearGradientMode.Vertical)
                pevent.Graphics.FillRectangle(objBrush, Me.ClientRectangle)
            End Using
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        ' With no image there is nothing to grey, so the base painting runs even when disabled.
        If m_blnEnabled OrElse MyBase.Image Is Nothing Then
            MyBase.OnPaint(pe)
        Else
            ' The disabled image is drawn at its own size from the top-left corner, whatever
            ' SizeMode is.
            ControlPaint.DrawImageDisabled(pe.Graphics, MyBase.Image, 0, 0, Me.BackColor)
        End If
        If m_blnHasFocus Then
            Using objPen As New Pen(m_objBorderColor)
                ' DrawRectangle includes the right and bottom edges, so a 24x24 button gets a
                ' rectangle from 0 to 23 and stays inside the client area.
                pe.Graphics.DrawRectangle(objPen, 0, 0, Me.Width - 1, Me.Height - 1)
            End Using
        End If
    End Sub

#End Region

#Region " Native Methods "

    ''' <summary>
    ''' No Handles clause here or on the handlers below: the constructor attaches each with
    ''' AddHandler.
    ''' </summary>
    Private Sub K1ImageButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        m_blnHasFocus = True
        Me.Invalidate()
    End Sub

    Private Sub K1ImageButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        m_blnHasFocus = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Keys arrive here only while the button has the focus, and going through PerformClick
        ' keeps the enabled check in one place.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then
            Me.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub K1ImageButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_blnEnabled AndAlso e.Button = MouseButtons.Left Then
            m_eButtonState = enumButtonState.DOWN
            ' If returns its first argument unless that is Nothing, so the pressed image falls
            ' back to the over image and then to the normal one.
            SetImage(If(m_objImageDown, If(m_objImageOver, m_objImageNorm)))
        End If
    End Sub

    Private Sub K1ImageButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_blnEnabled Then
            m_eButtonState = enumButtonState.OVER
            SetImage(If(m_objImageOver, m_objImageNorm))
            ' The gradient appears only if UseGradients is on, and the choice is re-read on each
            ' enter and leave.
            PaintGradient(True)
        End If
    End Sub

    Private Sub K1ImageButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This handler isn't gated on the enabled flag, so leaving always restores the normal
        ' image and clears the gradient.
        m_eButtonState = enumButtonState.NORMAL
        SetImage(m_objImageNorm)
        PaintGradient(False)
    End Sub

    Private Sub K1ImageButton_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' While pressed, the pressed image shows only with the pointer over the button.
        If m_eButtonState = enumButtonState.DOWN Then
            ' Dragging off a pressed button shows the normal image, and dragging back on shows the
            ' pressed one again.
            SetImage(If(Me.ClientRectangle.Contains(e.Location), If(m_objImageDown, If(m_objImageOver, m_objImageNorm)), m_objImageNorm))
        End If
    End Sub

    Private Sub K1ImageButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_eButtonState = enumButtonState.DOWN Then
            ' Releasing ends the pressed state and shows the over image; a later MouseLeave
            ' returns the button to normal.
            m_eButtonState = enumButtonState.OVER
            SetImage(If(m_objImageOver, m_objImageNorm))
        End If
    End Sub


#End Region

#Region " Private Methods "

    Private Sub SetImage(ByVal objImage As Drawing.Image)
        ' Only the displayed image changes here; the normal, over and pressed fields are left as
        ' they are.
        MyBase.Image = objImage
        Me.Invalidate()
    End Sub

    Private Sub PaintGradient(ByVal blnValue As Boolean)
        ' Both the hover state and UseGradients must be true, so turning UseGradients off takes
        ' effect at the next enter or leave.
        m_blnPaintGradient = blnValue AndAlso m_blnUseGradients
        Me.Invalidate()
    End Sub

    Public Sub PerformClick()
        ' Goes through the overridden OnClick, so a disabled button raises no Click.
        Me.OnClick(EventArgs.Empty)
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Click subscribers are raised by MyBase.OnClick, only while the button is enabled.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        If m_blnEnabled Then
            MyBase.OnClick(e)
        End If
    End Sub

#End Region

End Class

End Namespace
