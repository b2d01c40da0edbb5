Namespace K1Library.FrameworkCollections

  ''' <summary>
  ''' The library's typed list: the List(Of T) members (Add, Insert, Remove, RemoveAt, RemoveRange,
  ''' IndexOf, Contains, Count, Clear, the indexer) and LINQ over it.
  ''' </summary>
  Public Class K1Collection(Of T)
    Inherits List(Of T)
  End Class

End Namespace
