Public Class clsTitleLabel
    Inherits System.Windows.Forms.Label

    ' This class was designed to allow the user to be able to move the titlebar with the form as well as double click
    'to maximize and normalize once the form is shown.  Because the titlebar contains a label, we implemented this
    'derrived label control so we can handle the mouse business and capture the double-click event

    Public Event SuperDoubleClick()
    ''' <summary>
    ''' A non-client double-click is swallowed here and raised as SuperDoubleClick instead, so the
    ''' base label never gets its own handling of it. A label has no non-client area under Mono,
    ''' so the client double-click is taken the same way.
    ''' </summary>
    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_NCLBUTTONDBLCLK As Int32 = &HA3
        Const WM_LBUTTONDBLCLK As Int32 = &H203
        Select Case m.Msg
            Case WM_NCLBUTTONDBLCLK, WM_LBUTTONDBLCLK
                RaiseEvent SuperDoubleClick()
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub
End Class
