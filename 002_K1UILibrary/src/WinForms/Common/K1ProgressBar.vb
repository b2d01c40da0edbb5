Imports System
Imports K1UILibrary.Win32
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Namespace WinForms.Common
    ' Summary:
    '     Handles shape generation, currently supported
    '     shapes are :  Square, Circle, Slider, Rectangle, Solid
    <System.ComponentModel.DesignerCategory("Code")> _
    Public Class K1ProgressBar
        Inherits Control

        ' Summary:
        '     Sets the direction in which the progress bar travels when in incremental
        '     mode.


        Enum enumDirectionType As Integer
            ' Summary:
            '     Direction to the right.
            LEFT_TO_RIGHT = 0
            ' Summary:
            '     Direction to the left.
            RIGHT_TO_LEFT = 1
            BOTH = 2
        End Enum

        ' Summary:
        '     Indicates that the progress bar will be displayed as a collection of shapes.
        Enum enumElementStyle As Byte
            ''' <summary>
            ''' Numbers are fixed and not in declaration order (3 is unused). Code that compares or
            ''' stores them depends on these exact values.
            ''' </summary>
            SQUARE = 0
            CIRCLE = 1
            SLIDER = 5
            RECTANGLE = 2
            SOLID = 4
        End Enum

        ' Summary:
        '     Indicates if the progress bar will grow via the addition or removal of shapes.

        Enum enumProgressBarType
            ' Summary:
            '     Progress bar will grow via the addition or removal of shapes.
            INCREMENTAL = 1
            ' Summary:
            '     Progress bar will display moving shapes.
            PROGRESSIVE = 2
        End Enum

#Region "private data"

        Private m_eShapeToDraw As enumElementStyle
        Private m_intShapeWidth As Integer
        Private m_intShapeHeight As Integer
        Private m_intShapeSpacing As Integer
        Private m_intCycleSpeed As Integer
        Private m_intShapeCount As Integer
        Private m_objBorderStyle As Border3DStyle
        Private m_eDirection As enumDirectionType
        Private m_eMotion As enumDirectionType
        Private m_eType As enumProgressBarType
        Private m_intMinValue As Integer
        Private m_intMaxValue As Integer
        Private m_intStep As Integer
        Private m_intValue As Integer
        Private m_blnForceMinimumValue As Boolean
        Private m_blnShowVisualProgressValues As Boolean
        Private m_sngWaveAmplitude As Single
        Private m_sngWaveFrequency As Single
        Private m_sngWaveSpeed As Single
        Private m_blnIsGradient As Boolean
        Private m_objColour2 As Color

        'index of the current animation shape
        Private m_intCurrentActiveItem As Integer
        ''' <summary>
        ''' WithEvents is required by the Handles clause on m_objTimer_Tick. Assigning a new Timer
        ''' to this field moves the handler to it.
        ''' </summary>
        Private WithEvents m_objTimer As Timer
        ''' <summary>
        ''' Padding added on each side of a shape, in the shape count and the shapes' positions.
        ''' </summary>
        Private Const SIZE_INCR As Integer = 2
        ''' <summary>
        ''' Lower bound in milliseconds for CycleSpeed before it is applied to the timer.
        ''' </summary>
        Private Const MIN_INTERVAL As Integer = 100

#End Region

#Region "constructors"

        Public Sub New()
            MyBase.New()
            ' The timer is created disabled. It runs only after StartTimer or an Enabled change.
            m_objTimer = New Timer()
            ' A new bar draws 10-pixel shapes 2 apart and moves one shape a step within 0..100.
            m_intShapeWidth = 10
            m_intShapeHeight = 10
            m_intShapeSpacing = 2
            m_intMaxValue = 100
            m_intStep = 1
        End Sub

        Public Sub New(ByVal eType As enumProgressBarType)
            ' Chaining to New() first guarantees the timer exists before the type is set.
            Me.New()
            m_eType = eType
        End Sub

#End Region

#Region "properties"

