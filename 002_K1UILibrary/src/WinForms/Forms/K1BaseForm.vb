Imports System.Drawing.Drawing2D


Namespace WinForms.Forms
''' <summary>
''' A subclass of System.Windows.Forms.Form and implements the K1TitleBar control.
''' </summary>
Public Class K1BaseForm

    'hit-test codes answered to WM_NCHITTEST
    Private Const HTLEFT As Integer = 10
    ''' <summary>
    ''' Hit-test codes returned for WM_NCHITTEST tell Windows which edge or corner is under the
    ''' cursor, so dragging there resizes the borderless window. Their values are fixed by Windows
    ''' and must not be changed.
    ''' </summary>
    Private Const HTRIGHT As Integer = 11
    Private Const HTTOP As Integer = 12
    Private Const HTTOPLEFT As Integer = 13
    Private Const HTTOPRIGHT As Integer = 14
    Private Const HTBOTTOM As Integer = 15
    Private Const HTBOTTOMLEFT As Integer = 16
    Private Const HTBOTTOMRIGHT As Integer = 17

    ''' <summary>
    ''' Windows sends this message to ask which part of the window is under the cursor.
    ''' </summary>
    Private Const WM_NCHITTEST As Integer = &H84
    ''' <summary>
    ''' Asks Windows for a shadow under the window (a window class style).
    ''' </summary>
    Private Const CS_DROPSHADOW As Integer = &H20000
    ''' <summary>
    ''' Width in pixels of the edge strip that resizes the form when AllowSizing is on.
    ''' </summary>
    Private Const cGRIPSIZE As Integer = 4

    ''' <summary>
    ''' The hit-test code of the edge being dragged (0 when none), and where the drag began.
    ''' </summary>
    Private m_intSizing As Integer
    Private m_objSizingCursor As Point
    Private m_objSizingBounds As Rectangle

    Protected Event HelpClicked()

    ''' <summary>
    ''' Only used when the brush type is a gradient.
    ''' </summary>
    Protected m_eGradientDirection As System.Drawing.Drawing2D.LinearGradientMode
    Protected m_objBorderColor As System.Drawing.Color
    Protected m_objGraphicPath As System.Drawing.Drawing2D.GraphicsPath
    Protected m_objRegionPath As System.Drawing.drawing2d.GraphicsPath
    'The two colors that make up the gradient brush
    'COLOR ONE
    Protected m_objColorOne As Color
    'COLOR TWO
    Protected m_objColorTwo As Color
    'The brush
    Protected m_objBrush As Brush
    'The Brush type selected
    Protected m_eBrushType As modUI.BrushType
    ''' <summary>
    ''' Resizing by dragging the edges depends on the hit-test codes above.
    ''' </summary>
    Protected m_blnAllowSizing As Boolean
    Protected m_blnHasDropShadow As Boolean
    Protected m_blnShowTitleBarColor As Boolean

