Imports K1Library.Misc.Validation
Imports K1Library.Misc.Converter

Namespace WinForms.Common

''' <summary>
''' User control wrapping the designer's txtValue text box and lblExample label, and holding a mask
''' and an example string.
''' </summary>
Public Class K1MaskedTextBox
    Inherits UserControl

    ''' <summary>
    ''' Shadows hides the inherited events. Handlers added through a Control or UserControl
    ''' reference subscribe to the base event, not these, so callers must hold a K1MaskedTextBox
    ''' reference.
    ''' </summary>
    Public Shadows Event KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Shadows Event KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Shadows Event MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event MouseHover(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event MouseLeave(ByVal sender As Object, ByVal e As EventArgs)

#Region " Local variables "

    ''' <summary>
    ''' Class-level Dim fields are Private.
    ''' </summary>
    Dim m_strMask As String
    Dim m_strExample As String

#End Region

    Public Sub New()

    End Sub

#Region " Custom properties "

    Public Property Example() As String
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' UserControl hides Text from the designer, so Browsable(True) shows it in the property grid
    ''' again.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' Shadows hides UserControl.BorderStyle. Code typed as UserControl gets the base border. The
    ''' same holds for every Shadows property below.
    ''' </summary>
    Public Shadows Property BorderStyle() As BorderStyle
        Get

        End Get
        Set(ByVal Value As BorderStyle)

        End Set
    End Property

    Public Shadows Property WordWrap() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Shadows Property AcceptsReturn() As Boolean
        Get
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Shadows Property AcceptsTab() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Shadows Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get

        End Get
        Set(ByVal Value As AutoCompleteStringCollection)

        End Set
    End Property

    Public Shadows Property AutoCompleteMode() As AutoCompleteMode
        Get

        End Get
        Set(ByVal Value As AutoCompleteMode)

        End Set
    End Property

    Public Shadows Property AutoCompleteSource() As AutoCompleteSource
        Get

        End Get
        Set(ByVal Value As AutoCompleteSource)

        End Set
    End Property

    Public Shadows Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get

        End Get
        Set(ByVal Value As System.Windows.Forms.CharacterCasing)

        End Set
    End Property

    Public Shadows Property Multiline() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Shadows Property PasswordChar() As Char
        Get

        End Get
        Set(ByVal Value As Char)

        End Set
    End Property

    Public Shadows Property ScrollBars() As ScrollBars
        Get

        End Get
        Set(ByVal Value As ScrollBars)

        End Set
    End Property

    ''' <summary>
    ''' Read-only, so it has no setter to shadow.
    ''' </summary>
    Public Shadows ReadOnly Property TextLength() As Int32
        Get

        End Get
    End Property

    Public Shadows Property TextAlign() As HorizontalAlignment
        Get

        End Get
        Set(ByVal Value As HorizontalAlignment)

        End Set
    End Property

    Public ReadOnly Property ValidValue() As Boolean
        Get

        End Get
    End Property

    Public Property Mask() As String
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Shadows Property MaxLength() As Int32
        Get

        End Get
        Set(ByVal value As Int32)

        End Set
    End Property

#End Region

#Region " Private functions "

    Private Sub ShowExample()

    End Sub

#End Region

#Region " Public functions "

    Public Overloads Sub SelectAll()

    End Sub

#End Region

#Region " Event handlers "

    ''' <summary>
    ''' No Handles clause here or on the handlers below, so each runs only once attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub txtValue_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub txtValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub txtValue_Resize(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub MaskTextBox_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub MaskTextBox_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub
    Private Sub lblExample_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MaskTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MaskTextBox_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub txtValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtValue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtValue_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtValue_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtValue_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

End Class

End Namespace
