Imports System.Data
Imports K1UILibrary.WinForms.Common

''' <summary>
''' K1DataGrid on a shown form, bound to a DataView of five rows (RowNo, ID key, Name).
''' </summary>
Public Class K1DataGridTests
  Implements IDisposable

  ''' <summary>
  ''' The form owns the grid; disposing the form in Dispose disposes the grid with it.
  ''' </summary>
  Private ReadOnly m_objForm As New Form
  Private ReadOnly m_objGrid As New K1DataGrid With {.Dock = DockStyle.Fill}
  ''' <summary>
  ''' Collects each string that DelayedKeyPress delivers, in order of arrival.
  ''' </summary>
  Private ReadOnly m_colKeys As New List(Of String)

  ''' <summary>
  ''' xUnit builds a new instance for each test, so every test starts from these five rows: RowNo
  ''' 0–4, ID 100–104. Bobby at row 4 gives a second match for searches on "ob" or "Bob".
  ''' </summary>
  Public Sub New()
    Dim objTable As New DataTable("People")
    objTable.Columns.Add("RowNo", GetType(Integer))
    objTable.Columns.Add("ID", GetType(Integer))
    objTable.Columns.Add("Name", GetType(String))
    objTable.PrimaryKey = {objTable.Columns("ID")}
    Dim aryNames() As String = {"Alice", "Bob", "Carol", "Dave", "Bobby"}
    For intRow As Integer = 0 To aryNames.Length - 1
      objTable.Rows.Add(intRow, 100 + intRow, aryNames(intRow))
    Next
    m_objForm.Controls.Add(m_objGrid)
    ' Without the new-row placeholder, RowCount is exactly the five data rows.
    m_objGrid.AllowUserToAddRows = False
    m_objGrid.ReadOnly = True
    m_objGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    m_objGrid.DataSource = objTable.DefaultView
    AddHandler m_objGrid.DelayedKeyPress, Sub(s, strKeys) m_colKeys.Add(strKeys)
    ' Showing the form and pumping once lets the grid create its handle and rows before any test
    ' reads them.
    m_objForm.Show()
    Application.DoEvents()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    m_objForm.Dispose()
  End Sub

  ' Keys and wheel steps go to the inner grid, as the user's would.
  Private Sub TypeKeys(ByVal strKeys As String)
    For Each chrKey As Char In strKeys
      ' Press calls the protected OnKeyPress through reflection, one character at a time.
      Press(m_objGrid.DataGridView, "OnKeyPress", New KeyPressEventArgs(chrKey))
    Next
  End Sub

  Private Sub Wheel(ByVal intDelta As Integer, ByVal intTimes As Integer)
    For intStep As Integer = 1 To intTimes
      ' One wheel notch at (10,10). A delta of 120 is one notch up and -120 is one notch down.
      Press(m_objGrid.DataGridView, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, intDelta))
    Next
  End Sub

  ''' <summary>
  ''' Keeps the message loop running for the given time so that WinForms timers can tick, sleeping
  ''' 10 ms between passes.
  ''' </summary>
  Private Shared Sub Pump(ByVal intMilliseconds As Integer)
    Dim objWatch As Stopwatch = Stopwatch.StartNew()
    While objWatch.ElapsedMilliseconds < intMilliseconds
      Application.DoEvents()
      Threading.Thread.Sleep(10)
    End While
  End Sub

  Private Function RowName(ByVal datRow As DataRow) As String
    ' Maps a found row to its Name and keeps Nothing as Nothing, so whole results can be compared
    ' as name lists.
    Return If(datRow Is Nothing, Nothing, CStr(datRow("Name")))
  End Function

  <Fact>
  Public Sub DropIn_PassesMembersThroughRaisesGridEventsAndZoomsOnTheWheel()
    Dim objSender As Object = Nothing
    ' Records the sender so the test can check that the event arrives with the inner DataGridView
    ' as sender.
    AddHandler m_objGrid.SelectionChanged, Sub(s, e) objSender = s
    Assert.Equal(5, m_objGrid.RowCount)
    m_objGrid.DataGridView.Rows(2).Selected = True
    Assert.Same(m_objGrid.DataGridView, objSender)

    ' 8.25 pt steps up by 1.15 to 14.43 and no further, down to 6.24 and no further; the cells follow.
    Wheel(120, 1)
    ' One notch up: 8.25 × 1.15 = 9.4875, which rounds to 9.49. Cells take the new size through
    ' InheritedStyle.
    Assert.Equal(9.49, m_objGrid.DataGridView.Font.Size, 2)
    Assert.Equal(9.49, m_objGrid.Rows(0).Cells(2).InheritedStyle.Font.Size, 2)
    Wheel(120, 10)
    ' The upper limit is 8.25 × 1.15⁴ ≈ 14.43, so extra notches change nothing. Going down, 8.25 ÷
    ' 1.15² ≈ 6.24 is the floor.
    Assert.Equal(14.43, m_objGrid.DataGridView.Font.Size, 2)
    Wheel(-120, 20)
    Assert.Equal(6.24, m_objGrid.DataGridView.Font.Size, 2)
  End Sub

  <Fact>
  Public Sub RowSearch_FindsRowsAndSelectsAndShowsTheFirstMatch()
    ' The search matches substrings in row order, so "ob" gives Bob and then Bobby. On the integer
    ' ID column, the text "103" finds Dave.
    Assert.Equal({"Bob", "Bobby"}, m_objGrid.FindRows("Name", "ob").Select(AddressOf RowName))
    Assert.Equal({"Dave"}, m_objGrid.FindRows("ID", "103").Select(AddressOf RowName))

    ' "CAR" selects Carol at row 2, so the match ignores case. FindNextRow then scans from after
    ' row 2, so "Bob" gives Bobby at row 4 rather than Bob at row 1.
    m_objGrid.SelectAndDisplayRow("Name", "CAR")
    Assert.Equal(2, m_objGrid.SelectedRow)
    Assert.Equal("Bobby", RowName(m_objGrid.FindNextRow("Name", "Bob")))
  End Sub

  <Fact>
  Public Sub RowSearch_TheSelectedRowIsBroughtIntoView()
    ' Fifteen more rows go into the underlying table and appear through the DataView. A 200-pixel
    ' form leaves row 15 off screen.
    Dim objTable As DataTable = CType(m_objGrid.DataSource, DataView).Table
    For intRow As Integer = 5 To 19
      objTable.Rows.Add(intRow, 100 + intRow, "Row" & intRow)
    Next
    m_objForm.Height = 200
    Application.DoEvents()
    Assert.False(m_objGrid.Rows(15).Displayed)
    m_objGrid.SelectAndDisplayRow(15)
    Application.DoEvents()
    Assert.True(m_objGrid.Rows(15).Displayed)
    Assert.Equal(15, m_objGrid.SelectedRow)
  End Sub

  <Fact>
  Public Sub RowSearch_NoMatchWrapAroundAndNoSelection()
    m_objGrid.SelectAndDisplayRow(1)
    Assert.Empty(m_objGrid.FindRows("Name", "zz"))
    Assert.Empty(m_objGrid.FindRows("ID", "999"))
    ' A search with no match leaves the earlier selection on row 1.
    m_objGrid.SelectAndDisplayRow("Name", "zz")
    Assert.Equal(1, m_objGrid.SelectedRow)
    Assert.Null(m_objGrid.FindNextRow("Name", "zz"))

    ' From the last row the scan starts again at the first.
    m_objGrid.SelectAndDisplayRow(4)
    Assert.Equal("Bob", RowName(m_objGrid.FindNextRow("Name", "Bob")))

    ' With nothing selected, SelectedRow is -1 and selecting row -1 changes nothing. FindNextRow
    ' then scans from the first row, so "A" finds Alice.
    m_objGrid.ClearSelection()
    Assert.Equal(-1, m_objGrid.SelectedRow)
    m_objGrid.SelectAndDisplayRow(m_objGrid.SelectedRow)
    Assert.Equal(-1, m_objGrid.SelectedRow)
    Assert.Equal("Alice", RowName(m_objGrid.FindNextRow("Name", "A")))
  End Sub

  <Fact>
  Public Sub CursorAndTextGridMode_MoveTheCurrentRowAndPickRowsWholeAndOneAtATime()
    ' Applying SelectableRows after these settings forces ReadOnly back on and MultiSelect off.
    m_objGrid.ReadOnly = False
    m_objGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
    m_objGrid.TextGridMode = K1UILibrary.WinForms.DataGridTextGridMode.SelectableRows
    Assert.True(m_objGrid.ReadOnly)
    Assert.False(m_objGrid.MultiSelect)

    m_objGrid.CurrentCell = m_objGrid.Rows(1).Cells(2)
    Assert.Equal({1, 2}, {m_objGrid.CursorRowIndex, m_objGrid.CursorColIndex})
    ' Moving the cursor row keeps the column at 2 and also selects row 3.
    m_objGrid.CursorRowIndex = 3
    Assert.Equal({3, 2, 3}, {m_objGrid.CursorRowIndex, m_objGrid.CursorColIndex, m_objGrid.SelectedRow})
  End Sub

  <Fact>
  Public Sub DelayedKeyPress_SelectsTheMatchingRowAndFiresOncePerBurstWithItsKeys()
    ' The three keys of one burst produce one event carrying "car". Matching on Name selects Carol
    ' at row 2, and the next burst "dav" selects Dave at row 3.
    m_objGrid.UseDelayedKeyPress = True
    m_objGrid.MatchDelayedKeyPress = True
    m_objGrid.DelayedKeyPressMember = "Name"

    TypeKeys("car")
    Pump(900)
    Assert.Equal({"car"}, m_colKeys)
    Assert.Equal(2, m_objGrid.SelectedRow)

    TypeKeys("dav")
    Pump(900)
    Assert.Equal({"car", "dav"}, m_colKeys)
    Assert.Equal(3, m_objGrid.SelectedRow)
  End Sub

  <Fact>
  Public Sub DelayedEventHandler_EachCallRestartsTheDelayAndTheHandlerRunsOnce()
    m_objGrid.UseDelayedKeyPress = True
    m_objGrid.KeyPressDelay = 400

    ' "b" arrives 250 ms after "a" and restarts the 400 ms wait, so no event exists at 500 ms. By
    ' 650 ms after "b", one event carries "ab", and a further 500 ms brings no repeat.
    TypeKeys("a")
    Pump(250)
    TypeKeys("b")
    Pump(250)
    Assert.Empty(m_colKeys)
    Pump(400)
    Assert.Equal({"ab"}, m_colKeys)
    Pump(500)
    Assert.Single(m_colKeys)
  End Sub

End Class
