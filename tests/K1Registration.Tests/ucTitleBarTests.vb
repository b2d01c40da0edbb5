Imports K1Registration

Public Class ucTitleBarTests

  ''' <summary>
  ''' This goes down through the child at the point at each level, turning the point into each
  ''' child's coordinates by way of screen coordinates. It returns the deepest control there, the
  ''' one a click would reach.
  ''' </summary>
  Private Function ControlAt(ByVal objRoot As Control, ByVal ptAt As Point) As Control
    Dim objChild As Control = objRoot.GetChildAtPoint(ptAt)
    If objChild Is Nothing Then Return objRoot
    Return ControlAt(objChild, objChild.PointToClient(objRoot.PointToScreen(ptAt)))
  End Function

  <Fact>
  Public Sub TitleBar_ShowsTheTitleSyncsTheCaptionDragsAndRaisesItsButtons()
    Dim blnClosed As Boolean

    Using frmHost As New Form With {.ClientSize = New Size(480, 100), .StartPosition = FormStartPosition.Manual, .Location = New Point(50, 50)}
      Dim ucTitle As New ucTitleBar With {.Dock = DockStyle.Top, .UseMinimize = True}
      AddHandler ucTitle.CloseClicked, Sub() blnClosed = True
      frmHost.Controls.Add(ucTitle)
      frmHost.Show()
      Application.DoEvents()

      ucTitle.Title = "My Title"
      Assert.Equal("My Title", frmHost.Text)
      ' (100, 10) lies on the title label and not on a button.
      Assert.Same(ucTitle.lblTitle, ControlAt(ucTitle, New Point(100, 10)))
      For Each objButton As PictureBox In {ucTitle.picMinimize, ucTitle.picMaximize, ucTitle.picHelp, ucTitle.picClose}
        ' Each button's centre is turned into ucTitle coordinates, so the check proves that no
        ' other control covers that button at its centre.
        Dim ptCentre As Point = ucTitle.PointToClient(objButton.PointToScreen(New Point(objButton.Width \ 2, objButton.Height \ 2)))
        Assert.Same(objButton, ControlAt(ucTitle, ptCentre))
      Next

      ' A left-button drag on the title label, from (5, 5) to (25, 15), is an offset of (20, 10).
      ' It moves the form from (50, 50) to (70, 60).
      Raise(ucTitle.lblTitle, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
      Raise(ucTitle.lblTitle, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 25, 15, 0))
      Assert.Equal(New Point(70, 60), frmHost.Location)

      Raise(ucTitle.picClose, "OnClick", EventArgs.Empty)
      Assert.True(blnClosed)
    End Using
  End Sub

  <Fact>
  Public Sub Button_GrowsItsFontWhileTheMouseIsOver()
    Using btnHover As New clsButton With {.Font = New Font("Arial", 9)}
      Raise(btnHover, "OnMouseEnter", EventArgs.Empty)
      ' The 9-point font grows to 11 while the mouse is over the button and goes back to 9 when it
      ' leaves.
      Assert.Equal(11.0F, btnHover.Font.Size)
      Raise(btnHover, "OnMouseLeave", EventArgs.Empty)
      Assert.Equal(9.0F, btnHover.Font.Size)
    End Using
  End Sub

End Class
