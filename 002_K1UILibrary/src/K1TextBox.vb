' Wraps an inner text box, txtValue, and a vertical scroll bar, VScrollBar1, in one user control,
' and passes on most of the inner box's properties and its key, text and paste events. Setting
' text, resizing and clearing recount the lines that hold text and reset the bar's range to end at
' that count. Caret moves, mouse-ups, wheel messages and bar scrolls all go through
' SetScrollBarPosition, which clamps a line number into the bar's range, scrolls the text by its
' distance from the caret's line and sets the bar's Value. m_blnInitializing, while True, stops
' the recounting, and AllowScrolling gates the caret, mouse and wheel paths.
Imports K1UILibrary.WinForms

Public Class K1TextBox
  Inherits System.Windows.Forms.UserControl

  Private m_intVisibleLines As Integer
  ''' <summary>
  ''' Gates SetupScrollBar and the caret and mouse-up updates of the bar; the ScrollBar setter never
  ''' changes it, so it stays True.
  ''' </summary>
  Private m_blnScrollBar As Boolean = True
  ''' <summary>
  ''' The caret and mouse-up handlers update the bar only while this is False.
  ''' </summary>
  Private m_blnScrollDown As Boolean
  ''' <summary>
  ''' Reentry guard for SetScrollBarPosition: it is True while that method runs, so a caret event
  ''' raised by its Select or scroll calls returns at once instead of recursing.
  ''' </summary>
  Private m_blnSetPosition As Boolean
  Private m_intBackupHeight As Integer
  ''' <summary>
  ''' While True, the Text and Lines setters, both SizeChanged handlers and the inner TextChanged
  ''' handler skip recounting and resizing.
  ''' </summary>
  Private m_blnInitializing As Boolean
  Private m_intCalculatedFromHeight As Integer
  ''' <summary>
  ''' Count of lines whose trimmed text is longer than one character, written by
  ''' CalculateVisibleLines and used as the bar's Maximum.
  ''' </summary>
  Private m_intTotalLines As Integer
  Private m_blnTextPasted As Boolean
  Private m_blnUndo As Boolean

  Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

  ''' <summary>
  ''' Raised from the inner box's TextChanged after the bar's range is rebuilt, so a handler already
  ''' sees the new range.
  ''' </summary>
  Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
  Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
  Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
  Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
  Public Event TextPasted(ByVal strText As String)

  Public Sub New()
    MyBase.New()

    InitializeComponent()

  End Sub

  Public Property ScrollBar() As Boolean
    Get
      Return m_blnScrollBar
    End Get
    Set(ByVal value As Boolean)
      'not going to allow the scrollbar to be turned off now per the requirement
    End Set
  End Property

  Public Property Multiline() As Boolean
    Get
      Return txtValue.Multiline
    End Get
    Set(ByVal value As Boolean)
      txtValue.Multiline = value
      ' Mono gives a multiline box back the last height set on it, not the one its anchors gave.
      If value Then txtValue.Height = ClientSize.Height
    End Set
  End Property

  ''' <summary>
  ''' The text itself lives in txtValue, and setting it raises txtValue's TextChanged, whose handler
  ''' sets the bar's range to 1 through the line count before this setter goes on.
  ''' </summary>
  <System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor)), _
   System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Bindable(True), _
   System.ComponentModel.Browsable(True), _
   System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
  Public Overrides Property Text() As String
    Get
      Return txtValue.Text
    End Get
    Set(ByVal value As String)
      txtValue.Text = value
      If m_blnInitializing = True Then Exit Property
      CalculateVisibleLines()

      If Me.Multiline = False Then Exit Property

      ' These run after that handler, so a multiline box ends with the range 0 through the count:
      ' three counted lines give 0 to 3, and no counted lines give 0 to 0.
      VScrollBar1.Maximum = m_intTotalLines
      VScrollBar1.Minimum = 0

    End Set
  End Property

  Public Property UseSystemPasswordChar As Boolean
    Get
      Return txtValue.UseSystemPasswordChar
    End Get
    Set(ByVal Value As Boolean)
      txtValue.UseSystemPasswordChar = Value
    End Set
  End Property

  Public Property PasswordChar As Char
    Get
      Return txtValue.PasswordChar
    End Get
    Set(ByVal Value As Char)
      txtValue.PasswordChar = Value
    End Set
  End Property

  ''' <summary>
  ''' With a 15-pixel font and 10 lines, the text is 150 pixels tall, so a 100-pixel control scrolls
  ''' and a 200-pixel one does not; a control 32 pixels tall or less never scrolls.
  ''' </summary>
  Private ReadOnly Property AllowScrolling() As Boolean
    Get
      ' Scroll only if the text is taller than the input box and there are limit lines
      If MyBase.Height < txtValue.LineCount * txtValue.Font.Height AndAlso MyBase.Height > 32 Then Return True
      Return False
    End Get
  End Property

  Public Overrides Property ForeColor() As System.Drawing.Color
    Get
      Return txtValue.ForeColor
    End Get
    Set(ByVal value As System.Drawing.Color)
      txtValue.ForeColor = value
    End Set
  End Property

  Public Property HideSelection() As Boolean
    Get
      Return txtValue.HideSelection
    End Get
    Set(ByVal value As Boolean)
      txtValue.HideSelection = value
    End Set
  End Property

  ''' <summary>
  ''' Like Text, setting Lines recounts unless initializing, but the bar's range here comes only
  ''' from the inner box's TextChanged handler.
  ''' </summary>
  Public Property Lines() As String()
    Get
      Return txtValue.Lines
    End Get
    Set(ByVal Value As String())
      txtValue.Lines = Value

      If m_blnInitializing = True Then Exit Property
      CalculateVisibleLines()
    End Set
  End Property

  Public Property [ReadOnly]() As Boolean
    Get
      Return txtValue.ReadOnly
    End Get
    Set(ByVal value As Boolean)
      txtValue.ReadOnly = value
    End Set
  End Property

  Public Property ShortcutsEnabled() As Boolean
    Get
      Return txtValue.ShortcutsEnabled
    End Get
    Set(ByVal value As Boolean)
      txtValue.ShortcutsEnabled = value
    End Set
  End Property

  Public Property TextAlign() As HorizontalAlignment
    Get
      Return txtValue.TextAlign
    End Get
    Set(ByVal value As HorizontalAlignment)
      txtValue.TextAlign = value
    End Set
  End Property

  Public ReadOnly Property Textlength() As Integer
    Get
      Return txtValue.Text.Length
    End Get
  End Property

  Public Property WordWrap() As Boolean
    Get
      Return txtValue.WordWrap
    End Get
    Set(ByVal value As Boolean)
      txtValue.WordWrap = value
    End Set
  End Property

  Public ReadOnly Property PreferredHeight() As Integer
    Get
      Return txtValue.PreferredHeight
    End Get
  End Property

  Public Property MaxLength() As Integer
    Get
      Return txtValue.MaxLength
    End Get
    Set(ByVal value As Integer)
      txtValue.MaxLength = value
    End Set
  End Property


  Public Property AcceptsReturn() As Boolean
    Get
      Return txtValue.AcceptsReturn
    End Get
    Set(ByVal Value As Boolean)
      txtValue.AcceptsReturn = Value
    End Set
  End Property

  Public Property AcceptsTab() As Boolean
    Get
      Return txtValue.AcceptsTab
    End Get
    Set(ByVal Value As Boolean)
      txtValue.AcceptsTab = Value
    End Set
  End Property

  Public Property SelectionStart() As Integer
    Get
      Return txtValue.SelectionStart
    End Get
    Set(ByVal Value As Integer)
      txtValue.SelectionStart = Value
    End Set
  End Property

  Public Property SelectionLength() As Integer
    Get
      Return txtValue.SelectionLength
    End Get
    Set(ByVal Value As Integer)
      txtValue.SelectionLength = Value
    End Set
  End Property

  Public Property SelectedText() As String
    Get
      Return txtValue.SelectedText
    End Get
    Set(ByVal Value As String)
      txtValue.SelectedText = Value
    End Set
  End Property

  Public Sub ScrollToCaret()
    txtValue.ScrollToCaret()
  End Sub

  ''' <summary>
  ''' After clearing, the bar's range is rebuilt; empty text counts 0 lines, which becomes the range
  ''' 1 to 1.
  ''' </summary>
  Public Sub Clear()
    txtValue.Clear()
    SetupScrollBar()
  End Sub

  Public Overrides Sub ResetText()
    txtValue.ResetText()
    SetupScrollBar()
  End Sub

  ''' <summary>
  ''' Rebuilds the bar's range after the selection, as Clear and ResetText do.
  ''' </summary>
  Public Sub SelectAll()
    txtValue.SelectAll()
    SetupScrollBar()
  End Sub

