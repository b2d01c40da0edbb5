Imports K1Library.Misc.Validation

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

    ''' <summary>
    ''' InitializeComponent must run first because it creates txtValue, lblExample and ToolTip1,
    ''' which every AddHandler below and every property of this class reach through.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        AddHandler txtValue.FontChanged, AddressOf txtValue_FontChanged
        AddHandler txtValue.LostFocus, AddressOf txtValue_LostFocus
        AddHandler txtValue.Resize, AddressOf txtValue_Resize
        AddHandler txtValue.KeyDown, AddressOf txtValue_KeyDown
        AddHandler txtValue.KeyPress, AddressOf txtValue_KeyPress
        AddHandler txtValue.KeyUp, AddressOf txtValue_KeyUp
        AddHandler txtValue.GotFocus, AddressOf txtValue_GotFocus
        AddHandler txtValue.MouseEnter, AddressOf txtValue_MouseEnter
        AddHandler txtValue.MouseHover, AddressOf txtValue_MouseHover
        AddHandler txtValue.MouseLeave, AddressOf txtValue_MouseLeave
        AddHandler lblExample.Click, AddressOf lblExample_Click
        AddHandler Me.BackColorChanged, AddressOf K1MaskedTextBox_BackColorChanged
        AddHandler Me.ForeColorChanged, AddressOf K1MaskedTextBox_ForeColorChanged
        AddHandler Me.GotFocus, AddressOf K1MaskedTextBox_GotFocus
        ' Load runs once the control is about to show, and it sizes the label and sets its
        ' visibility from the values the designer or caller assigned before then.
        AddHandler Me.Load, AddressOf K1MaskedTextBox_Load
    End Sub

#Region " Custom properties "

    ''' <summary>
    ''' Setting Example refreshes the label text, both tooltips and the label's visibility straight
    ''' away. For example, setting it to an empty string while the box is empty and unfocused hides
    ''' the label.
    ''' </summary>
    Public Property Example() As String
        Get
            Return m_strExample
        End Get
        Set(ByVal Value As String)
            m_strExample = Value
            ShowExample()
        End Set
    End Property

    ''' <summary>
    ''' UserControl hides Text from the designer, so Browsable(True) shows it in the property grid
    ''' again.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal Value As String)
            ' Setting Text in code calls ShowExample, so assigning "abc" makes TextLength 3 and
            ' hides the label. Typing by the user does not pass through here; the label is
            ' refreshed on focus changes instead.
            txtValue.Text = Value
            ShowExample()
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides UserControl.BorderStyle. Code typed as UserControl gets the base border. The
    ''' same holds for every Shadows property below.
    ''' </summary>
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return txtValue.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            txtValue.BorderStyle = Value
        End Set
    End Property

    Public Shadows Property WordWrap() As Boolean
        Get
            Return txtValue.WordWrap
        End Get
        Set(ByVal Value As Boolean)
            txtValue.WordWrap = Value
        End Set
    End Property

    Public Shadows Property AcceptsReturn() As Boolean
        Get
            Return txtValue.AcceptsReturn
        End Get
        Set(ByVal Value As Boolean)
            txtValue.AcceptsReturn = Value
        End Set
    End Property

    Public Shadows Property AcceptsTab() As Boolean
        Get
            Return txtValue.AcceptsTab
        End Get
        Set(ByVal Value As Boolean)
            txtValue.AcceptsTab = Value
        End Set
    End Property

    Public Shadows Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return txtValue.AutoCompleteCustomSource
        End Get
        Set(ByVal Value As AutoCompleteStringCollection)
            txtValue.AutoCompleteCustomSource = Value
        End Set
    End Property

    Public Shadows Property AutoCompleteMode() As AutoCompleteMode
        Get
            Return txtValue.AutoCompleteMode
        End Get
        Set(ByVal Value As AutoCompleteMode)
            txtValue.AutoCompleteMode = Value
        End Set
    End Property

    Public Shadows Property AutoCompleteSource() As AutoCompleteSource
        Get
            Return txtValue.AutoCompleteSource
        End Get
        Set(ByVal Value As AutoCompleteSource)
            txtValue.AutoCompleteSource = Value
        End Set
    End Property

    Public Shadows Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
            Return txtValue.CharacterCasing
        End Get
        Set(ByVal Value As System.Windows.Forms.CharacterCasing)
            txtValue.CharacterCasing = Value
        End Set
    End Property

    Public Shadows Property Multiline() As Boolean
        Get
            Return txtValue.Multiline
        End Get
        Set(ByVal Value As Boolean)
            txtValue.Multiline = Value
        End Set
    End Property

    Public Shadows Property PasswordChar() As Char
        Get
            Return txtValue.PasswordChar
        End Get
        Set(ByVal Value As Char)
            txtValue.PasswordChar = Value
        End Set
    End Property

    Public Shadows Property ScrollBars() As ScrollBars
        Get
            Return txtValue.ScrollBars
        End Get
        Set(ByVal Value As ScrollBars)
            txtValue.ScrollBars = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so it has no setter to shadow.
    ''' </summary>
    Public Shadows ReadOnly Property TextLength() As Int32
        Get
            Return txtValue.TextLength
        End Get
    End Property

    Public Shadows Property TextAlign() As HorizontalAlignment
        Get
            Return txtValue.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            txtValue.TextAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Computed on every read from the current text and the stored mask, so it always reflects what
    ''' is typed now. Nothing stops invalid input; callers must check this themselves.
    ''' </summary>
    Public ReadOnly Property ValidValue() As Boolean
        Get
            Return IsMaskMatch(txtValue.Text, m_strMask)
        End Get
    End Property

    ''' <summary>
    ''' Only stores the mask for ValidValue. Setting it does not filter keystrokes or recheck the
    ''' current text.
    ''' </summary>
    Public Property Mask() As String
        Get
            Return m_strMask
        End Get
        Set(ByVal Value As String)
            m_strMask = Value
        End Set
    End Property

    ''' <summary>
    ''' As with the other Shadows properties, this passes straight through to txtValue, so the inner
    ''' box is the only store of the value.
    ''' </summary>
    Public Shadows Property MaxLength() As Int32
        Get
            Return txtValue.MaxLength
        End Get
        Set(ByVal value As Int32)
            txtValue.MaxLength = value
        End Set
    End Property

