Imports System.Net.Sockets

Namespace K1LIC.K1Library.Connection

  ''' <summary>
  ''' Client of the connection manager, which runs on a server (or the gateway) and tells which systems
  ''' it offers. Over TCP the client sends the line "SYSTEMS" and reads one line back: the system names
  ''' separated by tabs, empty when there are none. A server is named "host" or "host:port"; without a
  ''' port the "Port" setting applies. The gateway is the "Gateway" setting. Both are read from the local
  ''' "ConnectionManager" settings file on every call (default: localhost, port 7400).
  ''' </summary>
  Public NotInheritable Class ConnectionManager

    Private Const SETTINGS_NAME As String = "ConnectionManager"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The system the user chose.
    ''' </summary>
    Public Shared Property SystemName As String

    ''' <summary>
    ''' The systems that the gateway offers.
    ''' </summary>
    Public Shared Function GetGatewayAvailableSystems() As String()
      Dim strGateway As String = Global.K1Library.LocalSettings.GetValue(Global.K1Library.LocalSettings.Load(SETTINGS_NAME), "Gateway")
      Return GetAvailableSystems(If(strGateway = "", "localhost", strGateway))
    End Function

    ''' <summary>
    ''' The systems that the connection manager on strServerName offers. Throws (SocketException,
    ''' IOException) when none answers there, so a call also tells whether a machine runs one.
    ''' </summary>
    Public Shared Function GetAvailableSystems(ByVal strServerName As String) As String()
      Dim strPort As String = Global.K1Library.LocalSettings.GetValue(Global.K1Library.LocalSettings.Load(SETTINGS_NAME), "Port")
      Dim arrParts() As String = strServerName.Split(":"c)

      If arrParts.Length > 1 Then strPort = arrParts(1)
      Using objClient As New TcpClient(arrParts(0), If(strPort = "", 7400, CInt(strPort)))
        Dim objReader As New StreamReader(objClient.GetStream())
        Dim objWriter As New StreamWriter(objClient.GetStream())

        objWriter.WriteLine("SYSTEMS")
        objWriter.Flush()
        Dim strAnswer As String = objReader.ReadLine()
        If strAnswer Is Nothing Then Throw New IOException(strServerName & " closed the connection without an answer.")
        Return If(strAnswer = "", New String() {}, strAnswer.Split(ControlChars.Tab))
      End Using
    End Function

  End Class

End Namespace
