Namespace K1Library.Licensing

  Public NotInheritable Class License

    ''' <summary>
    ''' True once the drop-dead date has passed.
    ''' </summary>
    Public Shared Function HasExpired(ByVal dtDropDeadDate As Date) As Boolean
      Return Date.Today > dtDropDeadDate.Date
    End Function

  End Class

End Namespace
