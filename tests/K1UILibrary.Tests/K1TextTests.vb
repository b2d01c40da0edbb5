Imports K1UILibrary

''' <summary>K1Text, K1TextBox and PostAmbleTextBox on a plain form, keys sent as the message loop sends them.</summary>
Public Class K1TextTests
  Implements IDisposable

  Private ReadOnly m_objForm As New Form With {.ClientSize = New Size(300, 200)}

  Public Sub Dispose() Implements IDisposable.Dispose
    m_objForm.Dispose()
  End Sub

  Private Function Show(Of T As Control)(ByVal objControl As T) As T
    m_objForm.Controls.Add(objControl)
    m_objForm.Show()
    Application.DoEvents()
    Return objControl
  End Function

  ''' A key press as the message loop hands it on before the TextBox's own key handling.
  Private Shared Function Key(ByVal objControl As Control, ByVal eKeys As Keys) As Boolean
    Return objControl.PreProcessMessage(Message.Create(objControl.Handle, &H100, New IntPtr(eKeys), IntPtr.Zero))
  End Function

  Private Shared Sub Send(ByVal objControl As Control, ByVal intMsg As Integer, Optional ByVal intWParam As Integer = 0)
    objControl.WindowTarget.OnMessage(Message.Create(objControl.Handle, intMsg, New IntPtr(intWParam), IntPtr.Zero))
  End Sub

  Private Shared Function Numbered(ByVal intLines As Integer) As String
    Return String.Join(vbCrLf, Enumerable.Range(1, intLines).Select(Function(i) "line " & i))
  End Function

  <Fact>
  Public Sub K1TextRaisesPasteUndoAndSelectAllBeforeTheTextChanges()
    Dim txt As K1Text = Show(New K1Text With {.Text = "old"})
    Dim lstSeen As New List(Of String)
    AddHandler txt.TextPasted, Sub(s) lstSeen.Add("pasted " & s & " over " & txt.Text)
    AddHandler txt.Undone, Sub() lstSeen.Add("undone")
    AddHandler txt.SelectAllText, Sub() lstSeen.Add("all")
    Clipboard.SetText("new")

    Key(txt, Keys.Control Or Keys.V)
    Key(txt, Keys.Shift Or Keys.Insert)
    Key(txt, Keys.Control Or Keys.Z)
    Key(txt, Keys.Control Or Keys.A)
    Key(txt, Keys.Control Or Keys.C)
    ' nothing to paste: no event
    Clipboard.Clear()
    Key(txt, Keys.Control Or Keys.V)

    Assert.Equal({"pasted new over old", "pasted new over old", "undone", "all"}, lstSeen)
  End Sub

  <Fact>
  Public Sub K1TextReportsAndScrollsTheVisibleLines()
    Dim txt As K1Text = Show(New K1Text With {.Multiline = True, .Size = New Size(200, 100), .Text = Numbered(30)})
    Dim intVisible As Integer = txt.LastVisibleLine - txt.FirstVisibleLine
    Assert.Equal({30, 0, 0}, {txt.LineCount, txt.FirstVisibleLine, txt.CurrentLine})
    Assert.InRange(intVisible, 4, 7)

    txt.Select(txt.TextLength, 0)
    Assert.Equal({29, 29, 29 - intVisible}, {txt.CurrentLine, txt.LastVisibleLine, txt.FirstVisibleLine})

    txt.ScrollVertically(-20)
    Assert.Equal({9, 9}, {txt.CurrentLine, txt.FirstVisibleLine})
    txt.ScrollVertically(3)
    Assert.Equal(12, txt.CurrentLine)
    Assert.Equal(9, txt.FirstVisibleLine)
  End Sub

  <Fact>
  Public Sub K1TextCountsOneLineWhenEmptyAndEachWrappedLine()
    Dim txt As K1Text = Show(New K1Text With {.Multiline = True, .Size = New Size(100, 100)})
    Assert.Equal(1, txt.LineCount)
    txt.Text = "a" & vbCrLf
    Assert.Equal(2, txt.LineCount)
    txt.Text = String.Join(" ", Enumerable.Repeat("word", 20))
    Assert.Single(txt.Lines)
    Assert.InRange(txt.LineCount, 4, 20)
  End Sub

  <Fact>
  Public Sub K1TextBoxPassesOnPasteAndReportsUndoAndSelectAllAsTextChanged()
    Dim kb As K1TextBox = Show(New K1TextBox With {.Text = "old"})
    Dim txt As K1Text = kb.Controls.OfType(Of K1Text).Single()
    Dim lstSeen As New List(Of String)
    AddHandler kb.TextPasted, Sub(s) lstSeen.Add("pasted " & s)
    AddHandler kb.TextChanged, Sub(o, e) lstSeen.Add(If(e Is Nothing, "changed", "typed"))
    Clipboard.SetText("new")

    Key(txt, Keys.Control Or Keys.V)
    Key(txt, Keys.Control Or Keys.A)
    Key(txt, Keys.Control Or Keys.Z)

    Assert.Equal({"pasted new", "changed", "changed"}, lstSeen)
  End Sub

  <Fact>
  Public Sub K1TextBoxBarFollowsTheCaretTheWheelAndTheBar()
    Dim kb As K1TextBox = Show(New K1TextBox With {.Multiline = True, .Size = New Size(200, 100)})
    Dim txt As K1Text = kb.Controls.OfType(Of K1Text).Single()
    Dim bar As VScrollBar = kb.Controls.OfType(Of VScrollBar).Single()
    ' the lines as typed or pasted into the box
    txt.Text = Numbered(30)
    Assert.Equal(30, bar.Maximum)
    Assert.InRange(txt.LastVisibleLine - txt.FirstVisibleLine, 4, 7)

    ' typing past the bottom: the key's release moves the bar to the caret's line
    txt.Select(txt.GetFirstCharIndexFromLine(20), 0)
    Send(txt, &H101, Keys.Down)
    Dim intFirst As Integer = txt.FirstVisibleLine
    Assert.Equal({21, 20}, {bar.Value, txt.CurrentLine})

    ' one wheel notch down moves the caret, the text and the bar one line
    Send(kb, &H20A, -120 << 16)
    Assert.Equal({22, 21, intFirst + 1}, {bar.Value, txt.CurrentLine, txt.FirstVisibleLine})

    ' the bar's up arrow
    bar.Focus()
    Send(bar, &H201, 1) : Send(bar, &H202)
    Assert.Equal({21, 20}, {bar.Value, txt.CurrentLine})

    ' a click in the text: the button's release moves the bar to the caret's line
    txt.Select(txt.GetFirstCharIndexFromLine(10), 0)
    Send(txt, &H202)
    Assert.Equal(11, bar.Value)

    ' emptied, the range is 0 to 0: the arrow leaves the bar at 0, and the bar follows the caret after
    kb.Text = ""
    Send(bar, &H201, 1) : Send(bar, &H202)
    Assert.Equal(0, bar.Value)
    kb.Text = Numbered(30)
    txt.Select(txt.GetFirstCharIndexFromLine(20), 0)
    Send(txt, &H101, Keys.Down)
    Assert.Equal(21, bar.Value)
  End Sub

  <Fact>
  Public Sub PostAmbleTextBoxRaisesOnTabAfterAPastedLineBreakElseClears()
    Dim pa As PostAmbleTextBox = Show(New PostAmbleTextBox With {.Text = "SCAN"})
    Dim txt As K1Text = pa.Controls.OfType(Of K1Text).Single()
    Dim intRaised As Integer
    AddHandler pa.PostAmbleEntered, Sub() intRaised += 1

    Clipboard.SetText("SCAN" & vbCr)
    Key(txt, Keys.Control Or Keys.V)
    Key(txt, Keys.Tab)
    Assert.Equal({"1", "SCAN"}, {intRaised.ToString(), pa.Text})

    ' the postamble is used up: the next Tab clears and is not swallowed
    pa.Text = "typed"
    Assert.False(Key(txt, Keys.Tab))
    Assert.Equal({"1", ""}, {intRaised.ToString(), pa.Text})

    ' a paste without a line break, TabOnPostAmble swallows the clearing Tab
    Clipboard.SetText("SCAN")
    Key(txt, Keys.Shift Or Keys.Insert)
    pa.Text = "SCAN"
    pa.TabOnPostAmble = True
    Assert.True(Key(txt, Keys.Tab))
    Assert.Equal({"1", ""}, {intRaised.ToString(), pa.Text})
  End Sub

  <Fact>
  Public Sub PostAmbleCounterTakesTwoScansAndAcceptsTabInsertsATab()
    Dim pa As PostAmbleTextBox = Show(New PostAmbleTextBox With {.Text = "ab"})
    Dim txt As K1Text = pa.Controls.OfType(Of K1Text).Single()
    Dim intRaised As Integer
    AddHandler pa.PostAmbleEntered, Sub() intRaised += 1
    Clipboard.SetText("SCAN" & vbLf)
    Key(txt, Keys.Control Or Keys.V)
    Key(txt, Keys.Control Or Keys.V)

    pa.AcceptsTab = True
    txt.Select(1, 0)
    Assert.True(Key(txt, Keys.Tab))
    Assert.Equal({"a" & vbTab & "b", "0"}, {pa.Text, intRaised.ToString()})

    pa.AcceptsTab = False
    Key(txt, Keys.Tab)
    Assert.Equal(1, intRaised)
  End Sub

End Class