#Region " Scroll bar validation "

  ''' <summary>
  ''' Recounts the lines, then sets the range to 1 through the count; a count of 0 is raised to 1,
  ''' so Maximum never falls below Minimum.
  ''' </summary>
  Private Sub SetupScrollBar()
    ' Return if the scroll bars should not be added to the control
    If Not m_blnScrollBar Then Return

    ' Get the number of visible lines
    CalculateVisibleLines()

    If m_intTotalLines = 0 Then m_intTotalLines = 1

    With VScrollBar1
      .Minimum = 1
      .Maximum = m_intTotalLines
    End With
  End Sub

  ''' <summary>
  ''' Blank lines and lines with one visible character are not counted: the lines "a", "" and "ab"
  ''' give 1.
  ''' </summary>
  Private Sub CalculateVisibleLines()
    ' Count the lines that hold text
    m_intTotalLines = 0
    For T As Integer = 0 To txtValue.Lines.Length - 1
      If txtValue.Lines(T).Trim.Length > 1 Then
        m_intTotalLines = m_intTotalLines + 1
      End If
    Next

  End Sub

  ''' <summary>
  ''' Stops when Maximum is 0, the range the Text setter leaves when no line is counted; otherwise
  ''' the target is the caret's line counted from 1.
  ''' </summary>
  Private Sub SetScrollBarPosition()
    If VScrollBar1.Maximum = 0 Then Exit Sub
    ' Get the current line number and set the scroll bar
    Dim intCurrentLine As Integer = Me.txtValue.CurrentLine + 1
    SetScrollBarPosition(intCurrentLine)
  End Sub

  ''' <summary>
  ''' Clamps the target into 1 through Maximum, so 0 becomes 1 and 12 with Maximum 9 becomes 9, then
  ''' scrolls the text and moves the bar.
  ''' </summary>
  Private Sub SetScrollBarPosition(ByVal intLine As Integer)
    If m_blnSetPosition = True Then Exit Sub
    m_blnSetPosition = True

    ' Make sure the scroll bar does not go out of bounds
    If intLine <= 0 Then
      ' ScrollBar.Value throws ArgumentOutOfRangeException outside Minimum to Maximum, hence the
      ' clamp to 1 to Maximum (to 0 when the Text setter left the range 0 to 0).
      intLine = 1
    End If
    If intLine > VScrollBar1.Maximum Then
      intLine = VScrollBar1.Maximum
    End If
    Me.txtValue.Select(Me.txtValue.SelectionStart, Me.txtValue.SelectionLength)

    ScrollTextBox(intLine)
    m_blnSetPosition = False
  End Sub

  Private Sub ScrollTextBox(ByVal intLine As Integer)
    ' The bar holds the caret's line counted from 1 (kept within the bar's range): the text
    ' scrolls by as many lines as the new line lies from it.
    txtValue.ScrollVertically(intLine - Math.Min(txtValue.CurrentLine + 1, VScrollBar1.Maximum))
    VScrollBar1.Value = intLine
  End Sub

  '---------------------------------------------------------
  ' Mouse wheel events
  '---------------------------------------------------------
  Private Sub K1TextBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    ' Math.Sign turns any wheel delta into one line: a positive Delta such as 120 lowers the bar's
    ' Value by one, and a negative one raises it by one.
    If Me.AllowScrolling Then
      SetScrollBarPosition(VScrollBar1.Value - Math.Sign(e.Delta))
    End If
  End Sub

#End Region

#Region " Event handlers "
  '--------------------------------------------
  ' Control events
  '--------------------------------------------

  Private Sub K1TextBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
  End Sub

  Private Sub K1TextBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
  End Sub

  '------------------------------------------------
  ' Text box events
  '------------------------------------------------

  Private Sub txtValue_CaretPositionChanged() Handles txtValue.CaretPositionChanged
    ' Caret moves resync the bar only when the text is taller than the control, the bar is enabled
    ' and m_blnScrollDown is False.
    If Me.AllowScrolling AndAlso m_blnScrollBar AndAlso m_blnScrollDown = False Then
      SetScrollBarPosition()
    End If
  End Sub

  Private Sub txtValue_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtValue.MouseUp
    ' Also reached from WndProc for wheel messages, with e as Nothing, which this handler never
    ' reads.
    If Me.AllowScrolling AndAlso m_blnScrollBar AndAlso m_blnScrollDown = False Then
      SetScrollBarPosition()
    End If
  End Sub

  Private Sub txtValue_MultilineChanged(ByVal sender As Object, ByVal e As System.EventArgs)
  End Sub

  Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
    ' While initializing, the relayed TextChanged event is skipped as well as the bar update.
    If m_blnInitializing = True Then Exit Sub
    ' Typed or pasted text changes the lines the bar covers too
    SetupScrollBar()
    RaiseEvent TextChanged(sender, e)
  End Sub


  '-----------------------------------------------
  ' Scroll bar events
  '-----------------------------------------------
  Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
    ' The bar's proposed value becomes the target line, so dragging the thumb scrolls the text
    ' with it.
    SetScrollBarPosition(e.NewValue)
  End Sub

  Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
  End Sub

#End Region

  ' This constant comes from the WinUser.h file.

  Private Const WM_MOUSEWHEEL As Integer = &H20A

  ' Override the default processing.
  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

    ' Only intercept the mouse wheel message.
    If (m.Msg = WM_MOUSEWHEEL) Then
      ' A wheel message first resyncs the bar to the caret; the base call that follows still
      ' raises MouseWheel, which then moves one line.
      txtValue_MouseUp(Me, Nothing)
    End If

    ' Always call the base function.
    MyBase.WndProc(m)
  End Sub

  ''' <summary>
  ''' Keeps the inner box as tall as the client area; if that changes its height, its own
  ''' SizeChanged handler rebuilds the bar's range.
  ''' </summary>
  Private Sub K1TextBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
    If m_blnInitializing Then Exit Sub
    txtValue.Height = ClientSize.Height
  End Sub

#Region " Text changed events "

  ''' <summary>
  ''' The key events are passed on with the inner box as sender, so handlers see txtValue rather
  ''' than this control.
  ''' </summary>
  Private Sub txtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyDown
    RaiseEvent KeyDown(sender, e)
  End Sub

  Private Sub txtValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyUp
    RaiseEvent KeyUp(sender, e)
  End Sub

  Private Sub txtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValue.KeyPress
    RaiseEvent KeyPress(sender, e)
  End Sub

  Private Sub txtValue_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.SizeChanged
    If m_blnInitializing = True Then
      Exit Sub
    End If

    SetupScrollBar()
  End Sub

  Private Sub txtValue_TextPasted(ByVal strText As String) Handles txtValue.TextPasted
    RaiseEvent TextPasted(strText)
  End Sub

  ''' <summary>
  ''' Select-all and undo on the inner box are both reported as TextChanged, with txtValue as sender
  ''' and Nothing for the EventArgs.
  ''' </summary>
  Private Sub txtValue_SelectAllText() Handles txtValue.SelectAllText
    RaiseEvent TextChanged(txtValue, Nothing)
  End Sub

  Private Sub txtValue_Undone() Handles txtValue.Undone
    RaiseEvent TextChanged(txtValue, Nothing)
  End Sub

#End Region

End Class
