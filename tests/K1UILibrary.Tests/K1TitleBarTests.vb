''' <summary>
''' Drives the title bar of a shown test form and checks that its actions land on the owning form.
''' Maximise fills the screen's working area and swaps the Maximize button for Normalize, and
''' restore returns to bounds 50,50,300×200. Help is counted only while HelpButton is set. Close is
''' ignored while EnableClose is False and disposes the form once it is set again. Title text is
''' mirrored into the form's Text. The second test raises OnDoubleClick on the bar twice and expects
''' maximise and then restore. Each form is shown and DoEvents is pumped before the bar is used.
''' </summary>
Public Class K1TitleBarTests

    <Fact>
    Public Sub ButtonsActOnTheForm()
        Using objForm As New TestForm With {.HelpButton = True}
            objForm.Show()
            Application.DoEvents()
            Dim objBar As K1UILibrary.K1TitleBar = objForm.TitleBar
            Assert.False(objForm.Button("btnNormalize").Visible)

            objBar.PerformMaximizeClick()
            Assert.Equal(Screen.FromControl(objForm).WorkingArea, objForm.Bounds)
            Assert.True(objForm.Button("btnNormalize").Visible)
            Assert.False(objForm.Button("btnMaximize").Visible)
            objBar.PerformNormalizeClick()
            Assert.Equal(New Rectangle(50, 50, 300, 200), objForm.Bounds)
            Assert.True(objForm.Button("btnMaximize").Visible)

            DirectCast(objForm.Button("btnHelp"), K1UILibrary.WinForms.Common.K1ImageButton).PerformClick()
            Assert.Equal(1, objForm.HelpCount)
            objForm.HelpButton = False
            objBar.PerformHelpClick()
            Assert.Equal(1, objForm.HelpCount)

            objBar.TitleLocation = K1UILibrary.K1TitleBar.enumTitleLocation.MIDDLE
            objBar.TitleText = "Renamed"
            Assert.Equal("Renamed", objForm.Text)

            objBar.EnableClose = False
            objBar.PerformCloseClick()
            Assert.False(objForm.IsDisposed)
            objBar.EnableClose = True
            objBar.InvokePerformClick(DirectCast(objForm.Button("btnClose"), K1UILibrary.WinForms.Common.K1ImageButton))
            Application.DoEvents()
            Assert.True(objForm.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClicksOnTheBarMaximiseAndRestore()
        Using objForm As New TestForm
            objForm.Show()
            Application.DoEvents()
            ' Under Mono the bar gets the double-click on the title, which is disabled while maximised.
            Press(objForm.TitleBar, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(Screen.FromControl(objForm).WorkingArea, objForm.Bounds)
            Press(objForm.TitleBar, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(New Rectangle(50, 50, 300, 200), objForm.Bounds)
        End Using
    End Sub

End Class
