' STAND-IN: a small replacement for the connection-manager server, which this project does not have.
' It answers K1Library's ConnectionManager client from the list of systems it is started with:
'
'   mono ConnectionManagerStub.exe [address:]port [system ...]
'
' It listens on the loopback address unless an address is given (port 0 takes a free port), prints
' "listening on address:port" once it listens, and then answers each connection in turn: to the line
' "SYSTEMS" it writes one line, the systems separated by tabs. It runs until it is killed.
Module modConnectionManagerStub

    Sub Main(ByVal arrArgs() As String)
        Dim arrEndPoint() As String = arrArgs(0).Split(":"c)
        Dim objAddress As IPAddress = If(arrEndPoint.Length > 1, IPAddress.Parse(arrEndPoint(0)), IPAddress.Loopback)
        Dim objListener As New TcpListener(objAddress, CInt(arrEndPoint(arrEndPoint.Length - 1)))
        Dim strSystems As String = String.Join(ControlChars.Tab, arrArgs, 1, arrArgs.Length - 1)

        objListener.Start()
        Console.WriteLine("listening on " & objListener.LocalEndpoint.ToString())
        Do
            Using objClient As TcpClient = objListener.AcceptTcpClient()
                Dim objReader As New StreamReader(objClient.GetStream())
                Dim objWriter As New StreamWriter(objClient.GetStream())

                Try
                    If objReader.ReadLine() = "SYSTEMS" Then
                        objWriter.WriteLine(strSystems)
                        objWriter.Flush()
                    End If
                Catch objError As IOException
                    ' A client that drops the connection gets no answer; the next one does.
                End Try
            End Using
        Loop
    End Sub

End Module
