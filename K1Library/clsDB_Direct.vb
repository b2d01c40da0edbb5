Namespace K1Library

  ''' <summary>
  ''' A direct database connection. The program only names the type.
  ''' </summary>
  Public Class clsDB_Direct
  End Class

End Namespace
