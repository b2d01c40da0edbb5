Imports K1UILibrary.WinForms.Common

''' <summary>K1ProgressBar: shapes drawn for Value, Increment/PerformStep within the range, the animation timer.</summary>
Public Class K1ProgressBarTests

    ' Three 10-pixel shapes fit in 50 pixels (slot 2 + 10 + 2 + 2 spacing = 16 wide, shapes at x 2, 18, 34).
    Private Shared Function NewBar(ByVal eType As K1ProgressBar.enumProgressBarType) As K1ProgressBar
        ' Red ForeColor on a White BackColor lets Lit tell a painted place from an empty one by
        ' exact colour. Height 12 leaves room for the 10-pixel shapes.
        Dim objBar As New K1ProgressBar(eType)
        objBar.ShapeToDraw = K1ProgressBar.enumElementStyle.RECTANGLE
        objBar.ShapeWidth = 10
        objBar.ShapeHeight = 10
        objBar.ShapeSpacing = 2
        objBar.ForeColor = Color.Red
        objBar.BackColor = Color.White
        objBar.Bounds = New Rectangle(0, 0, 50, 12)
        Return objBar
    End Function

    ' Which of the three shape places are painted in ForeColor, e.g. "110".
    Private Shared Function Lit(ByVal objBar As K1ProgressBar) As String
        Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objBar)
            ' Samples the centre of each shape (2+5, 18+5 and 34+5) at y=5, halfway down a
            ' 10-pixel shape. Only exact red counts as lit, so a blended colour reads as 0.
            Return String.Concat(From x In {7, 23, 39} Select If(objBitmap.GetPixel(x, 5).ToArgb() = Color.Red.ToArgb(), "1", "0"))
        End Using
    End Function

    ' Runs the message loop for intMilliseconds and returns each picture of the bar that differs from the one before.
    Private Shared Function Pump(ByVal objBar As K1ProgressBar, ByVal intMilliseconds As Integer, Optional ByVal strUntil As String = Nothing) As String
        ' Every pass records the picture only when it differs from the last one, so "000 100 010"
        ' traces the changes. The loop stops at the deadline or as soon as the record ends with
        ' strUntil.
        Dim strSeen As String = ""
        Dim objEnd As DateTime = DateTime.Now.AddMilliseconds(intMilliseconds)
        Do Until DateTime.Now > objEnd OrElse (strUntil IsNot Nothing AndAlso strSeen.EndsWith(strUntil))
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            If Not strSeen.EndsWith(Lit(objBar)) Then strSeen &= " " & Lit(objBar)
        Loop
        Return strSeen.Trim()
    End Function

    <Fact>
    Public Sub IncrementalBarDrawsOneShapePerStep()
        Using objBar As K1ProgressBar = NewBar(K1ProgressBar.enumProgressBarType.INCREMENTAL)
            ' A new incremental bar paints nothing, and each PerformStep lights one more place
            ' from the left.
            Assert.Equal("000", Lit(objBar))
            objBar.PerformStep()
            objBar.PerformStep()
            Assert.Equal("110", Lit(objBar))
        End Using
    End Sub

    <Fact>
    Public Sub IncrementalSquaresAndTheGradientShowOnlyTheFirstValuePlaces()
        Using objBar As K1ProgressBar = NewBar(K1ProgressBar.enumProgressBarType.INCREMENTAL)
            objBar.ShapeToDraw = K1ProgressBar.enumElementStyle.SQUARE
            objBar.Value = 1
            Assert.Equal("100", Lit(objBar))
            ' ForeColor2 is also red, so the gradient stays pure red and Lit can still read the
            ' lit places.
            objBar.ForeColor2 = Color.Red
            objBar.UseGradientBlend = True
            objBar.Value = 2
            Assert.Equal("110", Lit(objBar))
        End Using
    End Sub

    <Fact>
    Public Sub CirclesTakeTheForeColorAndRightToLeftFillsFromTheRight()
        Using objBar As K1ProgressBar = NewBar(K1ProgressBar.enumProgressBarType.INCREMENTAL)
            ' A circle is filled in ForeColor, and the probe at its centre falls inside it.
            ' RIGHT_TO_LEFT puts the same value in the last place.
            objBar.ShapeToDraw = K1ProgressBar.enumElementStyle.CIRCLE
            objBar.Value = 1
            Assert.Equal("100", Lit(objBar))
            objBar.Motion = K1ProgressBar.enumDirectionType.RIGHT_TO_LEFT
            Assert.Equal("001", Lit(objBar))
        End Using
    End Sub

    <Fact>
    Public Sub StepAndIncrementStayWithinTheRange()
        Using objBar As New K1ProgressBar()
            objBar.Minimum = 2
            objBar.Maximum = 10
            objBar.Value = 4
            ' Setting Step does not move the value.
            objBar.Step = 3
            Assert.Equal(4, objBar.Value)
            objBar.PerformStep()
            ' In range 2–10 with step 3, 4 becomes 7. The next step reaches 10, and Increment(1)
            ' would give 11 but stops at Maximum.
            Assert.Equal(7, objBar.Value)
            objBar.PerformStep()
            objBar.Increment(1)
            Assert.Equal(10, objBar.Value)
            ' 10 − 20 would be −10, so the value stops at Minimum 2.
            objBar.Increment(-20, "back")
            Assert.Equal(2, objBar.Value)
            ' Both calls leave the value at their first argument: 5, then 0 even after
            ' Increment(2).
            objBar.InitColoredProgressBar(5, 8, False)
            Assert.Equal(5, objBar.Value)
            objBar.Increment(2)
            objBar.InitColoredProgressBar(0, 8, True)
            Assert.Equal(0, objBar.Value)
        End Using
    End Sub

    <Fact>
    Public Sub TimerMovesTheShapeLoopsAndStops()
        Using objForm As New Form(), objBar As K1ProgressBar = NewBar(K1ProgressBar.enumProgressBarType.PROGRESSIVE)
            ' The bar sits on a shown form so its timer can tick while Pump runs the message loop.
            objForm.Controls.Add(objBar)
            objForm.Show()
            objBar.CycleSpeed = 100
            Assert.Equal("000", Lit(objBar))
            objBar.StartTimer()
            ' The shape goes to the last place, then starts again from the first.
            Assert.EndsWith("011 100", Pump(objBar, 5000, "011 100"))
            objBar.StopTimer()
            Dim strStopped As String = Lit(objBar)
            ' After StopTimer the picture stays the same for 400 ms.
            Assert.Equal(strStopped, Pump(objBar, 400))
            ' Disabling a stopped bar leaves it stopped.
            objBar.Enabled = False
            Assert.Equal(strStopped, Pump(objBar, 400))
        End Using
    End Sub

End Class
