' Event data pairing the old and new ucDirectionButton.DirectionStyles of a direction change. The
' two-argument constructor fills both, while the parameterless one leaves each at the enum's zero
' value, and both stay writable.
Namespace WinForms.Containers
Public Class ChangeDirectionEventArgs
  Inherits System.EventArgs

  Private newStyle As ucDirectionButton.DirectionStyles
  Private oldStyle As ucDirectionButton.DirectionStyles

  Public Sub New()

  End Sub

  Public Sub New(ByVal oldStyle As ucDirectionButton.DirectionStyles, ByVal newStyle As ucDirectionButton.DirectionStyles)
    Me.oldStyle = oldStyle
    Me.newStyle = newStyle
  End Sub

  ''' <summary>
  ''' The name is in brackets because New is a keyword; callers read it as e.New.
  ''' </summary>
  Public Property [New]() As ucDirectionButton.DirectionStyles

    Get
      Return newStyle
    End Get
    Set(ByVal Value As ucDirectionButton.DirectionStyles)
      newStyle = Value
    End Set
  End Property

  Public Property Old() As ucDirectionButton.DirectionStyles

    Get
      Return oldStyle
    End Get
    Set(ByVal Value As ucDirectionButton.DirectionStyles)
      oldStyle = Value
    End Set
  End Property
End Class
End Namespace
