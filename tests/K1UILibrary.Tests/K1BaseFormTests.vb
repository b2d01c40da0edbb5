Imports K1UILibrary
Imports K1UILibrary.WinForms.Forms

''' <summary>
''' A form of the library's kind: content docked to fill, keys and help recorded.
''' </summary>
Friend Class TestForm
    Inherits K1BaseForm

    ''' <summary>
    ''' Content fills the space below the title bar, Keys records each key KeyDownEvent gets, and
    ''' HelpCount counts HelpClicked events.
    ''' </summary>
    Public Content As New Panel With {.Dock = DockStyle.Fill}
    Public Keys As New List(Of Keys)
    Public HelpCount As Integer

    Public Sub New()
        Me.Text = "Test form"
        Me.StartPosition = FormStartPosition.Manual
        Me.Bounds = New Rectangle(50, 50, 300, 200)
        Me.Controls.Add(Content)
    End Sub

    ''' <summary>
    ''' This exposes the base form's title bar so tests can check its text and position.
    ''' </summary>
    Public ReadOnly Property TitleBar() As K1TitleBar
        Get
            Return Me.K1TitleBar1
        End Get
    End Property

    Public Function Button(ByVal strName As String) As Control
        ' It searches all descendants and returns the first match; with no match, indexing the
        ' empty array throws.
        Return Me.Controls.Find(strName, True)(0)
    End Function

    ''' <summary>
    ''' Cursor.Position is set as well as the event arguments, so the form sees the same point
    ''' whether it reads the cursor or the arguments.
    ''' </summary>
    Public Sub Mouse(ByVal intX As Integer, ByVal intY As Integer, ByVal blnDown As Boolean)
        Cursor.Position = Me.PointToScreen(New Point(intX, intY))
        Dim objArgs As New MouseEventArgs(MouseButtons.Left, 1, intX, intY, 0)
        If blnDown Then Me.OnMouseDown(objArgs) Else Me.OnMouseMove(objArgs)
    End Sub

    Public Overrides Sub KeyDownEvent(ByVal sender As Object, ByVal e As KeyEventArgs)
        Keys.Add(e.KeyCode)
    End Sub

    Private Sub OnHelp() Handles Me.HelpClicked
        HelpCount += 1
    End Sub
End Class

Public Class K1BaseFormTests

    <Fact>
    Public Sub ShowsWithTitleBarAboveContentAndPaintsItsBrush()
        Using objForm As New TestForm With {.BrushType = modUI.BrushType.Solid, .ColorOne = Color.Red}
            objForm.Show()
            Application.DoEvents()
            Assert.Equal("Test form", objForm.TitleBar.TitleText)
            Assert.Equal(0, objForm.TitleBar.Top)
            ' The title bar sits at the top and the docked content starts at its bottom edge.
            Assert.Equal(objForm.TitleBar.Bottom, objForm.Content.Top)
            ' The content is hidden so the pixel at (150, 150) comes from the form's own solid red
            ' brush.
            objForm.Content.Visible = False
            Using objBitmap As Bitmap = K1CornerPanelTests.PaintOf(objForm)
                Assert.Equal(Color.Red.ToArgb(), objBitmap.GetPixel(150, 150).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub KeysReachKeyDownEventThroughKeyPreview()
        Using objForm As New TestForm
            Dim objText As New TextBox With {.Dock = DockStyle.Top}
            objForm.Content.Controls.Add(objText)
            objForm.Show()
            objForm.Activate()
            objText.Focus()
            Application.DoEvents()
            ' &H100 is WM_KEYDOWN. It is sent straight to the text box's window target, so the
            ' form only records Escape if key preview passes the key to KeyDownEvent.
            Dim objMessage As Message = Message.Create(objText.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
            objText.WindowTarget.OnMessage(objMessage)
            Assert.Contains(Keys.Escape, objForm.Keys)
        End Using
    End Sub

    <Fact>
    Public Sub AllowSizingDragsTheEdgeAndInvokeCloseClosesFromAnotherThread()
        Dim objForm As New TestForm With {.AllowSizing = True}
        objForm.Show()
        Application.DoEvents()
        ' The press is 2 pixels inside the bottom-right corner, on the sizing edge. Moving 40
        ' right and 20 down grows 300x200 to 340x220.
        objForm.Mouse(objForm.ClientSize.Width - 2, objForm.ClientSize.Height - 2, True)
        objForm.Mouse(objForm.ClientSize.Width + 38, objForm.ClientSize.Height + 18, False)
        Assert.Equal(New Size(340, 220), objForm.Size)
        ' A press in the middle, away from the edges, starts no resize, so moving the mouse leaves
        ' the size at 340x220.
        objForm.Mouse(150, 100, True)
        objForm.Mouse(100, 100, False)
        Assert.Equal(New Size(340, 220), objForm.Size)

        ' InvokeClose is called from another thread. Pump keeps the UI thread's messages running
        ' until the form is disposed, which needs the close to be passed over to the UI thread.
        Dim objThread As New Threading.Thread(AddressOf objForm.InvokeClose)
        objThread.Start()
        objThread.Join()
        K1WizardBaseFormTests.Pump(Function() objForm.IsDisposed)
    End Sub

End Class
