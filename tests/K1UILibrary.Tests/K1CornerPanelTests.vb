Imports System.Drawing.Drawing2D
Imports K1UILibrary
Imports K1UILibrary.WinForms.Containers

Public Class K1CornerPanelTests

    ''' <summary>
    ''' Renders the control's own painting into a new bitmap the size of the control through
    ''' DrawToBitmap, so pixels can be checked without reading the screen. The caller owns the
    ''' bitmap and must dispose it. The gradient panel and progress bar tests use it too.
    ''' </summary>
    Friend Shared Function PaintOf(ByVal objControl As Control) As Bitmap
        Dim objBitmap As New Bitmap(objControl.Width, objControl.Height)
        objControl.DrawToBitmap(objBitmap, New Rectangle(Point.Empty, objBitmap.Size))
        Return objBitmap
    End Function

    <Fact>
    Public Sub CutsAThirdOfTheWidthFillsWithTheGradientAndDrawsTheBorder()
        Using objForm As New Form
            Dim objPanel As New K1CornerPanel With {.Size = New Size(120, 90), .BrushType = modUI.BrushType.Gradient, .GradientDirection = LinearGradientMode.Vertical, .ColourOne = Color.Blue, .ColourTwo = Color.Yellow, .BorderColour = Color.Red}
            ' The panel is put on a shown form and the message loop is pumped so that its Region
            ' exists before it is probed.
            objForm.Controls.Add(objPanel)
            objForm.Show()
            Application.DoEvents()
            ' A third of the 120-pixel width is 40 pixels. So (30,2) lies in the cut-off top-left
            ' corner and (50,2) lies just past it. (2,80) shows that the lower left is cut as
            ' well.
            Assert.False(objPanel.Region.IsVisible(30, 2))
            Assert.True(objPanel.Region.IsVisible(50, 2))
            Assert.False(objPanel.Region.IsVisible(2, 80))
            Using objBitmap As Bitmap = PaintOf(objPanel)
                ' Row 1 at x=60 is on the red border. Below it, the vertical gradient starts blue
                ' near the top (row 5) and ends yellow near the bottom (row 85).
                Assert.Equal(Color.Red.ToArgb(), objBitmap.GetPixel(60, 1).ToArgb())
                Assert.True(objBitmap.GetPixel(60, 5).B > 200 AndAlso objBitmap.GetPixel(60, 5).R < 50)
                Assert.True(objBitmap.GetPixel(60, 85).R > 200 AndAlso objBitmap.GetPixel(60, 85).B < 50)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SolidWithABorderCutsAQuarterAndDefaultOrEmptySizesBuildTheirShape()
        Using objPanel As New K1CornerPanel With {.BorderStyle = BorderStyle.FixedSingle, .Size = New Size(120, 90), .ColourOne = Color.Green, .ColourTwo = Color.Yellow}
            ' With a FixedSingle border the cut is a quarter of 120, which is 30 pixels, so (35,2)
            ' is already inside the shape.
            Assert.True(objPanel.Region.IsVisible(35, 2))
            Using objBitmap As Bitmap = PaintOf(objPanel)
                ' BrushType is not set here, so the gradient is not used and top and bottom both
                ' come out in ColourOne rather than yellow ColourTwo.
                Assert.Equal(Color.Green.ToArgb(), objBitmap.GetPixel(60, 10).ToArgb())
                Assert.Equal(Color.Green.ToArgb(), objBitmap.GetPixel(60, 80).ToArgb())
            End Using
        End Using
        Using objPanel As New K1CornerPanel With {.BorderColour = Color.Red}
            ' A panel left at its default size still gets a corner cut. Painting it must succeed,
            ' and a gradient panel resized to Size.Empty must still build a region.
            Assert.False(objPanel.Region.IsVisible(2, 2))
            PaintOf(objPanel).Dispose()
            objPanel.BrushType = modUI.BrushType.Gradient
            objPanel.Size = Size.Empty
            Assert.False(objPanel.Region.IsVisible(0, 0))
        End Using
    End Sub

End Class
