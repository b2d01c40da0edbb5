Imports K1UILibrary.WinForms.Containers

Public Class K1CaptionPanelTests

    <Fact>
    Public Sub AnimatedExpandReportsEachStepUntilTheExpandedHeight()
        Using objForm As New Form
            Dim objPanel As New K1CaptionPanel With {.CollapsedSize = New Size(100, 19), .ExpandedSize = New Size(100, 60), .WaitInterval = 5, .UseAnimation = True}
            ' State is set between BeginInit and EndInit, so the panel starts collapsed at height
            ' 19 before it is shown and before the handler is attached.
            objPanel.BeginInit()
            objPanel.State = K1CaptionPanel.enumSTATE.COLLAPSED
            objPanel.EndInit()
            objForm.Controls.Add(objPanel)
            objForm.Show()
            Dim colSteps As New List(Of Integer)
            AddHandler objPanel.NotifyAnimationEvent, Sub(sender, intSize) colSteps.Add(intSize)
            objPanel.State = K1CaptionPanel.enumSTATE.EXPANDED
            ' 100 rounds of DoEvents and 5 ms sleeps give the animation, which waits 5 ms a step,
            ' time to run on the UI thread.
            For intWait As Integer = 1 To 100
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            Next
            Assert.Equal(60, objPanel.Height)
            ' Each event reports a step's increment: together they make 60 - 19 = 41, and more
            ' than one step shows the change was animated.
            Assert.Equal(41, colSteps.Sum())
            Assert.True(colSteps.Count > 1)
        End Using
    End Sub

End Class
