Imports System.IO
Imports System.Net.Sockets
Imports K1LIC.K1Library.Connection
Imports K1UILibrary.WinForms.Forms
Imports Access = K1Library.K1ConnectionManager.IConnectionManagerAccessType

''' <summary>
''' K1SystemList and its ConnectionManager client against connection-manager stand-ins on loopback,
''' with a settings folder of their own.
''' </summary>
Public Class K1SystemListTests
  Implements IDisposable

  ''' <summary>
  ''' Each test instance gets a settings folder of its own under the temp path. The GUID in "N" form
  ''' makes the name unique, so parallel or leftover runs do not share settings.
  ''' </summary>
  Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "K1SysList" & Guid.NewGuid.ToString("N"))
  ''' <summary>
  ''' Saved so that Dispose can put the variable back as it was, or clear it again if it was unset.
  ''' </summary>
  Private ReadOnly m_strOldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
  Private ReadOnly m_colStubs As New List(Of Process)
  ''' <summary>
  ''' Set by ShowList's timer when the list was still open on the second tick and had to be closed
  ''' by the test.
  ''' </summary>
  Private m_blnLeftOpen As Boolean

  Public Sub New()
    ' Points the settings lookup at m_strFolder, so WriteSettings controls the gateway and port
    ' the code reads.
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_strFolder)
    ' SystemName is shared state that outlives a test, so each test starts with it cleared.
    ConnectionManager.SystemName = Nothing
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    For Each objStub As Process In m_colStubs
      objStub.Kill()
      objStub.Dispose()
    Next
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_strOldConfig)
    If Directory.Exists(m_strFolder) Then Directory.Delete(m_strFolder, True)
  End Sub

  ''' <summary>
  ''' Starts a stand-in that offers arrSystems on a free port and returns its port.
  ''' </summary>
  Private Function StartStub(ByVal ParamArray arrSystems() As String) As String
    Dim strExe As String = Path.Combine(Path.GetDirectoryName(GetType(K1SystemListTests).Assembly.Location), "ConnectionManagerStub.exe")
    Dim objStub As Process = Process.Start(New ProcessStartInfo("mono", """" & strExe & """ 0 " & String.Join(" ", arrSystems)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    m_colStubs.Add(objStub)
    Return objStub.StandardOutput.ReadLine().Split(":"c).Last()
  End Function

  Private Sub WriteSettings(ByVal strGateway As String, ByVal strPort As String)
    Directory.CreateDirectory(Path.Combine(m_strFolder, "K1Library"))
    ' Writes K1Library/ConnectionManager.xml under the test folder. An empty strGateway or strPort
    ' leaves that element empty.
    File.WriteAllText(Path.Combine(m_strFolder, "K1Library", "ConnectionManager.xml"), "<ConnectionManager><Gateway>" & strGateway & "</Gateway><Port>" & strPort & "</Port></ConnectionManager>")
  End Sub

  Private Shared Function Grid(ByVal objList As Form) As DataGridView
    Return Find(Of K1UILibrary.WinForms.Common.K1DataGrid)(objList, "dgList").DataGridView
  End Function

  Friend Shared Function Rows(ByVal objList As Form) As String()
    ' Returns the first cell of each grid row as a string, in grid order.
    Return Grid(objList).Rows.Cast(Of DataGridViewRow).Select(Function(objRow) CStr(objRow.Cells(0).Value)).ToArray()
  End Function

  ''' <summary>
  ''' Points at a row of the list and presses and releases the mouse there, as the user's click; for a
  ''' double-click the grid then reads the pointer's position, as Mono's does.
  ''' </summary>
  Friend Shared Sub ClickRow(ByVal objList As Form, ByVal intRow As Integer, ByVal blnDouble As Boolean)
    Dim objGrid As DataGridView = Grid(objList)
    Dim objCell As Rectangle = objGrid.GetCellDisplayRectangle(0, intRow, False)
    ' The press lands 5 pixels right and down from the cell's top-left corner, inside row intRow
    ' of column 0.
    Dim objArgs As New MouseEventArgs(MouseButtons.Left, 1, objCell.X + 5, objCell.Y + 5, 0)

    ' The real pointer is moved there too, because the double-click handler reads the cursor's
    ' position rather than the event arguments.
    Cursor.Position = objGrid.PointToScreen(objArgs.Location)
    ' Down, click, up are raised in the order a real click delivers them.
    For Each strMethod As String In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
      Press(objGrid, strMethod, objArgs)
    Next
    If blnDouble Then Press(objGrid, "OnDoubleClick", EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' Shows the list modally, runs objAct once it is on screen (if it does not close at once), closes
  ''' it if it is still open a moment later (m_blnLeftOpen) and returns the systems it listed.
  ''' </summary>
  Private Function ShowList(ByVal objList As K1SystemList, Optional ByVal objAct As Action = Nothing) As String()
    Dim arrRows() As String = Nothing
    m_blnLeftOpen = False
    Using objTimer As New Timer With {.Interval = 100}
      AddHandler objTimer.Tick, Sub()
                                  ' The first tick records the rows and runs objAct once. A second
                                  ' tick means the list is still open, so it is closed and
                                  ' m_blnLeftOpen is set. If the list closes before the first
                                  ' tick, arrRows stays Nothing.
                                  If arrRows Is Nothing Then
                                    arrRows = Rows(objList)
                                    If objAct IsNot Nothing Then objAct()
                                  Else
                                    objTimer.Stop()
                                    m_blnLeftOpen = True
                                    objList.Close()
                                  End If
                                End Sub
      objTimer.Start()
      objList.ShowDialog()
    End Using
    Return arrRows
  End Function

  <Fact>
  Public Sub PickASystem_AClickPicksItADoubleClickPicksAndCloses()
    WriteSettings("", StartStub("Alpha", "Beta"))
    Dim objList As New K1SystemList("localhost", "", False, Access.Direct)
    Dim strPicked(1) As String

    Dim arrRows() As String = ShowList(objList, Sub()
                                                  ClickRow(objList, 1, False)
                                                  ' After a single click, the form's SystemName and
                                                  ' the shared ConnectionManager.SystemName both
                                                  ' already hold the clicked system.
                                                  strPicked = {objList.SystemName, ConnectionManager.SystemName}
                                                  ClickRow(objList, 0, True)
                                                End Sub)
    Assert.Equal({"Alpha", "Beta"}, arrRows)
    Assert.Equal({"Beta", "Beta"}, strPicked)
    ' The double-click closed the list before the timer's second tick.
    Assert.False(m_blnLeftOpen)
    Assert.Equal("Alpha", objList.SystemName)
    Assert.Equal("Alpha", ConnectionManager.SystemName)
  End Sub

  <Fact>
  Public Sub AccessType_DefaultAndDirectAskTheServerGatewayAndAnyOtherTheGateway()
    Dim strServer As String = "localhost:" & StartStub("S1", "S2")
    WriteSettings("localhost:" & StartStub("G1", "G2"), "")

    Assert.Equal({"S1", "S2"}, ShowList(New K1SystemList(strServer, "", False)))
    Assert.Equal({"S1", "S2"}, ShowList(New K1SystemList(strServer, "", False, Access.Direct)))
    Assert.Equal({"G1", "G2"}, ShowList(New K1SystemList(strServer, "", False, Access.Gateway)))
    ' An access value with no named member, 7, goes to the gateway like Access.Gateway.
    Assert.Equal({"G1", "G2"}, ShowList(New K1SystemList(strServer, "", False, CType(7, Access))))
  End Sub

  <Fact>
  Public Sub OneSystemIsTakenAndClosesTheListNoneLeavesItOpenAndEmpty()
    Dim objList As New K1SystemList("localhost:" & StartStub("Only"), "", False)
    ' With a single system the list takes it and closes before the first tick, so no rows were
    ' read.
    Assert.Null(ShowList(objList))
    Assert.Equal("Only", objList.SystemName)

    objList = New K1SystemList("localhost:" & StartStub(), "", False)
    Assert.Empty(ShowList(objList))
    Assert.True(m_blnLeftOpen)
    Assert.Null(objList.SystemName)
  End Sub

  <Fact>
  Public Sub Client_AsksTheServerOnTheSetPortAndFailsWhereNoneRuns()
    WriteSettings("", StartStub("One", "Two"))
    ' "localhost" carries no port, so the port comes from the settings file.
    Assert.Equal({"One", "Two"}, ConnectionManager.GetAvailableSystems("localhost"))
    Assert.Equal({"One", "Two"}, ConnectionManager.GetGatewayAvailableSystems())

    ' FreePort supplies a port nothing listens on, so the client must fail with a socket error.
    Assert.ThrowsAny(Of SocketException)(Function() ConnectionManager.GetAvailableSystems("localhost:" & K1ConnectionManagerListTests.FreePort()))
  End Sub

End Class
