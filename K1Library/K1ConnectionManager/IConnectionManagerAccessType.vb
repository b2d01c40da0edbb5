Namespace K1Library.K1ConnectionManager

  ''' <summary>
  ''' How a client reaches the connection manager: straight at a given server, or through the gateway.
  ''' Direct is 0, so a caller that gives a server and no access type asks that server.
  ''' </summary>
  Public Enum IConnectionManagerAccessType
    Direct = 0
    Gateway = 1
  End Enum

End Namespace
