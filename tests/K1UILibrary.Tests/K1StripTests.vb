Imports K1UILibrary.WinForms.Common
Imports K1UILibrary.WinForms.Renderers

Public Class K1StripTests

    <Fact>
    Public Sub ToolStripAndMenuStripPaintTheirThreeColourGradient()
        Using objForm As New Form With {.Size = New Size(300, 200)}
            Dim objTool As New K1ToolStrip With {.ColorBegin = Color.Blue, .ColorMiddle = Color.Blue, .ColorEnd = Color.Red}
            Dim objMenu As New K1MenuStrip With {.ColorBegin = Color.Blue, .ColorMiddle = Color.Green, .ColorEnd = Color.Red}
            objForm.Controls.Add(objTool)
            objForm.Controls.Add(objMenu)
            objForm.Show()
            ' DoEvents lets the shown form create its handles and lay out the strips before their
            ' paint is captured.
            Application.DoEvents()
            Assert.IsType(Of K1Renderer)(objMenu.Renderer)
            Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objTool)
                Assert.True(objBitmap.GetPixel(150, 1).B > 200 AndAlso objBitmap.GetPixel(150, objTool.Height - 3).R > 200)
            End Using
            Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objMenu)
                ' The menu strip's left edge must be mostly red and its right edge mostly blue,
                ' the reverse of its ColorBegin/ColorEnd order.
                Assert.True(objBitmap.GetPixel(2, 10).R > 200 AndAlso objBitmap.GetPixel(objMenu.Width - 3, 10).B > 200)
            End Using
        End Using
    End Sub

End Class