#Region "appearance category"
        ' Summary:
        '     Gets or sets whether the progress bar uses ForeColor2 to create a gradient
        '     effect

        <System.ComponentModel.Category("Appearance")> _
        Public Property UseGradientBlend() As Boolean
            Get
                Return m_blnIsGradient
            End Get
            Set(ByVal Value As Boolean)
                m_blnIsGradient = Value
                Invalidate()
            End Set

        End Property

        ' Summary:
        '     Gets or sets the second color the progress bar will use. i.e. if UseGradientBlend
        '     is true.
        <System.ComponentModel.Category("Appearance")> _
        Public Property ForeColor2() As Color
            Get
                Return m_objColour2
            End Get
            Set(ByVal value As Color)
                m_objColour2 = value
                Invalidate()
            End Set
        End Property

        ' Summary:
        '     Sets the progress bar type(grows via the addition or removal of shapes either
        '     leading to the specified value or length of time.
        <System.ComponentModel.Category("Appearance")> _
        Public Property ProgressBarType() As enumProgressBarType
            Get
                Return m_eType
            End Get
            Set(ByVal value As enumProgressBarType)
                m_eType = value
                Invalidate()
            End Set
        End Property

        ' Summary:
        '     Sets the shape to use or specified that the progress bar will be a solid block.

        <System.ComponentModel.Category("Appearance")> _
        Public Property ShapeToDraw() As enumElementStyle
            Get
                Return m_eShapeToDraw
            End Get

            Set(ByVal value As enumElementStyle)
                m_eShapeToDraw = value
                Invalidate()
            End Set


        End Property


        '        Summary:
        '     Sets the style to use to draw shapes

        <System.ComponentModel.Category("Appearance")> _
        Public Property BorderStyle() As Border3DStyle
            Get
                Return Me.m_objBorderStyle
            End Get

            Set(ByVal Value As Border3DStyle)
                m_objBorderStyle = Value
                Me.Invalidate()
            End Set
        End Property

        ' Summary:
        '     Set or return the height to draw each shape with.
        <System.ComponentModel.Category("Appearance")> _
        Public Property ShapeHeight() As Integer
            Get
                Return m_intShapeHeight
            End Get
            Set(ByVal value As Integer)
                m_intShapeHeight = value
                Invalidate()
            End Set

        End Property

        ' Summary:
        '     Set or return the width to draw each shape with.
        <System.ComponentModel.Category("Appearance")> _
          Public Property ShapeWidth() As Integer
            Get
                Return m_intShapeWidth
            End Get
            Set(ByVal value As Integer)
                m_intShapeWidth = value
                Invalidate()
            End Set
        End Property

        ' Summary:
        '     Set or return the gap between each individual shape.
        <System.ComponentModel.Category("Appearance")> _
           Public Property ShapeSpacing() As Integer
            Get
                Return m_intShapeSpacing
            End Get
            Set(ByVal value As Integer)
                m_intShapeSpacing = value
                ' Spacing feeds the shape count, so recount before repainting.
                RecalcCountAndInterval()
                Invalidate()
            End Set

        End Property

        ' Summary:
        '     Gets the number of shapes that can be displayed within the specifed width of
        '     the progress bar control.
        Public ReadOnly Property ShapeCount As Integer
            Get
                ' Valid only after a resize, a ShapeSpacing change or StartTimer has recounted.
                Return m_intShapeCount
            End Get
        End Property

#End Region

