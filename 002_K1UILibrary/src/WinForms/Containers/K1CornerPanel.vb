Imports System.ComponentModel

Namespace WinForms.Containers

    ''' <summary>
    ''' Panel clipped to an eight-sided shape by cutting each corner diagonally, with a 2-pixel
    ''' border in BorderColour drawn just inside the clipped edge.
    ''' </summary>
    Public Class K1CornerPanel
        Inherits K1BufferPanel

#Region " Variables "

        Protected m_eGradientDirection As System.Drawing.Drawing2D.LinearGradientMode

        Protected m_objBorderColour As System.Drawing.Color
        ''' <summary>
        ''' Length in pixels that each corner cut takes from both adjoining edges. Only OnResize
        ''' recomputes it; Refresh reuses the last value.
        ''' </summary>
        Protected m_intCornerSquare As Integer

        Protected m_eCornerStyle As CornerStyles
        Protected m_objGraphicPath As System.Drawing.Drawing2D.GraphicsPath
        Protected m_objRegionPath As System.Drawing.Drawing2D.GraphicsPath

        Protected m_objColourOne As System.Drawing.Color
        Protected m_objColourTwo As System.Drawing.Color
        Protected m_objBrush As System.Drawing.Brush
        Protected m_eBrushType As modUI.BrushType

#End Region

#Region " Enumerations "

        Public Enum CornerStyles
            Normal
            Rounded
        End Enum

#End Region

        ''' <summary>
        ''' Builds the paths, brush and Region for the default size, which raises no resize.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.OnResize(System.EventArgs.Empty)
        End Sub

