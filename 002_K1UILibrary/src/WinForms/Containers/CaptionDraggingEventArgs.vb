' Event data holding an X and a Y integer, each a plain read-write property over its own field;
' both constructors leave them at 0.
Namespace WinForms.Containers
Public Class CaptionDraggingEventArgs
  Inherits EventArgs

  Private m_intY As Integer
  Private m_intX As Integer

  Public Sub New()

  End Sub

  Public Sub New(ByVal width As Integer, ByVal height As Integer)

  End Sub

  Public Property Y() As Integer
    Get
      Return m_intY
    End Get
    Set(ByVal value As Integer)
      m_intY = value
    End Set
  End Property

  Public Property X() As Integer
    Get
      Return m_intX
    End Get
    Set(ByVal value As Integer)
      m_intX = value
    End Set
  End Property
End Class
End Namespace
