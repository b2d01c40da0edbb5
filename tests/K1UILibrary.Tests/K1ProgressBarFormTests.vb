Imports K1UILibrary.WinForms.Forms

Public Class K1ProgressBarFormTests

    <Fact>
    Public Sub ShowsTextAndStepsAndItsCancelButtonRaisesCancelClickedAndCloses()
        Dim intCancels As Integer
        ' True shows the cancel button. With a maximum of 50, two steps give 20, so each step adds
        ' 10 here.
        Using objForm As New K1ProgressBarForm(True)
            AddHandler objForm.CancelClicked, Sub() intCancels += 1
            objForm.SetText("Copying files")
            objForm.SetMaximum(50)
            objForm.Show()
            Application.DoEvents()
            Dim objCancel = Find(Of Button)(objForm, "btnCancel")
            Assert.True(objForm.IsLoaded)
            Assert.Equal("Copying files", Find(Of Label)(objForm, "Label1").Text)
            ' The button must lie inside the client area and to the right of the bar.
            Assert.True(objCancel.Visible AndAlso objForm.ClientRectangle.Contains(objCancel.Bounds))
            Assert.True(objCancel.Left >= Find(Of ProgressBar)(objForm, "K1ProgressBar1").Right)
            objForm.PerformStep()
            objForm.PerformStep()
            Assert.Equal(20, objForm.ProgressBarValue)
            objForm.ResetValue()
            Assert.Equal(0, objForm.ProgressBarValue)
            ' Clicking raises CancelClicked once and hides the form.
            objCancel.PerformClick()
            Application.DoEvents()
            Assert.Equal(1, intCancels)
            Assert.False(objForm.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub EscapeOrPerformCancelDoTheSameWithoutTheButton(ByVal blnEscape As Boolean)
        Dim intCancels As Integer
        ' False hides the cancel button. Escape, sent through the protected OnKeyDown, or
        ' PerformCancel must act like the button.
        Using objForm As New K1ProgressBarForm(False)
            AddHandler objForm.CancelClicked, Sub() intCancels += 1
            objForm.Show()
            Application.DoEvents()
            Assert.False(Find(Of Button)(objForm, "btnCancel").Visible)
            If blnEscape Then Press(objForm, "OnKeyDown", New KeyEventArgs(Keys.Escape)) Else objForm.PerformCancel()
            Application.DoEvents()
            Assert.Equal(1, intCancels)
            Assert.False(objForm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AValueOutOfRangeIsRefusedAndTheBarKeepsItsValue()
        Using objForm As New K1ProgressBarForm(False)
            objForm.SetMaximum(10)
            objForm.ProgressBarValue = 4
            ' Values outside the range 0 to 10 throw, and the bar keeps 4.
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() objForm.ProgressBarValue = 11)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() objForm.ProgressBarValue = -1)
            Assert.Equal(4, objForm.ProgressBarValue)
        End Using
    End Sub
End Class