#Region "behaviour"

        ' Summary:
        '     Gets or sets the speed at which shapes are shown.
        <System.ComponentModel.Category("Behavior")> _
        Public Property CycleSpeed() As Integer
            Get
                Return m_intCycleSpeed
            End Get
            Set(ByVal value As Integer)
                ' Not applied to the timer until RecalcCountAndInterval runs, where values below
                ' MIN_INTERVAL are raised to it.
                m_intCycleSpeed = value
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")> _
        Public Property Motion() As enumDirectionType
            Get
                Return m_eDirection
            End Get
            Set(ByVal value As enumDirectionType)
                m_eDirection = value
                ' m_eMotion is the way the shapes go now; BOTH starts left to right.
                m_eMotion = If(value = enumDirectionType.BOTH, enumDirectionType.LEFT_TO_RIGHT, value)
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")> _
        Public Property Minimum() As Integer
            Get
                Return m_intMinValue
            End Get
            Set(ByVal value As Integer)
                m_intMinValue = value
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")> _
        Public Property Maximum() As Integer
            Get
                Return m_intMaxValue
            End Get
            Set(ByVal value As Integer)
                m_intMaxValue = value
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")> _
        Public Property Value() As Integer
            Get
                Return m_intValue
            End Get
            Set(ByVal value As Integer)
                m_intValue = value
                Invalidate()
            End Set
        End Property

        ' Summary:
        '     Gets or sets the amount to increment the progress bar control by each time
        '     PerformStep() is called.
        <System.ComponentModel.Category("Behavior")> _
        Public Property [Step]() As Integer
            Get
                Return m_intStep
            End Get
            Set(ByVal value As Integer)
                m_intStep = value
            End Set
        End Property

        ''' <summary>
        ''' When True, InitColoredProgressBar puts Value back to Minimum; when False it keeps Value,
        ''' moved into the new range.
        ''' </summary>
        <System.ComponentModel.Category("Behavior")> _
        Public Property ForceMinimumValue() As Boolean
            Get
                Return m_blnForceMinimumValue
            End Get
            Set(ByVal value As Boolean)
                m_blnForceMinimumValue = value
            End Set
        End Property

        ''' <summary>
        ''' When True, the bar writes "Value / Maximum" over itself in ForeColor.
        ''' </summary>
        <System.ComponentModel.Category("Appearance")> _
        Public Property ShowVisualProgressValues() As Boolean
            Get
                Return m_blnShowVisualProgressValues
            End Get
            Set(ByVal value As Boolean)
                m_blnShowVisualProgressValues = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Height of the wave the shapes ride on, as a part of the bar's height (0 keeps them top aligned).
        ''' </summary>
        <System.ComponentModel.Category("Appearance")> _
        Public Property WaveAmplitude() As Single
            Get
                Return m_sngWaveAmplitude
            End Get
            Set(ByVal value As Single)
                m_sngWaveAmplitude = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Number of waves across the width of the bar.
        ''' </summary>
        <System.ComponentModel.Category("Appearance")> _
        Public Property WaveFrequency() As Single
            Get
                Return m_sngWaveFrequency
            End Get
            Set(ByVal value As Single)
                m_sngWaveFrequency = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Speed of the wave in radians a second; it moves as the bar repaints.
        ''' </summary>
        <System.ComponentModel.Category("Appearance")> _
        Public Property WaveSpeed() As Single
            Get
                Return m_sngWaveSpeed
            End Get
            Set(ByVal value As Single)
                m_sngWaveSpeed = value
                Invalidate()
            End Set
        End Property

#End Region

#End Region

