Imports System.Drawing.Drawing2D
Imports K1UILibrary

Public Class modUITests

    <Fact>
    Public Sub GetPaintBrushIsSolidOrGradientAndSolidForAnEmptyRectangle()
        ' The Solid type gives a SolidBrush in the first color and ignores the second color and
        ' the gradient mode.
        Using objSolid As Brush = modUI.GetPaintBrush(modUI.BrushType.Solid, New Rectangle(0, 0, 10, 10), Color.Red, Color.Blue, LinearGradientMode.Vertical)
            Assert.Equal(Color.Red, DirectCast(objSolid, SolidBrush).Color)
        End Using
        Using objGradient As Brush = modUI.GetPaintBrush(modUI.BrushType.Gradient, New Rectangle(0, 0, 10, 10), Color.Red, Color.Blue, LinearGradientMode.Vertical)
            Dim objColors() As Color = DirectCast(objGradient, LinearGradientBrush).LinearColors
            ' Compared through ToArgb because Color equality also compares the known-color name,
            ' which colors read back from the brush do not carry.
            Assert.Equal(Color.Red.ToArgb(), objColors(0).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), objColors(1).ToArgb())
        End Using
        ' Even when a gradient is asked for, an empty rectangle yields a SolidBrush.
        Using objEmpty As Brush = modUI.GetPaintBrush(modUI.BrushType.Gradient, Rectangle.Empty, Color.Red, Color.Blue, LinearGradientMode.Vertical)
            Assert.IsType(Of SolidBrush)(objEmpty)
        End Using
    End Sub

    <Fact>
    Public Sub ModifyBrightnessSetsTheAlphaOnly()
        ' A factor of 0.5 sets alpha to 128 and leaves red 10, green 20 and blue 30 unchanged.
        Dim objColor As Color = modUI.ModifyBrightness(Color.FromArgb(10, 20, 30), 0.5)
        Assert.Equal(Color.FromArgb(128, 10, 20, 30), objColor)
        ' Out-of-range factors are clamped: 3 gives alpha 255 and -0.5 gives alpha 0.
        Assert.Equal(255, modUI.ModifyBrightness(Color.Red, 3).A)
        Assert.Equal(0, modUI.ModifyBrightness(Color.Red, -0.5).A)
    End Sub

    <Fact>
    Public Sub FreezeHoldsTheLayoutUntilUnfreeze()
        Using objPanel As New Panel With {.Size = New Size(100, 100)}
            Dim objChild As New Panel With {.Dock = DockStyle.Fill}
            objPanel.Controls.Add(objChild)
            ' While frozen, resizing the panel to 200 by 50 leaves the docked child at 100 by 100,
            ' and unfreezing then applies the pending layout.
            modUI.FreezeControl(objPanel)
            objPanel.Size = New Size(200, 50)
            Assert.Equal(New Size(100, 100), objChild.Size)
            modUI.UnfreezeControl(objPanel)
            Assert.Equal(New Size(200, 50), objChild.Size)
        End Using
    End Sub

End Class
