''' <summary>
''' Typed list of clsStep built on CollectionBase: Add, Insert, Remove and the indexer setter all go
''' through the inner List, which calls the OnInsert, OnSet and OnValidate hooks, and each hook runs
''' AssertValidType, so a non-clsStep value, Nothing included, raises ArgumentException before the
''' list changes. Add returns the new index, e.g. 0 for the first step; IndexOf and Contains compare
''' by reference, since clsStep does not override Equals.
''' </summary>
Public Class clsStepCollection
  Inherits System.Collections.CollectionBase
  Public Sub New()
  End Sub
  Default Public Property Item(ByVal index As Integer) As clsStep
    Get
      Return Me.List.Item(index)
    End Get
    Set(ByVal value As clsStep)
      Me.List.Item(index) = value
    End Set
  End Property

  Protected Overrides Sub OnInsert(ByVal index As Integer, _
ByVal value As Object)
    AssertValidType(value)
    MyBase.OnInsert(index, value)
  End Sub
  Protected Overrides Sub OnSet(ByVal index As Integer, _
      ByVal oldValue As Object, ByVal newValue As Object)
    AssertValidType(newValue)
        MyBase.OnSet(index, oldValue, newValue)
  End Sub
  Protected Overrides Sub OnValidate(ByVal value As Object)
    AssertValidType(value)
    MyBase.OnValidate(value)
  End Sub
  Public Function Add(ByVal value As clsStep) As Integer
    Return Me.List.Add(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As clsStep)
    Me.List.Insert(index, value)
  End Sub
  Public Function IndexOf(ByVal value As clsStep) As Integer
    Return Me.List.IndexOf(value)
  End Function
  Public Function Contains(ByVal value As clsStep) As Boolean
    Return Me.List.Contains(value)
  End Function
  Public Sub Remove(ByVal value As clsStep)
    Me.List.Remove(value)
  End Sub
  Public Sub CopyTo(ByVal array() As clsStep, ByVal index As Integer)
    Me.List.CopyTo(array, index)
  End Sub
  Private Sub AssertValidType(ByVal value As Object)
    If (TypeOf value Is clsStep) = False Then
      Throw New ArgumentException("value")
    End If
  End Sub

End Class
