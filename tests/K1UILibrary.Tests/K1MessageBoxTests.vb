Imports K1UILibrary

Public Class K1MessageBoxTests

    ''' <summary>
    ''' Every button name the box may show, in the order VisibleButtons joins them, so expected
    ''' strings follow this order.
    ''' </summary>
    Private Shared ReadOnly s_strButtons() As String = {"btnOK", "btnYes", "btnNo", "btnCancel", "btnClose"}

    ''' <summary>
    ''' Runs objShow (which shows a box modally) and objAct on the box once it is on screen.
    ''' </summary>
    Private Shared Function WithBox(Of T)(ByVal objShow As Func(Of T), ByVal objAct As Action(Of K1MessageBox)) As T
        ' The modal call blocks, but this WinForms timer still ticks inside its message loop. The
        ' first tick that finds a visible box stops the timer, so objAct runs once, and objAct
        ' must close the box for objShow to return.
        Using objTimer As New Timer With {.Interval = 200}
            AddHandler objTimer.Tick, Sub()
                                          Dim objBox As K1MessageBox = Application.OpenForms.OfType(Of K1MessageBox)().FirstOrDefault()
                                          If objBox IsNot Nothing AndAlso objBox.Visible Then
                                              objTimer.Stop()
                                              objAct(objBox)
                                          End If
                                      End Sub
            objTimer.Start()
            Return objShow()
        End Using
    End Function

    Private Shared Function VisibleButtons(ByVal objBox As Form) As String
        ' Joins the names of the buttons on show, for example "btnYes,btnNo" for YESNO.
        Return String.Join(",", s_strButtons.Where(Function(strName) Find(Of Control)(objBox, strName).Visible))
    End Function

    <Theory>
    <InlineData(K1MessageBox.enumMsgType.OK, "btnOK", "btnOK", K1MessageBox.enumMsgResult.OK)>
    <InlineData(K1MessageBox.enumMsgType.OKCANCEL, "btnOK,btnCancel", "btnCancel", K1MessageBox.enumMsgResult.CANCEL)>
    <InlineData(K1MessageBox.enumMsgType.YESNO, "btnYes,btnNo", "btnYes", K1MessageBox.enumMsgResult.YES)>
    <InlineData(K1MessageBox.enumMsgType.YESNO, "btnYes,btnNo", "btnNo", K1MessageBox.enumMsgResult.NO)>
    <InlineData(K1MessageBox.enumMsgType.YESNOCANCEL, "btnYes,btnNo,btnCancel", "btnCancel", K1MessageBox.enumMsgResult.CANCEL)>
    <InlineData(K1MessageBox.enumMsgType.CLOSE, "btnClose", "btnClose", K1MessageBox.enumMsgResult.CLOSE)>
    Public Sub K1MsgBoxShowsTheTypesButtonsAndReturnsThePressedOne(ByVal eType As K1MessageBox.enumMsgType, ByVal strVisible As String, ByVal strPress As String, ByVal eExpected As K1MessageBox.enumMsgResult)
        Dim strSeen As String = Nothing
        Dim eResult = WithBox(Function() modUI.K1MsgBox("Question?", eType),
                              Sub(objBox)
                                  strSeen = VisibleButtons(objBox)
                                  DirectCast(Find(Of Control)(objBox, strPress), Button).PerformClick()
                              End Sub)
        Assert.Equal(strVisible, strSeen)
        Assert.Equal(eExpected, eResult)
    End Sub

    <Fact>
    Public Sub ProcessExceptionShowsAnErrorBoxWithOKOnly()
        Dim strSeen As String = Nothing
        Dim strText As String = Nothing
        WithBox(Function()
                    ' The asserts expect the exception message and then the context on a second
                    ' line. The 0 only gives the lambda the return value Func needs.
                    modUI.ProcessException(New InvalidOperationException("Broken"), "While testing")
                    Return 0
                End Function,
                Sub(objBox)
                    strSeen = VisibleButtons(objBox)
                    strText = Find(Of Control)(objBox, "lblMessage").Text
                    ' The only visible button is OK, and clicking the form's AcceptButton must
                    ' close the box.
                    DirectCast(objBox.AcceptButton, Button).PerformClick()
                End Sub)
        Assert.Equal("btnOK", strSeen)
        Assert.Equal("Broken" & vbCrLf & "While testing", strText)
    End Sub

    <Fact>
    Public Sub AMessageOfFourLinesShowsWhole()
        Dim strText As String = String.Join(vbCrLf, {"One", "Two", "Three", "Four"})
        Dim intNeeded, intShown As Integer
        WithBox(Function() modUI.K1MsgBox(strText),
                Sub(objBox)
                    Dim objLabel As Control = Find(Of Control)(objBox, "lblMessage")
                    ' intNeeded is the word-wrapped height of the four lines at the label's width.
                    ' intShown is the part of the label that fits inside its parent. The test
                    ' requires that no line be clipped.
                    intNeeded = TextRenderer.MeasureText(strText, objLabel.Font, objLabel.Size, TextFormatFlags.WordBreak).Height
                    intShown = Math.Min(objLabel.Height, objLabel.Parent.ClientSize.Height - objLabel.Top)
                    objBox.Close()
                End Sub)
        Assert.InRange(intNeeded, 1, intShown)
    End Sub

    <Fact>
    Public Sub DetailsExpandOnShowCollapseWithTheFormAndAreHiddenWithout()
        Dim intHeights(3) As Integer
        WithBox(Function() modUI.K1MsgBox("Message", K1MessageBox.enumMsgType.OK, Nothing, ContentAlignment.MiddleLeft, "The details"),
                Sub(objBox)
                    Dim objPanel = DirectCast(Find(Of Control)(objBox, "panDetails"), K1UILibrary.WinForms.Containers.K1CaptionPanel)
                    ' Pumps for about one second (40 × 25 ms) so the details panel can finish
                    ' animating open.
                    For intWait As Integer = 1 To 40
                        Application.DoEvents()
                        Threading.Thread.Sleep(25)
                    Next
                    ' A difference of 0 means the panel has reached its full expanded height.
                    intHeights(0) = objPanel.ExpandedSize.Height - objPanel.Height
                    intHeights(1) = objBox.Height
                    objPanel.UseAnimation = False
                    objPanel.State = K1UILibrary.WinForms.Containers.K1CaptionPanel.enumSTATE.COLLAPSED
                    ' Collapsing without animation must shrink the form by exactly the
                    ' expanded-minus-collapsed height, so adding that back gives the earlier form
                    ' height.
                    intHeights(2) = objBox.Height + objPanel.ExpandedSize.Height - objPanel.CollapsedSize.Height
                    intHeights(3) = Find(Of Control)(objBox, "lblDetails").Height
                    objBox.Close()
                End Sub)
        Assert.Equal(0, intHeights(0))
        Assert.Equal(intHeights(1), intHeights(2))
        Assert.True(intHeights(3) > 0)

        Dim blnVisible As Boolean = True
        WithBox(Function() modUI.K1MsgBox("Message"),
                Sub(objBox)
                    ' Without details text, the details panel stays hidden.
                    blnVisible = Find(Of Control)(objBox, "panDetails").Visible
                    objBox.Close()
                End Sub)
        Assert.False(blnVisible)
    End Sub

    <Fact>
    Public Sub CtrlCAndTheMenuCopyTheBoxAndTheLogFileIsWritten()
        ' A temp file serves as the log path and is deleted at the end.
        Dim strLog As String = IO.Path.GetTempFileName()
        Dim strCopied(1) As String
        WithBox(Function() modUI.K1MsgBox("Saved", K1MessageBox.enumMsgType.OK, "Title", strLog, ContentAlignment.MiddleLeft, "All of it"),
                Sub(objBox)
                    ' Resetting the clipboard to "-" before each copy keeps an earlier copy from
                    ' passing the check.
                    Clipboard.SetText("-")
                    objBox.KeyDownEvent(objBox, New KeyEventArgs(Keys.Control Or Keys.C))
                    strCopied(0) = Clipboard.GetText()
                    Clipboard.SetText("-")
                    Find(Of Control)(objBox, "lblMessage").ContextMenuStrip.Items(0).PerformClick()
                    strCopied(1) = Clipboard.GetText()
                    objBox.Close()
                End Sub)
        ' Both Ctrl+C and the first context menu item must copy a header line with the title, then
        ' the message, then the details.
        Dim strExpected As String = "MessageBox : Title" & vbCrLf & "Saved" & vbCrLf & "All of it"
        Assert.Equal(strExpected, strCopied(0))
        Assert.Equal(strExpected, strCopied(1))
        ' The log must end with a line of title, message and, in brackets, the details.
        Assert.EndsWith("Title: Saved (All of it)" & vbCrLf, IO.File.ReadAllText(strLog))
        IO.File.Delete(strLog)
    End Sub

End Class
