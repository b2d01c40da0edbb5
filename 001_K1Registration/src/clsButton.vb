Public Class clsButton
    Inherits System.Windows.Forms.Button

    Protected Overloads Overrides Sub OnMouseEnter(ByVal eventargs As EventArgs)
      Me.Font = New Font(Me.Font.Name, Me.Font.Size + 2)
      MyBase.OnMouseEnter(eventargs)
    End Sub

    Protected Overloads Overrides Sub OnMouseLeave(ByVal eventargs As EventArgs)
      Me.Font = New Font(Me.Font.Name, Me.Font.Size - 2)
        MyBase.OnMouseLeave(eventargs)
    End Sub
End Class
