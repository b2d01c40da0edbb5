Imports K1UILibrary.WinForms.Common

Public Class K1MaskedTextBoxTests

    Private Shared Function Part(ByVal objBox As K1MaskedTextBox, ByVal strName As String) As Control
        ' Finds the box's inner child controls, such as lblExample and txtValue, by name.
        Return objBox.Controls(strName)
    End Function

    ''' <summary>
    ''' A plain TextBox is added second and focused, so the box starts without focus and shows its
    ''' example. The mask takes eight characters, dash included.
    ''' </summary>
    Private Shared Function NewShownBox(ByVal objForm As Form) As K1MaskedTextBox
        Dim objBox As New K1MaskedTextBox With {.Mask = "000-0000", .Example = "555-1234"}
        objForm.Controls.Add(objBox)
        objForm.Controls.Add(New TextBox())
        objForm.Show()
        objForm.Controls(1).Focus()
        Application.DoEvents()
        Return objBox
    End Function

    <Fact>
    Public Sub ShowsExampleChecksMaskAndRaisesKeys()
        Using objForm As New Form()
            Dim objBox As K1MaskedTextBox = NewShownBox(objForm)
            Dim intKeys As Int32 = 0
            AddHandler objBox.KeyDown, Sub(s, e) intKeys += 1

            Assert.True(Part(objBox, "lblExample").Visible)
            Assert.Equal("555-1234", Part(objBox, "lblExample").Text)

            ' "555-12" does not fill the mask, so it is invalid. Once the box has text, the
            ' example label hides.
            objBox.Text = "555-12"
            Assert.False(objBox.ValidValue)
            Assert.False(Part(objBox, "lblExample").Visible)
            objBox.Text = "555-1234"
            Assert.True(objBox.ValidValue)
            Assert.Equal(8, objBox.TextLength)

            ' A key sent to the inner text box is raised once as the box's own KeyDown.
            Press(Part(objBox, "txtValue"), "OnKeyDown", New KeyEventArgs(Keys.A))
            Assert.Equal(1, intKeys)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyTextOrNoMaskIsValid()
        Using objForm As New Form()
            Dim objBox As K1MaskedTextBox = NewShownBox(objForm)
            ' Empty text counts as valid even with a mask. "abc" fails the digit mask, but with no
            ' mask any text is valid.
            objBox.Text = ""
            Assert.True(objBox.ValidValue)

            objBox.Text = "abc"
            Assert.False(objBox.ValidValue)
            objBox.Mask = Nothing
            Assert.True(objBox.ValidValue)
        End Using
    End Sub

    <Fact>
    Public Sub ExampleHidesWhileFocusedAndShowsAgainWhenLeft()
        Using objForm As New Form()
            Dim objBox As K1MaskedTextBox = NewShownBox(objForm)
            Dim objExample As Control = Part(objBox, "lblExample")

            ' Focusing the inner text box hides the example, and moving focus to the other TextBox
            ' shows it again while the text is empty.
            Part(objBox, "txtValue").Focus()
            Application.DoEvents()
            Assert.False(objExample.Visible)

            objForm.Controls(1).Focus()
            Application.DoEvents()
            Assert.True(objExample.Visible)

            ' An empty Example keeps the label hidden even without focus.
            objBox.Example = ""
            Assert.False(objExample.Visible)
        End Using
    End Sub

End Class
