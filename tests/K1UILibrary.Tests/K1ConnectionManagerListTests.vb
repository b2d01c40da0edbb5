Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports K1UILibrary.WinForms.Forms

''' <summary>
''' K1ConnectionManagerList against a slapd of its own on loopback (three computers 127.0.0.2-4 under
''' ou=Servers, none under ou=Empty) and connection-manager stand-ins on one port, which the
''' "Port" setting names.
''' </summary>
Public Class K1ConnectionManagerListTests
  Implements IDisposable

  ''' <summary>
  ''' This temp folder holds the settings read through XDG_CONFIG_HOME, plus the slapd config, LDIF
  ''' and database.
  ''' </summary>
  Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "K1CMList" & Guid.NewGuid.ToString("N"))
  Private ReadOnly m_strOldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
  Private ReadOnly m_colProcesses As New List(Of Process)
  Private ReadOnly m_strDirectory As String
  Private ReadOnly m_intPort As Integer = FreePort()
  Private m_blnInfoShown As Boolean

  Public Sub New()
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_strFolder)
    Directory.CreateDirectory(Path.Combine(m_strFolder, "K1Library"))
    ' The settings are read from XDG_CONFIG_HOME/K1Library/ConnectionManager.xml, so the list
    ' looks for connection managers on m_intPort.
    File.WriteAllText(Path.Combine(m_strFolder, "K1Library", "ConnectionManager.xml"), "<ConnectionManager><Port>" & m_intPort & "</Port></ConnectionManager>")
    ' The directory is started in the constructor, so every test has one running with the same
    ' entries.
    m_strDirectory = StartDirectory()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' Each process is killed and waited on before the folder holding slapd's database is deleted.
    For Each objProcess As Process In m_colProcesses
      objProcess.Kill()
      objProcess.WaitForExit()
    Next
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_strOldConfig)
    Directory.Delete(m_strFolder, True)
  End Sub

  ''' <summary>
  ''' Port 0 lets the system choose a free loopback port, which is read and then released for the
  ''' caller to bind.
  ''' </summary>
  Friend Shared Function FreePort() As Integer
    Dim objListener As New TcpListener(IPAddress.Loopback, 0)
    objListener.Start()
    FreePort = DirectCast(objListener.LocalEndpoint, IPEndPoint).Port
    objListener.Stop()
  End Function

  Private Function Start(ByVal strFile As String, ByVal strArgs As String) As Process
    Start = Process.Start(New ProcessStartInfo(strFile, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    m_colProcesses.Add(Start)
  End Function

  ''' <summary>
  ''' Loads the entries into an mdb database with slapadd, starts slapd on a free loopback port and
  ''' returns the directory path ("host:port/DN") of ou=Servers.
  ''' </summary>
  Private Function StartDirectory() As String
    Dim strConf As String = Path.Combine(m_strFolder, "slapd.conf")
    Dim strLdif As String = Path.Combine(m_strFolder, "entries.ldif")
    Dim intPort As Integer = FreePort()
    Dim objLdif As New Text.StringBuilder("dn: dc=k1,dc=test" & vbLf & "objectClass: domain" & vbLf & "dc: k1" & vbLf)

    For Each strOU As String In {"Servers", "Empty"}
      ' The leading line feed puts a blank line before each entry, which separates LDIF records.
      objLdif.AppendFormat("{0}dn: ou={1},dc=k1,dc=test{0}objectClass: organizationalUnit{0}ou: {1}{0}", vbLf, strOU)
    Next
    For intMachine As Integer = 2 To 4
      ' The computer class of Debian's msuser.schema (Active Directory's) needs these attributes.
      objLdif.AppendFormat("{0}dn: cn=127.0.0.{1},ou=Servers,dc=k1,dc=test{0}objectClass: computer{0}cn: 127.0.0.{1}{0}sn: {1}{0}" &
                           "instanceType: 4{0}nTSecurityDescriptor: 0{0}objectCategory: cn=Computer,dc=k1,dc=test{0}", vbLf, intMachine)
    Next
    File.WriteAllText(strLdif, objLdif.ToString())
    ' The config loads the schemas, the mdb backend and the suffix, and places the database in the
    ' test folder.
    File.WriteAllText(strConf, String.Join(vbLf, From strSchema In {"core", "cosine", "inetorgperson", "nis", "msuser"} Select "include /etc/ldap/schema/" & strSchema & ".schema") & vbLf &
                      "modulepath /usr/lib/ldap" & vbLf & "moduleload back_mdb" & vbLf & "database mdb" & vbLf & "suffix dc=k1,dc=test" & vbLf & "directory " & m_strFolder & vbLf)
    Dim objAdd As Process = Process.Start(New ProcessStartInfo("/usr/sbin/slapadd", "-f " & strConf & " -l " & strLdif) With {.UseShellExecute = False})
    ' slapadd must finish loading with exit code 0 before slapd opens the same database.
    objAdd.WaitForExit()
    Assert.Equal(0, objAdd.ExitCode)
    Start("/usr/sbin/slapd", "-d 0 -f " & strConf & " -h ldap://127.0.0.1:" & intPort & "/")
    ' Up to 100 tries, 100 ms apart (about 10 s), until slapd accepts a connection.
    For intTry As Integer = 1 To 100
      Try
        Using objClient As New TcpClient("127.0.0.1", intPort)
        End Using
        Exit For
      Catch objError As SocketException
        Threading.Thread.Sleep(100)
      End Try
    Next
    ' This is the host:port/DN form that K1ConnectionManagerList takes.
    Return "127.0.0.1:" & intPort & "/ou=Servers,dc=k1,dc=test"
  End Function

  ''' <summary>
  ''' A connection-manager stand-in on strAddress and the port of the settings.
  ''' </summary>
  Private Sub StartStub(ByVal strAddress As String)
    Dim strExe As String = Path.Combine(Path.GetDirectoryName(GetType(K1ConnectionManagerListTests).Assembly.Location), "ConnectionManagerStub.exe")
    Start("mono", """" & strExe & """ " & strAddress & ":" & m_intPort & " Sales").StandardOutput.ReadLine()
  End Sub

  ''' <summary>
  ''' Shows the list modally; once objReady holds (by default: the info panel is hidden, 20 s at most)
  ''' runs objAct; half a second later notes whether the info panel shows (m_blnInfoShown), closes the
  ''' list if it is still open and returns the servers it lists (Nothing if objAct closed it).
  ''' </summary>
  Private Function ShowList(ByVal objList As K1ConnectionManagerList, ByVal objAct As Action, Optional ByVal objReady As Func(Of Boolean) = Nothing) As String()
    Dim arrRows() As String = Nothing
    Dim intTicks As Integer
    Dim blnActed As Boolean
    Using objTimer As New Timer With {.Interval = 100}
      AddHandler objTimer.Tick, Sub()
                                  intTicks += 1
                                  If Not blnActed Then
                                    ' With no objReady, the ?. gives Nothing and If falls back to
                                    ' "info panel hidden". Before acting, the handler returns on
                                    ' each 100 ms tick until that holds or 200 ticks (20 s) pass.
                                    If Not If(objReady?.Invoke(), Not Find(Of Panel)(objList, "panInfo").Visible) AndAlso intTicks < 200 Then Return
                                    blnActed = True
                                    ' The count restarts, so the check 5 ticks later comes half a
                                    ' second after objAct.
                                    intTicks = 0
                                    objAct?.Invoke()
                                  ElseIf intTicks = 5 Then
                                    objTimer.Stop()
                                    m_blnInfoShown = Find(Of Panel)(objList, "panInfo").Visible
                                    ' The rows are read before Close. If objAct already closed the
                                    ' dialog, ShowDialog returns and the timer is disposed first,
                                    ' so arrRows stays Nothing.
                                    arrRows = K1SystemListTests.Rows(objList)
                                    objList.Close()
                                  End If
                                End Sub
      objTimer.Start()
      ' ShowDialog runs its own message loop, and the timer's ticks run inside it.
      objList.ShowDialog()
    End Using
    Return arrRows
  End Function

  <Fact>
  Public Sub PickAServer_TheMachinesThatRunTheConnectionManagerAreListedAndPicked()
    StartStub("127.0.0.2")
    StartStub("127.0.0.3")
    Dim objList As New K1ConnectionManagerList(m_strDirectory)
    Dim arrListed() As String = Nothing
    Dim strClicked As String = Nothing

    Assert.Null(ShowList(objList, Sub()
                                    arrListed = K1SystemListTests.Rows(objList)
                                    ' A single click on row 1 only selects it, and ServerName
                                    ' follows the selection. Double-clicking row 0 picks it and
                                    ' closes the list, so ShowList returns Nothing.
                                    K1SystemListTests.ClickRow(objList, 1, False)
                                    strClicked = objList.ServerName
                                    K1SystemListTests.ClickRow(objList, 0, True)
                                  End Sub))
    ' The rows come in whatever order the machines answer, so they are sorted before comparing.
    Assert.Equal({"127.0.0.2", "127.0.0.3"}, arrListed.OrderBy(Function(strServer) strServer))
    Assert.Equal(arrListed(1), strClicked)
    Assert.Equal(arrListed(0), objList.ServerName)
    ' GetDomainMachines lists every computer in the directory, including .4 with no connection
    ' manager.
    Assert.Equal({"127.0.0.2", "127.0.0.3", "127.0.0.4"}, objList.GetDomainMachines().OrderBy(Function(strServer) strServer))
  End Sub

  <Fact>
  Public Sub NoMachinesOrNoneAnswering_TheListStaysEmptyAndTheInfoPanelGoes()
    Dim objList As New K1ConnectionManagerList(m_strDirectory.Replace("ou=Servers", "ou=Empty"), True)
    ' Under ou=Empty there are no machines, so the list stays empty and the info panel goes once
    ' the search ends.
    Assert.Empty(ShowList(objList, Nothing))
    Assert.False(m_blnInfoShown)
    Assert.Empty(objList.GetDomainMachines())

    objList = New K1ConnectionManagerList(m_strDirectory)
    Assert.Empty(ShowList(objList, Nothing))
    Assert.False(m_blnInfoShown)
    Assert.Null(objList.ServerName)
  End Sub

  <Fact>
  Public Sub ADirectoryThatDoesNotAnswer_IsToldToTheUserAndTheListStaysOpenAndEmpty()
    ' A freshly freed port with nothing listening stands for a directory that does not answer.
    Dim objList As New K1ConnectionManagerList("127.0.0.1:" & FreePort() & "/ou=Servers,dc=k1,dc=test")
    Dim strTold As String = Nothing
    Assert.Empty(ShowList(objList, Sub()
                                     Dim objBox As Form = Application.OpenForms.OfType(Of K1UILibrary.K1MessageBox)().First()
                                     strTold = objBox.Controls.Find("lblMessage", True)(0).Text
                                     objBox.Close()
                                   End Sub, Function() Application.OpenForms.OfType(Of K1UILibrary.K1MessageBox)().Any()))
    ' The message ends with a line break followed by "Connection Manager".
    Assert.EndsWith(vbCrLf & "Connection Manager", strTold)
  End Sub

  ''' <summary>
  ''' 127.0.0.2 answers at once; 127.0.0.4 takes the call and answers only after Stop.
  ''' </summary>
  <Fact>
  Public Sub Stop_HidesTheInfoPanelAndLaterAnswersAreNotListed()
    StartStub("127.0.0.2")
    Dim objSlow As New TcpListener(IPAddress.Parse("127.0.0.4"), m_intPort)
    objSlow.Start()
    Dim objCall As Threading.Tasks.Task(Of TcpClient) = objSlow.AcceptTcpClientAsync()
    Dim objList As New K1ConnectionManagerList(m_strDirectory)
    Dim arrShown(1) As Boolean

    ' It is ready only once .4's call is accepted (still unanswered) and .2's row is listed. The
    ' info panel should show before Stop and be hidden after it.
    Dim arrRows() As String = ShowList(objList, Sub()
                                                  arrShown(0) = Find(Of Panel)(objList, "panInfo").Visible
                                                  Find(Of Button)(objList, "btnStop").PerformClick()
                                                  arrShown(1) = Find(Of Panel)(objList, "panInfo").Visible
                                                  ' .4 answers only after Stop, so its "Sales" must
                                                  ' not add a row: only .2 is expected.
                                                  Dim objWriter As New StreamWriter(objCall.Result.GetStream())
                                                  objWriter.WriteLine("Sales")
                                                  objWriter.Flush()
                                                End Sub, Function() objCall.IsCompleted AndAlso K1SystemListTests.Rows(objList).Length = 1)
    ' The accepted call and the listener are closed here because Dispose only kills started
    ' processes.
    objCall.Result.Close()
    objSlow.Stop()
    Assert.Equal({True, False}, arrShown)
    Assert.Equal({"127.0.0.2"}, arrRows)
    Assert.False(m_blnInfoShown)
  End Sub

End Class