#Region "Properties"
    ''' <summary>
    ''' The designer writes a property into the form's code only when its value differs from
    ''' DefaultValue. The default given here must match the real starting value, or the designer
    ''' saves the wrong value or leaves it out.
    ''' </summary>
    < _
    System.ComponentModel.Description("Set/Get the colour used to draw the borders"), _
    System.ComponentModel.Category("Behavior"), System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Color.Transparent")> _
    Public Property BorderColor() As System.Drawing.Color
        Get
            Return m_objBorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_objBorderColor = value
            ApplyPadding()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The brush used in painting of the background"), _
    System.ComponentModel.DefaultValue(GetType(modUI.BrushType), "BrushType.Gradient")> _
    Public Property BrushType() As modUI.BrushType
        Get
            Return m_eBrushType
        End Get
        Set(ByVal value As modUI.BrushType)
            m_eBrushType = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The first colour used to form a part of the background brush. When using a solid brush, this is the colour used
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The starting color for the gradient brush")> _
    Public Property ColorOne() As Color
        Get
            Return m_objColorOne
        End Get
        Set(ByVal objColor As Color)
            m_objColorOne = objColor
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The Second colour used to form a part of the background brush
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The end color for the gradient brush")> _
    Public Property ColorTwo() As Color
        Get
            Return m_objColorTwo
        End Get
        Set(ByVal objColor As Color)
            m_objColorTwo = objColor
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The Gradient Direction for the gradient brush. Only applicable if BrushType property = BrushType.gradient
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("The direction the gradient will flow"), _
    ComponentModel.DefaultValue(GetType(System.Drawing.Drawing2D.LinearGradientMode), "LinearGradientMode.Horizontal")> _
    Public Property GradientDirection() As Drawing.Drawing2D.LinearGradientMode
        Get
            Return m_eGradientDirection
        End Get
        Set(ByVal Value As Drawing.Drawing2D.LinearGradientMode)
            m_eGradientDirection = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property HasDropShadow() As Boolean
        Get
            Return m_blnHasDropShadow
        End Get
        Set(ByVal value As Boolean)
            ' Read by CreateParams, so it applies when the window is created.
            m_blnHasDropShadow = value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property AllowSizing() As Boolean
        Get
            Return m_blnAllowSizing
        End Get
        Set(ByVal value As Boolean)
            m_blnAllowSizing = value
            ApplyPadding()
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the Form member instead of overriding it. Code that holds the window as a
    ''' plain Form reaches Form.HelpButton, not this property.
    ''' </summary>
    Public Shadows Property HelpButton() As Boolean
        Get
            Return MyBase.HelpButton
        End Get
        Set(ByVal value As Boolean)
            MyBase.HelpButton = value
            Me.K1TitleBar1.UseHelp = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.MinimizeBox, not this property.
    ''' </summary>
    Public Shadows Property MinimizeBox() As Boolean
        Get
            Return MyBase.MinimizeBox
        End Get
        Set(ByVal value As Boolean)
            MyBase.MinimizeBox = value
            Me.K1TitleBar1.UseMinimize = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.MaximizeBox, not this property.
    ''' </summary>
    Public Shadows Property MaximizeBox() As Boolean
        Get
            Return MyBase.MaximizeBox
        End Get
        Set(ByVal value As Boolean)
            MyBase.MaximizeBox = value
            Me.K1TitleBar1.UseMaximize = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.ControlBox, not this property.
    ''' </summary>
    Public Shadows Property ControlBox() As Boolean
        Get
            Return MyBase.ControlBox
        End Get
        Set(ByVal value As Boolean)
            MyBase.ControlBox = value
            Me.K1TitleBar1.UseClose = value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property ShowTitleBarColor() As Boolean
        Get
            Return m_blnShowTitleBarColor
        End Get
        Set(ByVal value As Boolean)
            ' The title is drawn in the library's title colour (g_objUITitleColor) when set.
            m_blnShowTitleBarColor = value
            Me.K1TitleBar1.TitleColor = If(value, g_objUITitleColor, SystemColors.ControlText)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The form's own surface shows the border and, with AllowSizing, the strip to drag.
    ''' </summary>
    Private Sub ApplyPadding()
        Me.Padding = New Padding(If(m_blnAllowSizing, cGRIPSIZE, If(m_objBorderColor = Color.Transparent, 0, 1)))
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Without ColorOne the form paints its BackColor as usual.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If m_objColorOne.IsEmpty Then
            MyBase.OnPaintBackground(e)
        End If
        ColorBlock(e, Me.ClientRectangle, m_objColorOne, m_objColorTwo, m_objBorderColor, Me.Padding.All < 2)
    End Sub

    Private Sub ColorBlock(ByVal e As PaintEventArgs, ByVal objRect As Rectangle, ByVal objColor1 As Color, ByVal objColor2 As Color, ByVal objBorderColor As Color, ByVal blnThin As Boolean)
        If Not objColor1.IsEmpty Then
            Using objBrush As Brush = GetPaintBrush(m_eBrushType, objRect, objColor1, objColor2, m_eGradientDirection)
                e.Graphics.FillRectangle(objBrush, objRect)
            End Using
        End If
        If objBorderColor <> Color.Transparent AndAlso Not objBorderColor.IsEmpty Then
            Using objPen As New Pen(objBorderColor, If(blnThin, 1, 2))
                e.Graphics.DrawRectangle(objPen, objRect.X, objRect.Y, objRect.Width - 1, objRect.Height - 1)
            End Using
        End If
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim objParams As CreateParams = MyBase.CreateParams
            If m_blnHasDropShadow Then
                objParams.ClassStyle = objParams.ClassStyle Or CS_DROPSHADOW
            End If
            Return objParams
        End Get
    End Property

    'override the windows procedure to add the hit test
    'which allows the form resizing
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If m.Msg = WM_NCHITTEST Then
            Dim intCode As Integer = GetSizingCode(Me.PointToClient(Cursor.Position))
            If intCode <> 0 Then
                m.Result = New IntPtr(intCode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The hit-test code of the edge or corner under objPoint (client coordinates), or 0.
    ''' </summary>
    Private Function GetSizingCode(ByVal objPoint As Point) As Integer
        If Not m_blnAllowSizing OrElse Me.WindowState <> FormWindowState.Normal Then Return 0
        Dim blnLeft As Boolean = objPoint.X < cGRIPSIZE
        Dim blnRight As Boolean = objPoint.X >= Me.ClientSize.Width - cGRIPSIZE
        If objPoint.Y < cGRIPSIZE Then Return If(blnLeft, HTTOPLEFT, If(blnRight, HTTOPRIGHT, HTTOP))
        If objPoint.Y >= Me.ClientSize.Height - cGRIPSIZE Then Return If(blnLeft, HTBOTTOMLEFT, If(blnRight, HTBOTTOMRIGHT, HTBOTTOM))
        If blnLeft Then Return HTLEFT
        If blnRight Then Return HTRIGHT
        Return 0
    End Function

    ''' <summary>
    ''' Mono's X11 backend does not size a borderless window from the hit-test codes, so a press on
    ''' the edge strip is dragged here (on Windows the strip is non-client and never gets here).
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        m_intSizing = If(e.Button = MouseButtons.Left, GetSizingCode(e.Location), 0)
        m_objSizingCursor = Cursor.Position
        m_objSizingBounds = Me.Bounds
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If m_intSizing = 0 Then Return
        Dim intX As Integer = Cursor.Position.X - m_objSizingCursor.X
        Dim intY As Integer = Cursor.Position.Y - m_objSizingCursor.Y
        Dim objBounds As Rectangle = m_objSizingBounds
        Select Case m_intSizing
            Case HTLEFT, HTTOPLEFT, HTBOTTOMLEFT
                objBounds.X += intX
                objBounds.Width -= intX
            Case HTRIGHT, HTTOPRIGHT, HTBOTTOMRIGHT
                objBounds.Width += intX
        End Select
        Select Case m_intSizing
            Case HTTOP, HTTOPLEFT, HTTOPRIGHT
                objBounds.Y += intY
                objBounds.Height -= intY
            Case HTBOTTOM, HTBOTTOMLEFT, HTBOTTOMRIGHT
                objBounds.Height += intY
        End Select
        Me.Bounds = objBounds
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        m_intSizing = 0
    End Sub

    ''' <summary>
    ''' The title bar docks first (so it stays above the derived form's docked panels) and takes
    ''' the form's title, icon and boxes.
    ''' </summary>
    Private Sub K1BaseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.K1TitleBar1.SendToBack()
        Me.K1TitleBar1.TitleText = Me.Text
        If Me.ShowIcon AndAlso Me.Icon IsNot Nothing Then
            Me.K1TitleBar1.Icon = Me.Icon.ToBitmap()
        End If
        Me.K1TitleBar1.UseClose = MyBase.ControlBox
        Me.K1TitleBar1.UseMinimize = MyBase.MinimizeBox
        Me.K1TitleBar1.UseMaximize = MyBase.MaximizeBox
        Me.K1TitleBar1.UseHelp = MyBase.HelpButton
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Me.K1TitleBar1.TitleText = Me.Text
    End Sub

    ''' <summary>
    ''' Overridable, so derived forms can change what the title bar close button does.
    ''' </summary>
    Protected Overridable Sub K1TitleBar1_CloseClicked() Handles K1TitleBar1.CloseClicked
        Me.Close()
    End Sub

    Private Sub K1BaseForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The gradient and the border follow the new size.
        Me.Invalidate()
    End Sub

    Private Sub K1BaseForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Forwards the key to an overridable method, so derived forms can handle keys by
        ' overriding it rather than by adding another handler.
        KeyDownEvent(sender, e)
    End Sub

    Public Overridable Sub KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Closes the form from any thread.
    ''' </summary>
    Public Sub InvokeClose()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Else
            Me.Close()
        End If
    End Sub

    Private Sub K1TitleBar1_HelpClicked() Handles K1TitleBar1.HelpClicked
        RaiseEvent HelpClicked()
    End Sub
End Class
End Namespace
