' Supplies the colours that the professional toolstrip renderer asks for, all taken from three
' colours: begin, middle and end. Each overridden colour maps to one of the three, so changing one
' field recolours every surface tied to it. The colours come from the constructor or from the
' properties later, and each getter reads its field on every call. K1Renderer takes an instance of
' this table and passes it to its base renderer.
Namespace WinForms.Renderers
    ''' <summary>
    ''' This colors a toolstrip.
    ''' </summary>
    Public Class K1ColorTable
        Inherits ProfessionalColorTable

#Region " Class Declarations "

        ''' <summary>
        ''' Used for most borders and highlights and for most gradient starts.
        ''' </summary>
        Private m_objColorBegin As Color
        ''' <summary>
        ''' Read only by ToolStripGradientMiddle and ImageMarginGradientBegin.
        ''' </summary>
        Private m_objColorMiddle As Color
        ''' <summary>
        ''' Used for gradient ends and also for MenuStripGradientBegin.
        ''' </summary>
        Private m_objColorEnd As Color
        Private m_objColorBorder As Color

#End Region

#Region " Public Properties "
        ''' <summary>Returns or Sets a color.</summary>
        ''' <returns>A color value</returns>
        Public Property ColorBegin() As Color
            Get
                Return Me.m_objColorBegin
            End Get
            Set(ByVal value As Color)
                ' Setting a colour changes every override that returns this field, because nothing
                ' is cached.
                Me.m_objColorBegin = value
            End Set
        End Property

        Public Property ColorMiddle() As Color
            Get
                Return Me.m_objColorMiddle
            End Get
            Set(ByVal value As Color)
                Me.m_objColorMiddle = value
            End Set
        End Property

        Public Property ColorEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
            Set(ByVal value As Color)
                Me.m_objColorEnd = value
            End Set
        End Property
#End Region

#Region " Overridden toolstrip rendering settings "
        ''' <summary>
        ''' The toolstrip gradient is the only one that runs begin, middle, end in that order.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripGradientBegin() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientMiddle() As Color
            Get
                Return Me.m_objColorMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

        ''' <summary>
        ''' Pressed and selected highlights both return the begin colour, so hover and press show
        ''' the same highlight.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedHighlight() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedHighlight() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        ''' <summary>
        ''' Menu item, menu, toolstrip and button borders all share the begin colour, so borders
        ''' match the highlights.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedHighlightBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedHighlightBorder() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        ''' <summary>
        ''' A checked button goes from begin to end and never uses the middle colour.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

        ''' <summary>
        ''' The menu strip gradient is reversed against the toolstrip: it starts at the end colour
        ''' and finishes at the begin colour.
        ''' </summary>
        Public Overrides ReadOnly Property MenuStripGradientBegin() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientEnd() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

        ''' <summary>
        ''' The image margin starts with the middle colour, passes through begin and finishes at
        ''' end, a different order from the toolstrip.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin() As Color
            Get
                Return Me.m_objColorMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientBegin() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        ''' <summary>
        ''' Begin and middle of the overflow button are both the begin colour; only its end differs.
        ''' </summary>
        Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As Color
            Get
                Return Me.m_objColorBegin
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientEnd() As Color
            Get
                Return Me.m_objColorEnd
            End Get
        End Property

#End Region

        '''<summary>Initializes the color table and sets the toolstrip colors to TORMEVEL stylers</summary>
        Public Sub New()
            ' With no arguments all three colours stay at the Color default, Color.Empty, until
            ' the properties set them.
            MyBase.New()
        End Sub

        Public Sub New(ByVal objColorBegin As Color, ByVal objColorMiddle As Color, ByVal objColorEnd As Color)
            MyBase.New()

            ' The colours are stored as given with no checks, so any Color, Empty or transparent
            ' included, is accepted.
            Me.m_objColorBegin = objColorBegin
            Me.m_objColorMiddle = objColorMiddle
            Me.m_objColorEnd = objColorEnd
        End Sub

    End Class
End Namespace