#Region " Properties "

        <Category("Behavior")> _
        <Description("Set/Get the colour used to draw the borders")> _
        Public Property BorderColour() As System.Drawing.Color
            Get
                ' Return the colour 
                Return m_objBorderColour
            End Get
            Set(ByVal Value As System.Drawing.Color)
                ' Assign the new colour
                m_objBorderColour = Value
                ' Update the control display
                Me.Refresh()
            End Set
        End Property

        <Category("Behavior")> _
        <Description("Set/Get the style used for rendering the corners")> _
        <DefaultValue(GetType(CornerStyles), "CornerStyles.Normal")> _
        Public Property CornerStyle() As CornerStyles
            Get
                ' Return the current setting
                Return m_eCornerStyle
            End Get
            Set(ByVal Value As CornerStyles)
                ' Store the new setting
                m_eCornerStyle = Value
                ' Update the control display
                Me.OnResize(System.EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The setters below skip the rebuild when the value is unchanged, so assigning the same
        ''' value again costs nothing.
        ''' </summary>
        <Category("Appearance")> _
        <Description("The brush used in painting the caption")> _
        Public Property BrushType() As modUI.BrushType
            Get
                ' Return the current brush type
                Return m_eBrushType
            End Get
            Set(ByVal value As modUI.BrushType)
                ' Assign the new brush type
                If Not m_eBrushType = value Then
                    ' Store the new value
                    m_eBrushType = value

                    ' Reinitilaize the control
                    Me.OnResize(System.EventArgs.Empty)
                    Me.Refresh()
                End If
            End Set
        End Property

        <Category("Appearance")> _
        <Description("The starting color for the gradient brush")> _
        Public Property ColourOne() As System.Drawing.Color
            Get
                ' Return the current colour
                Return m_objColourOne
            End Get
            Set(ByVal value As System.Drawing.Color)
                ' Assign the new colour
                If Not m_objColourOne.Equals(value) Then
                    ' Store the new value
                    m_objColourOne = value

                    ' Redraw the control
                    Me.OnResize(System.EventArgs.Empty)
                    Me.Refresh()
                End If
            End Set
        End Property

        <Category("Appearance")> _
        <Description("The end color for the gradient brush")> _
        Public Property ColourTwo() As System.Drawing.Color
            Get
                ' Return the current colour
                Return m_objColourTwo
            End Get
            Set(ByVal value As System.Drawing.Color)
                ' Assign the new colour
                If Not m_objColourTwo.Equals(value) Then
                    ' Store the new value
                    m_objColourTwo = value

                    ' Redraw the control
                    Me.OnResize(System.EventArgs.Empty)
                    Me.Refresh()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Horizontal is the zero member of LinearGradientMode, so this default matches the field's
        ''' starting value and the designer leaves it out of generated code until it is changed.
        ''' </summary>
        <Category("Appearance")> _
        <Description("The direction the gradient will flow")> _
        <DefaultValue(System.Drawing.Drawing2D.LinearGradientMode.Horizontal)> _
        Public Property GradientDirection() As System.Drawing.Drawing2D.LinearGradientMode
            Get
                Return m_eGradientDirection
            End Get

            Set(ByVal value As System.Drawing.Drawing2D.LinearGradientMode)
                If value <> m_eGradientDirection Then
                    ' Store new value
                    m_eGradientDirection = value

                    ' Redraw the control
                    Me.OnResize(System.EventArgs.Empty)
                    Me.Refresh()
                End If

            End Set
        End Property

#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' The brush fills the client area and the border path is drawn over it; the Region set
        ''' from m_objRegionPath clips all painting to the cut-corner shape.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

            Dim objBorderPen As System.Drawing.Pen  ' Corner segment border Pen
            Dim objFillRectangle As Rectangle     ' Smart rectangle for the gradient brush

            ' // Pass the event to the base control

            MyBase.OnPaint(e)

            ' Initialize all of the painting tools
            objBorderPen = New System.Drawing.Pen(BorderColour, 2)

            With Me.ClientRectangle
                objFillRectangle = New Rectangle(.X, .Y, _
                                        (.Width - (.X - 1)), .Height - (.Y - 1))

            End With

            With e.Graphics
                ' // Fill the client area with the brush

                .RenderingOrigin = New Point(0, 0)
                .FillRectangle(m_objBrush, objFillRectangle)

                ' // Draw the border along the cut corners

                .DrawPath(objBorderPen, m_objGraphicPath)

            End With
            objBorderPen.Dispose()

        End Sub

        ''' <summary>
        ''' Corner size comes from Width only: 1/3 without a border and 1/4 with one. Width 120
        ''' gives 40 or 30 pixels. CInt rounds halves to even, so Width 10 with a border gives 2.
        ''' </summary>
        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            ' Pass the event to the base control
            MyBase.OnResize(e)

            ' The outline stays a simple octagon only while Height is at least twice the corner
            ' size. With Width 300, Height 60 and a corner of 100, the side edges run upwards and
            ' the outline crosses itself.
            If Me.BorderStyle = Windows.Forms.BorderStyle.None Then
                ' The initial corner square should be 1/3 of the width of the control
                m_intCornerSquare = CInt((1 / 3) * Me.Width)
            Else
                ' The initial corner square should be 1/4 of the width of the control
                m_intCornerSquare = CInt(1 / 4 * Me.Width)

            End If

            ' Reinitialize the control
            Me.InitializeGraphicPath()
            Me.InitializeBrush()
            ' The paths are rebuilt first because the new Region is created from m_objRegionPath.
            Me.Region = New System.Drawing.Region(m_objRegionPath)
            Me.Invalidate()

        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Rebuilds the paths, brush and Region from the current m_intCornerSquare without
        ''' recomputing it.
        ''' </summary>
        Public Overrides Sub Refresh()
            ' Pass the request to the base constrol
            MyBase.Refresh()

            ' Reinitialize the control
            Me.InitializeGraphicPath()
            Me.InitializeBrush()
            Me.Region = New System.Drawing.Region(m_objRegionPath)
            Me.Invalidate()

        End Sub

        ''' <summary>
        ''' Builds two outlines. m_objGraphicPath is inset by 1 pixel so the 2-pixel border pen
        ''' stays inside the clip. m_objRegionPath lies on the outer edge and defines the Region.
        ''' Each AddLine is joined to the previous segment's end, so the 1-pixel steps between
        ''' segments become short connecting lines.
        ''' </summary>
        Protected Overridable Sub InitializeGraphicPath()
            ' Initialize the graphics path, releasing the last ones
            If m_objGraphicPath IsNot Nothing Then m_objGraphicPath.Dispose()
            If m_objRegionPath IsNot Nothing Then m_objRegionPath.Dispose()
            m_objGraphicPath = New System.Drawing.Drawing2D.GraphicsPath()
            m_objRegionPath = New System.Drawing.Drawing2D.GraphicsPath()

            With m_objGraphicPath
                ' The top edge comes first, then clockwise: top-right cut, right side,
                ' bottom-right cut, bottom, bottom-left cut, left side.
                .AddLine(Me.ClientRectangle.X + m_intCornerSquare, Me.ClientRectangle.Y + 1, Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Y + 1)

                .AddLine(Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Y + 1, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Y + m_intCornerSquare)

                .AddLine(Me.ClientRectangle.Width - 1, Me.ClientRectangle.Y + m_intCornerSquare + 1, _
                        Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - m_intCornerSquare - 1)

                .AddLine(Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - m_intCornerSquare, Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Height - 1)

                .AddLine(Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Height - 1, Me.ClientRectangle.X + m_intCornerSquare + 1, Me.ClientRectangle.Height - 1)

                .AddLine(Me.ClientRectangle.X + m_intCornerSquare, Me.ClientRectangle.Height - 1, Me.ClientRectangle.X + 1, Me.ClientRectangle.Height - m_intCornerSquare)

                .AddLine(Me.ClientRectangle.X + 1, Me.ClientRectangle.Height - m_intCornerSquare - 1, Me.ClientRectangle.X + 1, Me.ClientRectangle.Y + m_intCornerSquare)

                ' CloseFigure adds the top-left diagonal from the last point back to the first.
                .CloseFigure()
            End With

            With m_objRegionPath
                ' Add the top row
                .AddLine(Me.ClientRectangle.X + m_intCornerSquare, Me.ClientRectangle.Y, Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Y)

                .AddLine(Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Y, Me.ClientRectangle.Width, Me.ClientRectangle.Y + m_intCornerSquare)

                ' Add the middle
                .AddLine(Me.ClientRectangle.Width, Me.ClientRectangle.Y + m_intCornerSquare + 1, _
                        Me.ClientRectangle.Width, Me.ClientRectangle.Height - m_intCornerSquare - 1)

                ' Add the lower row
                .AddLine(Me.ClientRectangle.Width, Me.ClientRectangle.Height - m_intCornerSquare, Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Height)

                .AddLine(Me.ClientRectangle.Width - m_intCornerSquare, Me.ClientRectangle.Height, Me.ClientRectangle.X + m_intCornerSquare, Me.ClientRectangle.Height)

                .AddLine(Me.ClientRectangle.X + m_intCornerSquare, Me.ClientRectangle.Height, Me.ClientRectangle.X, Me.ClientRectangle.Height - m_intCornerSquare)

                ' Add the middle
                .AddLine(Me.ClientRectangle.X, Me.ClientRectangle.Height - m_intCornerSquare - 1, Me.ClientRectangle.X, Me.ClientRectangle.Y + m_intCornerSquare)

                ' As above, closing the figure adds the top-left cut.
                .CloseFigure()
            End With

        End Sub

        ''' <summary>
        ''' The brush is sized to DisplayRectangle and captures the colours and direction when
        ''' created, so it must be rebuilt after any size or appearance change; OnResize and Refresh
        ''' both do so.
        ''' </summary>
        Protected Overridable Sub InitializeBrush()
            ' If necessary, overload this method to Initialize the brush in 
            ' a custom manner according to the type of Brush
            ' For final controls create a new brush, releasing the last one
            If m_objBrush IsNot Nothing Then m_objBrush.Dispose()
            m_objBrush = modUI.GetPaintBrush(Me.m_eBrushType, Me.DisplayRectangle, Me.ColourOne, Me.ColourTwo, Me.GradientDirection)
        End Sub

#End Region

    End Class

End Namespace