#Region "methods"
        ' Summary:
        '     Draws each of the individual elements to represent the progress bar state within
        '     the supplied graphic object

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            'draw back ground color
            Using objBrush As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(objBrush, ClientRectangle)
            End Using
            ' Shapes are drawn only when ShapeWidth is not 0. INCREMENTAL takes the step-by-step path;
            ' any other type value, including the 0 left by the parameterless constructor, takes
            ' the progressive path.
            If ShapeWidth <> 0 Then
                If (Me.m_eType = enumProgressBarType.INCREMENTAL) Then
                    DrawIncrementalBar(e.Graphics)
                Else
                    DrawProgressiveBar(e.Graphics)
                End If
            End If
            If m_blnShowVisualProgressValues Then
                TextRenderer.DrawText(e.Graphics, Value & " / " & Maximum, Font, ClientRectangle, ForeColor)
            End If

        End Sub

        ' Summary:
        '     Draws each of the individual elements from the first up to Value
        '     within the seupplied graphic object.
        Private Sub DrawIncrementalBar(ByVal objGraphic As Graphics)
            Dim objPoint As Point
            Dim i As Integer
            Dim blnIsGradient As Boolean
            Dim intWidth As Integer
            Dim intCurrentValue As Integer
            Dim objColor As Color
            Dim colorBlend As ColorBlend
            Dim gradBrush As LinearGradientBrush

            blnIsGradient = UseGradientBlend()
            intWidth = Width()
            intCurrentValue = Value()
            objColor = ForeColor

            ' A zero or negative Value leaves only the background.
            If intCurrentValue <= 0 Then

                'draw and no shapes required

                Return

            End If

            ' The places of the first Value shapes, from the first to the last
            Dim objSpan As Rectangle = Rectangle.Union(New Rectangle(CalculateItemPosition(1), New Size(ShapeWidth, ShapeHeight)), New Rectangle(CalculateItemPosition(intCurrentValue), New Size(ShapeWidth, ShapeHeight)))

            ' Vertical blend with ForeColor at the top and ForeColor2 at the bottom over the whole
            ' client area. Positions must start at 0, end at 1 and match Colors in length, or
            ' InterpolationColors rejects the blend.
            If blnIsGradient Then
                'create the gradient brush

                objPoint = New Point(0, 0)

                colorBlend = New ColorBlend
                colorBlend.Colors = New Color() {ForeColor, ForeColor2}
                colorBlend.Positions = New Single() {0F, 1.0F}
                gradBrush = New LinearGradientBrush(ClientRectangle, ForeColor, ForeColor2, LinearGradientMode.Vertical)
                gradBrush.InterpolationColors = colorBlend

            End If

            ' gradBrush is assigned only under this same flag, so it is never used unassigned. In
            ' gradient mode the span of the first Value places is filled whatever ShapeToDraw is.
            If blnIsGradient Then
                'draw with brush
                objGraphic.FillRectangle(gradBrush, objSpan)
                gradBrush.Dispose()
            Else
                Select Case m_eShapeToDraw
                    ' Value is not capped at ShapeCount, so shapes past the control's width are
                    ' clipped by the paint area.
                    Case enumElementStyle.RECTANGLE
                        'draw out the required number of rectangles
                        For i = 1 To intCurrentValue

                            ' Shapes are top aligned unless WaveAmplitude lifts them onto a wave.
                            objPoint = CalculateItemPosition(i)
                            DrawShape(objGraphic, Me.m_eShapeToDraw, objPoint.X, objPoint.Y, ShapeWidth(), ShapeHeight(), objColor)
                        Next

                    Case enumElementStyle.SQUARE, enumElementStyle.CIRCLE


                        'draw out the required number of squares or circles
                        For i = 1 To intCurrentValue

                            objPoint = CalculateItemPosition(i)
                            ' Squares and circles use the square overload with ShapeWidth as the
                            ' side or diameter, so ShapeHeight has no effect here.
                            DrawShape(objGraphic, Me.m_eShapeToDraw, objPoint.X, objPoint.Y, ShapeWidth(), objColor)
                        Next

                    Case enumElementStyle.SOLID
                        'one block over the places of the first Value shapes
                        DrawShape(objGraphic, Me.m_eShapeToDraw, objSpan.X, objSpan.Y, objSpan.Width, objSpan.Height, objColor)

                    Case enumElementStyle.SLIDER
                        'only the shape at Value
                        objPoint = CalculateItemPosition(intCurrentValue)
                        DrawShape(objGraphic, Me.m_eShapeToDraw, objPoint.X, objPoint.Y, ShapeWidth(), ShapeHeight(), objColor)

                End Select
            End If
        End Sub

        ' Summary:
        '     Draws the shape associated with the index and the previous shape down from that
        '     index.
        Private Sub DrawProgressiveBar(ByVal objGraphic As Graphics)
            Dim objPoint As Point
            Dim i As Integer

            For i = Math.Max(1, m_intCurrentActiveItem - 1) To m_intCurrentActiveItem
                objPoint = CalculateItemPosition(i)
                If m_eShapeToDraw = enumElementStyle.SQUARE OrElse m_eShapeToDraw = enumElementStyle.CIRCLE Then
                    DrawShape(objGraphic, m_eShapeToDraw, objPoint.X, objPoint.Y, ShapeWidth, ForeColor)
                Else
                    DrawShape(objGraphic, m_eShapeToDraw, objPoint.X, objPoint.Y, ShapeWidth, ShapeHeight, ForeColor)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Left X of shape intIndex (from 1), counted from the left edge: SIZE_INCR into slot
        ''' intIndex - 1, a slot being ShapeSpacing + ShapeWidth + 2 * SIZE_INCR wide as in the shape count.
        ''' </summary>
        Private Function CalculateXPosition(ByVal intIndex As Integer) As Integer
            Return SIZE_INCR + (intIndex - 1) * (ShapeSpacing + ShapeWidth + (2 * SIZE_INCR))
        End Function

        ''' <summary>
        ''' Top Y of a shape at intX on the wave of WaveAmplitude, WaveFrequency and WaveSpeed.
        ''' </summary>
        Private Function CalculateYPosition(ByVal intX As Integer) As Integer
            Return CInt(m_sngWaveAmplitude * Height * (1 + Math.Sin(2 * Math.PI * m_sngWaveFrequency * intX / Math.Max(1, Width) - m_sngWaveSpeed * Environment.TickCount / 1000.0)))
        End Function

        'This will return the point where the shape with the given index is drawn
        Private Function CalculateItemPosition(ByVal intIndex As Integer) As Point
            Dim objPoint As Point

            If Me.m_eMotion = enumDirectionType.LEFT_TO_RIGHT Then
                objPoint = New Point(CalculateXPosition(intIndex), 0)
            Else
                objPoint = New Point(Width - CalculateXPosition(intIndex) - ShapeWidth, 0)
            End If
            objPoint.Y = CalculateYPosition(objPoint.X)

            Return objPoint

        End Function

        ''' <summary>
        ''' Square bounding box overload: only SQUARE and CIRCLE produce output; any other style
        ''' draws nothing.
        ''' </summary>
        Private Sub DrawShape(ByVal objGraphics As Graphics, ByVal eShape As enumElementStyle, ByVal intPointX As Integer, ByVal intPointY As Integer, ByVal intSize As Integer, ByVal colour As Color)
            Using objBrush As New SolidBrush(colour)
                Select Case eShape
                    Case enumElementStyle.SQUARE

                        objGraphics.FillRectangle(objBrush, New Rectangle(intPointX, intPointY, intSize, intSize))

                    Case enumElementStyle.CIRCLE
                        objGraphics.FillEllipse(objBrush, New Rectangle(intPointX, intPointY, intSize, intSize))
                End Select
            End Using
        End Sub

        ''' <summary>
        ''' Width and height overload: CIRCLE, and a rectangle for RECTANGLE, SLIDER and SOLID.
        ''' </summary>
        Private Sub DrawShape(ByVal objGraphics As Graphics, ByVal eShape As enumElementStyle, ByVal intPointX As Integer, ByVal intPointY As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal colour As Color)
            Using objBrush As New SolidBrush(colour)
                Select Case eShape
                    Case enumElementStyle.RECTANGLE, enumElementStyle.SLIDER, enumElementStyle.SOLID

                        objGraphics.FillRectangle(objBrush, New Rectangle(intPointX, intPointY, intWidth, intHeight))

                    Case enumElementStyle.CIRCLE
                        objGraphics.FillEllipse(objBrush, New Rectangle(intPointX, intPointY, intWidth, intHeight))
                End Select
            End Using
        End Sub

        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objTimer.Tick


            ' Once the index reaches ShapeCount the shapes start again from the first place, going
            ' back the other way when Motion is BOTH.
            If m_intCurrentActiveItem >= m_intShapeCount Then

                m_intCurrentActiveItem = 0
                If m_eDirection = enumDirectionType.BOTH Then
                    m_eMotion = If(m_eMotion = enumDirectionType.LEFT_TO_RIGHT, enumDirectionType.RIGHT_TO_LEFT, enumDirectionType.LEFT_TO_RIGHT)
                End If
            End If

            ' Advance before invalidating so the repaint targets the newly reached item.
            m_intCurrentActiveItem += 1

            ' The whole bar repaints, so the shape left behind is cleared.
            Invalidate()
        End Sub

        ' Summary:
        '     Calculates the drawing rectangle that surrounds each shape.
        Private Function CalcItemRectangle(ByVal i As Integer) As Rectangle
            ' Item i is positioned from slot i - 1 and covers the full client height. Its width is
            ' ShapeWidth plus SIZE_INCR padding on each side, since ClientRectangle.Left is always
            ' 0. For example, a ShapeWidth of 10 gives a strip 14 wide.
            Return New Rectangle(CalculateXPosition(i - 1), ClientRectangle.Top, ClientRectangle.Left + ShapeWidth + (SIZE_INCR * 2), ClientRectangle.Height)

        End Function

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' Recount after the base raises Resize, so Resize handlers still see the previous
            ' ShapeCount.
            RecalcCountAndInterval()
        End Sub

        ' Summary:
        '     Monitor size changes and the number of allowed shape(s) so that it guaranteed
        '     that no excess shapes are drawn on screen.
        Private Sub RecalcCountAndInterval()
            'set the number of shapes
            m_intShapeCount = 1 + ((Width() - (1 + (2 * SIZE_INCR))) \ (ShapeSpacing + ShapeWidth + (2 * SIZE_INCR)))

            ' The clamp is written back to the field, so CycleSpeed reads 100 afterwards. It also
            ' keeps Timer.Interval above zero, which Timer requires.
            If m_intCycleSpeed < MIN_INTERVAL Then
                m_intCycleSpeed = MIN_INTERVAL
            End If

            If m_objTimer IsNot Nothing Then
                m_objTimer.Interval = m_intCycleSpeed

            End If


        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)

            If (m_objTimer IsNot Nothing) Then
                m_objTimer.Enabled = Me.Enabled
            End If
        End Sub

        ' Summary:
        '     Advances each shape by the specified amount.

        Public Sub Increment(ByVal value As Integer)
            Me.Value = Math.Min(Maximum, Math.Max(Minimum, Me.Value + value))
        End Sub

        ''' <summary>
        ''' Advances Value by intValue as Increment does and keeps strMessage as the bar's Text.
        ''' </summary>
        Public Sub Increment(ByVal intValue As Integer, ByVal strMessage As String)
            Me.Text = strMessage
            Increment(intValue)
        End Sub

        ''' <summary>
        ''' Sets the range to intMinimum..intMaximum. blnForceMinimumValue (kept as ForceMinimumValue)
        ''' puts Value back to Minimum; otherwise Value is moved into the new range.
        ''' </summary>
        Public Sub InitColoredProgressBar(ByVal intMinimum As Integer, ByVal intMaximum As Integer, ByVal blnForceMinimumValue As Boolean)
            m_intMinValue = intMinimum
            m_intMaxValue = intMaximum
            m_blnForceMinimumValue = blnForceMinimumValue
            If m_blnForceMinimumValue Then
                Value = intMinimum
            Else
                Increment(0)
            End If
        End Sub

        ' Summary:
        '     Advances each shape by the shape step count
        Public Sub PerformStep()
            Increment([Step])
        End Sub

        ' Summary:
        '     Restart animation timer.
        Public Sub StartTimer()
            ' Recount first so the interval reflects the current CycleSpeed; the shapes start again
            ' from the first place.
            Me.RecalcCountAndInterval()
            m_intCurrentActiveItem = 0
            If (m_objTimer IsNot Nothing) Then m_objTimer.Enabled = True

        End Sub
        ' Summary:
        '     Stop animation timer.
        Public Sub StopTimer()
            If (m_objTimer IsNot Nothing) Then m_objTimer.Enabled = False
        End Sub

        ' Summary:
        '     Realease allocated managed and unmanaged resources
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            ' The timer is released only on an explicit Dispose, not on the finalizer path. The
            ' base is disposed last.
            If (disposing) Then

                If (m_objTimer IsNot Nothing) Then
                    m_objTimer.Dispose()
                End If

            End If

            MyBase.Dispose(disposing)

        End Sub

#End Region
    End Class

End Namespace
