Imports System.Net.Sockets
Imports K1LIC.K1Library.Connection

Namespace K1Architecture

  ''' <summary>
  ''' Tells whether a machine runs the connection manager: it does when a connection manager answers
  ''' there (on the "Port" setting unless the name carries ":port"), with or without systems.
  ''' </summary>
  Public NotInheritable Class ConnectionManagerProbe

    Private Sub New()
    End Sub

    Public Shared Function IsRunning(ByVal strServerName As String) As Boolean
      Try
        ConnectionManager.GetAvailableSystems(strServerName)
        Return True
      Catch objError As SocketException
        Return False
      Catch objError As IOException
        Return False
      End Try
    End Function

  End Class

End Namespace
