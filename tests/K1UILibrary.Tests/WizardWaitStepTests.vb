Imports K1UILibrary.WinForms.Common
Imports K1UILibrary.WinForms.Wizards.CommonSteps

Public Class WizardWaitStepTests

    <Fact>
    Public Sub TakesMessagesIncrementsAndAResetFromAnotherThreadOnTheUIThreadUntilDisposed()
        ' Checks that progress messages, increments and a bar reset raised on a worker thread all
        ' land on the UI thread, and that nothing reaches the step once it is disposed.
        Using objForm As New Form
            Dim objWait As New WizardWaitStep(K1ProgressBar.enumProgressBarType.INCREMENTAL)
            objForm.Controls.Add(objWait)
            objForm.Show()
            ' The child controls are found by their names, so renaming the label or progress bar
            ' in the step breaks this test.
            Dim objLabel As Control = objWait.Controls("lblMessage")
            Dim objBar As K1ProgressBar = CType(objWait.Controls("K1ProgressBar1"), K1ProgressBar)
            Dim colThreads As New List(Of Integer)
            AddHandler objLabel.TextChanged, Sub() colThreads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            Dim objThread As New Threading.Thread(Sub()
                                                      WizardStepBase.RaiseNewProgressMessage(Nothing, "Loading {0}", "rows")
                                                      WizardStepBase.RaiseIncrementMessage(Nothing, 3, "Row 3")
                                                      objWait.ResetProgressBar(Nothing, Color.Red, Color.Blue, 10, 2)
                                                  End Sub)
            objThread.Start()
            ' The condition turns true once the worker thread has exited.
            K1WizardBaseFormTests.Pump(Function() Not objThread.IsAlive)
            Assert.Equal("Row 3", objLabel.Text)
            Assert.NotEmpty(colThreads)
            Assert.All(colThreads, Sub(i) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, i))
            ' Value 3 comes from the single increment of 3 on the incremental bar and stays inside
            ' the reset range of 2 to 10.
            Assert.Equal({3, 2, 10}, {objBar.Value, objBar.Minimum, objBar.Maximum})
            Assert.Equal({Color.Red, Color.Blue}, {objBar.ForeColor, objBar.ForeColor2})

            objWait.Dispose()
            ' Raised after Dispose, so the label must keep "Row 3"; a new text would mean the
            ' disposed step still receives messages.
            WizardStepBase.RaiseNewProgressMessage(Nothing, "After")
            Assert.Equal("Row 3", objLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheMarqueeMovesWhileTheWizardIsDisabled()
        Using objForm As New Form, objWait As New WizardWaitStep()
            objForm.Controls.Add(objWait)
            objForm.Show()
            ' Disabling the form checks that the marquee keeps animating even when its parent is
            ' not enabled.
            objForm.Enabled = False
            Dim objBar As Control = objWait.Controls("K1ProgressBar1")
            Dim colSeen As New HashSet(Of String)
            K1WizardBaseFormTests.Pump(Function()
                                           Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objBar)
                                               ' Samples every fourth pixel on row 5 into one
                                               ' string, so each distinct string is a distinct
                                               ' painted frame.
                                               colSeen.Add(String.Concat(From x In Enumerable.Range(0, objBar.Width \ 4) Select s = objBitmap.GetPixel(x * 4, 5).ToArgb().ToString()))
                                           End Using
                                           ' Three or more distinct frames show that the marquee
                                           ' has moved; until then the pump keeps going.
                                           Return colSeen.Count > 2
                                       End Function)
        End Using
    End Sub

End Class
