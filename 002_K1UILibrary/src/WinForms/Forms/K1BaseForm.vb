Imports System.Drawing.Drawing2D


Namespace WinForms.Forms
''' <summary>
''' A subclass of System.Windows.Forms.Form and implements the K1TitleBar control.
''' </summary>
Public Class K1BaseForm

    'window messages 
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
        End Get
        Set(ByVal value As System.Drawing.Color)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The brush used in painting of the background"), _
    System.ComponentModel.DefaultValue(GetType(modUI.BrushType), "BrushType.Gradient")> _
    Public Property BrushType() As modUI.BrushType
        Get
        End Get
        Set(ByVal value As modUI.BrushType)
        End Set
    End Property

    ''' <summary>
    ''' The first colour used to form a part of the background brush. When using a solid brush, this is the colour used
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The starting color for the gradient brush")> _
    Public Property ColorOne() As Color
        Get
        End Get
        Set(ByVal objColor As Color)

        End Set
    End Property

    ''' <summary>
    ''' The Second colour used to form a part of the background brush
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The end color for the gradient brush")> _
    Public Property ColorTwo() As Color
        Get
        End Get
        Set(ByVal objColor As Color)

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
        End Get
        Set(ByVal Value As Drawing.Drawing2D.LinearGradientMode)

        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property HasDropShadow() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property AllowSizing() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the Form member instead of overriding it. Code that holds the window as a
    ''' plain Form reaches Form.HelpButton, not this property.
    ''' </summary>
    Public Shadows Property HelpButton() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.MinimizeBox, not this property.
    ''' </summary>
    Public Shadows Property MinimizeBox() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.MaximizeBox, not this property.
    ''' </summary>
    Public Shadows Property MaximizeBox() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shadows: calls made through a Form reference reach Form.ControlBox, not this property.
    ''' </summary>
    Public Shadows Property ControlBox() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property ShowTitleBarColor() As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

#End Region

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub ColorBlock(ByVal e As PaintEventArgs, ByVal intRect As Rectangle, ByVal objColor1 As Color, ByVal objColor2 As Color, ByVal objBorderColor As Color, ByVal blnThin As Boolean)
    End Sub
    'override the windows procedure to add the hit test
    'which allows the form resizing
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Overridable, so derived forms can change what the title bar close button does.
    ''' </summary>
    Protected Overridable Sub K1TitleBar1_CloseClicked() Handles K1TitleBar1.CloseClicked
    End Sub

    Private Sub K1BaseForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub K1BaseForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Forwards the key to an overridable method, so derived forms can handle keys by
        ' overriding it rather than by adding another handler.
        KeyDownEvent(sender, e)
    End Sub

    Public Overridable Sub KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Public Sub InvokeClose()

    End Sub

    Private Sub K1TitleBar1_HelpClicked() Handles K1TitleBar1.HelpClicked
    End Sub
End Class
End Namespace
