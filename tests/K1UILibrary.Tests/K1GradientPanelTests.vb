Imports K1UILibrary.WinForms.Containers

Public Class K1GradientPanelTests

    <Fact>
    Public Sub PaintsFromBackColorToGradientColorWithTheChosenSides()
        ' Only the top border is switched on, so row 0 shows ControlDark and the left edge does
        ' not.
        Using objPanel As New K1GradientPanel With {.Size = New Size(100, 100), .BackColor = Color.White, .GradientColor = Color.Blue, .BorderStyle = BorderStyle.FixedSingle, .BorderTopVisible = True}
            Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objPanel)
                Assert.Equal(SystemColors.ControlDark.ToArgb(), objBitmap.GetPixel(50, 0).ToArgb())
                Assert.NotEqual(SystemColors.ControlDark.ToArgb(), objBitmap.GetPixel(0, 50).ToArgb())
                ' The gradient runs downward from white BackColor, which is nearly white at row 3,
                ' to blue GradientColor at row 97.
                Assert.True(objBitmap.GetPixel(50, 3).R > 240)
                Assert.True(objBitmap.GetPixel(50, 97).R < 20 AndAlso objBitmap.GetPixel(50, 97).B > 240)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Color1AndColor2PaintTheGreyBlendAndTransparentPaintsNone()
        Using objPanel As New K1GradientPanel With {.Size = New Size(100, 100), .BackColor = Color.White, .Color1 = Color.Red, .Color2 = Color.Blue}
            Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objPanel)
                ' With no GradientColor set, the asserts expect a 200,200,200 grey top row and a
                ' white bottom row, not red or blue.
                Assert.Equal(Color.FromArgb(200, 200, 200).ToArgb(), objBitmap.GetPixel(50, 0).ToArgb())
                Assert.Equal(Color.White.ToArgb(), objBitmap.GetPixel(50, 99).ToArgb())
            End Using
            objPanel.GradientColor = Color.Blue
            ' With Transparent on, painting must still succeed and BackColor then reads as
            ' Color.Transparent.
            objPanel.Transparent = True
            K1CornerPanelTests.PaintOf(objPanel).Dispose()
            Assert.Equal(Color.Transparent, objPanel.BackColor)
        End Using
    End Sub

End Class
