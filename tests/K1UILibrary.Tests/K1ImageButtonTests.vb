Imports K1UILibrary.WinForms.Common

Public Class K1ImageButtonTests

    ''' <summary>
    ''' Exposes the protected OnKeyDown so the test can press keys straight into the button.
    ''' </summary>
    Private Class KeyButton
        Inherits K1ImageButton
        Public Sub Press(ByVal eKey As Keys)
            Me.OnKeyDown(New KeyEventArgs(eKey))
        End Sub
    End Class

    <Fact>
    Public Sub ClicksByPerformClickAndKeysOnlyWhileEnabled()
        ' The TitleBarClose style supplies an image. PerformClick, Enter and Space each click, but
        ' A does not, which gives three clicks.
        Dim objButton As New KeyButton With {.K1Style = enumButtonStyle.TitleBarClose}
        Dim intClicks As Integer = 0
        AddHandler objButton.Click, Sub() intClicks += 1
        Assert.NotNull(objButton.Image)
        objButton.PerformClick()
        objButton.Press(Keys.Enter)
        objButton.Press(Keys.Space)
        objButton.Press(Keys.A)
        Assert.Equal(3, intClicks)

        ' Once the button is disabled, neither PerformClick nor Enter adds a click.
        objButton.Enabled = False
        Assert.False(objButton.Enabled)
        objButton.PerformClick()
        objButton.Press(Keys.Enter)
        Assert.Equal(3, intClicks)
    End Sub

End Class
