''' <summary>
''' Button that grows its font by two size units while the pointer is over it, saving the old font
''' on enter and restoring it on leave, disposing the enlarged one.
''' </summary>
Public Class clsButton
    Inherits System.Windows.Forms.Button

    Private m_objFont As Font

    Protected Overloads Overrides Sub OnMouseEnter(ByVal eventargs As EventArgs)
      m_objFont = Me.Font
      Me.Font = New Font(Me.Font.Name, Me.Font.Size + 2)
      MyBase.OnMouseEnter(eventargs)
    End Sub

    Protected Overloads Overrides Sub OnMouseLeave(ByVal eventargs As EventArgs)
      Dim objHoverFont As Font = Me.Font
      Me.Font = m_objFont
      objHoverFont.Dispose()
        MyBase.OnMouseLeave(eventargs)
    End Sub
End Class