#End Region

#Region " Private functions "

    ''' <summary>
    ''' Shows the example over the text box while it is empty and unfocused; the tooltip carries it.
    ''' </summary>
    Private Sub ShowExample()
        ' Both tooltips are updated with the label so hovering over either control shows the
        ' example.
        lblExample.Text = m_strExample
        ToolTip1.SetToolTip(lblExample, m_strExample)
        ToolTip1.SetToolTip(txtValue, m_strExample)
        ' The label shows only when all three hold. With empty text, an unfocused box and Example
        ' "dd/mm", it is visible. Once the box gains focus or holds one character, it is hidden.
        ' With an empty or Nothing example, it stays hidden whatever the text.
        lblExample.Visible = txtValue.TextLength = 0 AndAlso Not txtValue.Focused AndAlso Not String.IsNullOrEmpty(m_strExample)
    End Sub

#End Region

#Region " Public functions "

    ''' <summary>
    ''' Overloads keeps the inherited SelectAll reachable, and this one selects the inner box's
    ''' text.
    ''' </summary>
    Public Overloads Sub SelectAll()
        txtValue.SelectAll()
    End Sub

#End Region

#Region " Event handlers "

    ''' <summary>
    ''' No Handles clause here or on the handlers below, so each runs only once attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub txtValue_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The label must match the text box's font so the example lines up with typed text. The
        ' resize that follows is needed because a font change alters a single-line box's height.
        lblExample.Font = txtValue.Font
        txtValue_Resize(sender, e)
    End Sub

    Private Sub txtValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowExample()
    End Sub

    Private Sub txtValue_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any border other than None is counted as 2 pixels on each side.
        Dim intBorder As Int32 = If(txtValue.BorderStyle = Windows.Forms.BorderStyle.None, 0, 2)

        ' A single-line TextBox sets its own height from its font, so the whole control follows
        ' it. A multiline box keeps the height the control gives it.
        If Not txtValue.Multiline Then Me.Height = txtValue.Height
        ' Places the label inside the border over the text area. With Width 100, Height 20 and a
        ' border, the label starts at Left+3 and Top+2 and is 95 by 16.
        lblExample.SetBounds(txtValue.Left + intBorder + 1, txtValue.Top + intBorder, txtValue.Width - 2 * intBorder - 1, txtValue.Height - 2 * intBorder)
    End Sub

    Private Sub K1MaskedTextBox_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The colour is copied to both so the label over the box looks like part of it.
        txtValue.BackColor = Me.BackColor
        lblExample.BackColor = Me.BackColor
    End Sub

    Private Sub K1MaskedTextBox_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the text box gets the fore colour, so the example text keeps the label's own
        ' colour.
        txtValue.ForeColor = Me.ForeColor
    End Sub
    Private Sub lblExample_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The label covers the box's text area and would otherwise catch the click. Focusing the
        ' box then fires txtValue_GotFocus, which hides the label.
        txtValue.Focus()
    End Sub

    Private Sub K1MaskedTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Focus given to the user control is passed on so typing goes to the inner box.
        txtValue.Focus()
    End Sub

    Private Sub K1MaskedTextBox_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' txtValue is passed as the sender for consistency, though txtValue_Resize does not read
        ' it.
        txtValue_Resize(txtValue, e)
        ShowExample()
    End Sub

    Private Sub txtValue_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The sender passed on is txtValue, not this control. Because the same e object is passed,
        ' a subscriber that sets e.Handled affects how the inner box handles the key.
        RaiseEvent KeyDown(sender, e)
    End Sub

    Private Sub txtValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' A subscriber that sets e.Handled here stops the character from entering txtValue,
        ' because it runs while txtValue raises its own KeyPress.
        RaiseEvent KeyPress(sender, e)
    End Sub

    Private Sub txtValue_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyUp(sender, e)
    End Sub

    Private Sub txtValue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' At this point txtValue.Focused is true, so ShowExample hides the label.
        ShowExample()
    End Sub

    Private Sub txtValue_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' These mouse events are raised only for the pointer over txtValue, with txtValue as the
        ' sender.
        RaiseEvent MouseEnter(sender, e)
    End Sub

    Private Sub txtValue_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent MouseHover(sender, e)
    End Sub

    Private Sub txtValue_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent MouseLeave(sender, e)
    End Sub

#End Region

End Class

End Namespace
