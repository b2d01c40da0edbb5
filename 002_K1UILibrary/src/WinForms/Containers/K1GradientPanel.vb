' Paints this panel's own background and optional side borders in its Paint handler. If
' Transparent is false and GradientColor is set, it fills a vertical gradient from BackColor to
' GradientColor. Otherwise, if Color1 and Color2 are both set, it fills a fixed grey-to-white
' vertical blend. If neither applies, it sets BackColor to Transparent. Lines are then drawn from
' the shadowed BorderStyle and the four side flags. The constructor's styles make every resize
' repaint the whole panel.
Namespace WinForms.Containers

    Public Class K1GradientPanel
        Inherits System.Windows.Forms.Panel

        Private m_objColor1 As Color
        Private m_objColor2 As Color
        Private m_blnTransparent As Boolean
        Private m_blnBorderTopVisible As Boolean
        Private m_blnBorderBottomVisible As Boolean
        Private m_blnBorderLeftVisible As Boolean
        Private m_blnBorderRightVisible As Boolean
        ''' <summary>
        ''' Read only by the Paint handler; it is separate from the base Panel border.
        ''' </summary>
        Private m_objBorderStyle As BorderStyle
        Private m_objGradientColor As Color

        Public Property Color1() As Color
            Get
                Return m_objColor1
            End Get
            Set(ByVal value As Color)
                m_objColor1 = value
            End Set
        End Property

        Public Property Color2() As Color
            Get
                Return m_objColor2
            End Get
            Set(ByVal value As Color)
                m_objColor2 = value
            End Set
        End Property

        ''' <summary>
        ''' A single colour: the panel is filled from BackColor at the top to this colour at the
        ''' bottom. It takes the place of the Color1/Color2 gradient while it is set.
        ''' </summary>
        Public Property GradientColor() As Color
            Get
                Return m_objGradientColor
            End Get
            Set(ByVal value As Color)
                m_objGradientColor = value
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' True paints no gradient: the parent shows through the panel.
        ''' </summary>
        Public Property Transparent() As Boolean
            Get
                Return m_blnTransparent
            End Get
            Set(ByVal value As Boolean)
                m_blnTransparent = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows hides Panel.BorderStyle, so setting this draws lines through ControlDraw calls
        ''' below and never changes the base control's own border.
        ''' </summary>
        Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
            Get
                Return m_objBorderStyle
            End Get
            Set(ByVal value As System.Windows.Forms.BorderStyle)
                m_objBorderStyle = value
            End Set
        End Property

        Public Property BorderTopVisible() As Boolean
            Get
                Return m_blnBorderTopVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnBorderTopVisible = value
            End Set
        End Property

        Public Property BorderBottomVisible() As Boolean
            Get
                Return m_blnBorderBottomVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnBorderBottomVisible = value
            End Set
        End Property

        Public Property BorderLeftVisible() As Boolean
            Get
                Return m_blnBorderLeftVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnBorderLeftVisible = value
            End Set
        End Property

        Public Property BorderRightVisible() As Boolean
            Get
                Return m_blnBorderRightVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnBorderRightVisible = value
            End Set
        End Property

        ''' <summary>
        ''' Paints the gradient, then a line in BorderStyle on each side whose flag is set.
        ''' </summary>
        Private Sub clsPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            Dim eSide As ButtonBorderStyle  ' The line style of a visible side

            ' GradientColor wins over Color1/Color2. IsEmpty is true only for the unset
            ' Color.Empty, so an explicitly set Color.Black still counts as given. Transparent
            ' skips both fills.
            If Not (Me.Transparent OrElse Me.GradientColor.IsEmpty) Then
                ' The brush spans ClientRectangle, top BackColor to bottom GradientColor; Using
                ' disposes it as soon as the fill is done.
                Using objBrush As Brush = modUI.GetPaintBrush(modUI.BrushType.Gradient, Me.ClientRectangle, Me.BackColor, Me.GradientColor, Drawing2D.LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(objBrush, Me.ClientRectangle)
                End Using
            ElseIf Not (Me.Transparent OrElse Me.Color1.IsEmpty OrElse Me.Color2.IsEmpty) Then
                With e.Graphics
                    Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)
                    Dim blend As New Drawing2D.ColorBlend()
                    ' Positions are fractions of the height from top to bottom and must start at
                    ' 0, end at 1 and match the five Colors, or GDI+ throws. On a 100-pixel-high
                    ' panel, rows 0 to 85 go from grey 200 to grey 209, rows 85 to 95 lighten to
                    ' white, and rows 95 to 100 stay white.
                    blend.Positions = New Single() {0.0!, _
                                                    0.85!, _
                                                    0.9!, _
                                                    0.95!, _
                                                    1.0!}
                    blend.Colors = New Color() {Color.FromArgb(200, 200, 200), _
                                                Color.FromArgb(209, 209, 209), _
                                                Color.FromArgb(244, 244, 244), _
                                                Color.White, _
                                                Color.White}
                    Dim lineGrBrush As New Drawing2D.LinearGradientBrush(rect, _
                                                                          Me.Color1, _
                                                                          Me.Color2, _
                                                                          Drawing2D.LinearGradientMode.Vertical)
                    ' InterpolationColors replaces the brush's two end colours. Color1 and Color2
                    ' therefore only decide whether this branch runs; they are not the colours
                    ' painted.
                    lineGrBrush.InterpolationColors = blend

                    .FillRectangle(lineGrBrush, rect)
                    lineGrBrush.Dispose()
                End With
            Else
                ' // If the brush colors are not specified, just paint transparent control
                Me.BackColor = Color.Transparent
            End If

            ' Only FixedSingle (solid) and Fixed3D (inset) draw lines. Any other style returns
            ' here, so the side flags then have no effect.
            Select Case m_objBorderStyle
                Case System.Windows.Forms.BorderStyle.FixedSingle : eSide = ButtonBorderStyle.Solid
                Case System.Windows.Forms.BorderStyle.Fixed3D : eSide = ButtonBorderStyle.Inset
                Case Else : Return
            End Select
            ' DrawBorder takes its sides in the order left, top, right, bottom, each 1 pixel in
            ' ControlDark. A side whose flag is False gets ButtonBorderStyle.None and is not
            ' drawn, and all four flags start False.
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _
                SystemColors.ControlDark, 1, If(m_blnBorderLeftVisible, eSide, ButtonBorderStyle.None), _
                SystemColors.ControlDark, 1, If(m_blnBorderTopVisible, eSide, ButtonBorderStyle.None), _
                SystemColors.ControlDark, 1, If(m_blnBorderRightVisible, eSide, ButtonBorderStyle.None), _
                SystemColors.ControlDark, 1, If(m_blnBorderBottomVisible, eSide, ButtonBorderStyle.None))

        End Sub

        Public Sub New()
            MyBase.New()
            ' Starting at None means no border lines appear until a style is chosen.
            m_objBorderStyle = System.Windows.Forms.BorderStyle.None
            ' SupportsTransparentBackColor is required for the Paint handler's Color.Transparent
            ' assignment, which otherwise throws ArgumentException. ResizeRedraw invalidates the
            ' whole panel on each resize, so the gradient is rebuilt for the new height.
            Me.DoubleBuffered = True

            ' // SetStyle will assist with reducing flickering of the control.
            ' // Set the style of the control when it runs to improve performance
            SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.UserPaint Or _
                     ControlStyles.ResizeRedraw Or _
                     ControlStyles.SupportsTransparentBackColor, True)

        End Sub

    End Class

End Namespace
