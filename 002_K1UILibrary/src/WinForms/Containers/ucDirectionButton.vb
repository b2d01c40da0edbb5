Namespace WinForms.Containers
''' <summary>
''' Home of the arrow directions that ChangeDirectionEventArgs carries; only the enum is used.
''' </summary>
Public NotInheritable Class ucDirectionButton

  Public Enum DirectionStyles
    Up
    Down
    Left
    Right
  End Enum

  Private Sub New()
  End Sub
End Class
End Namespace
