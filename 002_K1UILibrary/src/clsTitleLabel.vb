Public Class clsTitleLabel
    Inherits System.Windows.Forms.Label

    ' This class was designed to allow the user to be able to move the titlebar with the form as well as double click
    'to maximize and normalize once the form is shown.  Because the titlebar contains a label, we implemented this
    'derrived label control so we can handle the mouse business and capture the double-click event

    Public Event SuperDoubleClick()
    ''' <summary>
    ''' A non-client double-click is swallowed here and raised as SuperDoubleClick instead, so the
    ''' base label never gets its own handling of it.
    ''' </summary>
    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_NCLBUTTONDBLCLK As Int32 = &HA3
        Select Case m.Msg
            Case WM_NCLBUTTONDBLCLK
                RaiseEvent SuperDoubleClick()
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub
End Class
