Imports System.Reflection
Imports K1UILibrary

''' <summary>
''' Shows a dialog modally, runs objAct on it once it is on screen, and returns what the caller gets.
''' </summary>
Friend Module DialogRunner
    ''' <summary>
    ''' ShowDialog blocks, but this timer ticks in its modal loop every 100 ms. The first tick with
    ''' the form visible stops the timer and runs objAct once, and objAct must close the form for
    ''' ShowDialog to return its result.
    ''' </summary>
    Function ShowAndDo(ByVal objForm As Form, ByVal objAct As Action) As DialogResult
        Using objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick, Sub()
                                          If objForm.Visible Then
                                              objTimer.Stop()
                                              objAct()
                                          End If
                                      End Sub
            objTimer.Start()
            Return objForm.ShowDialog()
        End Using
    End Function

    Function Find(Of T As Control)(ByVal objForm As Form, ByVal strName As String) As T
        ' Searches all nested children by Name and takes the first match. If none matches,
        ' indexing the empty array throws.
        Return DirectCast(objForm.Controls.Find(strName, True)(0), T)
    End Function

    Sub Press(ByVal objControl As Control, ByVal strMethod As String, ByVal objArgs As EventArgs)
        ' Looks up a protected method such as OnKeyPress, OnKeyDown or OnMouseWheel on Control by
        ' reflection. Invoking it still reaches the control's own override, as it would for user
        ' input.
        GetType(Control).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objControl, {objArgs})
    End Sub
End Module

Public Class K1ProxyAuthTests

    ''' <summary>
    ''' The button lies inside its panel and the panel inside the form, so the user sees it.
    ''' </summary>
    Private Shared Function Shows(ByVal objForm As Form, ByVal objButton As Control) As Boolean
        ' The comparison uses screen coordinates because the button, its panel and the form each
        ' have their own client origin.
        Dim objRect As Rectangle = objButton.RectangleToScreen(objButton.ClientRectangle)
        Return objButton.Visible AndAlso objButton.Parent.RectangleToScreen(objButton.Parent.ClientRectangle).Contains(objRect) _
            AndAlso objForm.RectangleToScreen(objForm.ClientRectangle).Contains(objRect)
    End Function

    <Fact>
    Public Sub EnterWalksTheFieldsAndOKHandsTheValuesToTheCaller()
        Dim blnShown(1) As Boolean
        Dim strFocus As New List(Of String)
        Using objForm As New K1ProxyAuth
            Dim eResult = ShowAndDo(objForm, Sub()
                                                 blnShown(0) = Shows(objForm, Find(Of Button)(objForm, "btnOK"))
                                                 blnShown(1) = Shows(objForm, Find(Of Button)(objForm, "btnCancel"))
                                                 For Each strName In {"txtDomain", "txtUsername", "txtPassword"}
                                                     Dim objText = Find(Of TextBox)(objForm, strName)
                                                     ' Substring(3) removes the "txt" prefix, so the
                                                     ' fields receive "Domain", "Username" and
                                                     ' "Password".
                                                     objText.Text = strName.Substring(3)
                                                     ' ChrW(Keys.Enter) is character 13. Enter in each
                                                     ' field must move focus on, from the last field to
                                                     ' btnOK.
                                                     Press(objText, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                     strFocus.Add(objForm.ActiveControl.Name)
                                                 Next
                                                 Find(Of CheckBox)(objForm, "chkSave").Checked = True
                                                 ' ActiveControl is btnOK by now, so clicking it
                                                 ' closes the dialog with OK and hands over the typed
                                                 ' values.
                                                 DirectCast(objForm.ActiveControl, Button).PerformClick()
                                             End Sub)
            Assert.Equal({True, True}, blnShown)
            Assert.Equal({"txtUsername", "txtPassword", "btnOK"}, strFocus)
            Assert.Equal(DialogResult.OK, eResult)
            Assert.Equal({"Domain", "Username", "Password"}, {objForm.Domain, objForm.Username, objForm.Password})
            Assert.True(objForm.SaveSettings)
        End Using
    End Sub

    <Fact>
    Public Sub CancelLeavesTheValuesEmpty()
        Using objForm As New K1ProxyAuth
            Dim eResult = ShowAndDo(objForm, Sub()
                                                 Find(Of TextBox)(objForm, "txtDomain").Text = "CORP"
                                                 Find(Of TextBox)(objForm, "txtPassword").Text = "secret"
                                                 Find(Of CheckBox)(objForm, "chkSave").Checked = True
                                                 ' After Cancel, all three values read as Nothing and
                                                 ' SaveSettings is false, even though the fields were
                                                 ' filled and the box checked.
                                                 Find(Of Button)(objForm, "btnCancel").PerformClick()
                                             End Sub)
            Assert.Equal(DialogResult.Cancel, eResult)
            Assert.Equal({Nothing, Nothing, Nothing}, {objForm.Domain, objForm.Username, objForm.Password})
            Assert.False(objForm.SaveSettings)
        End Using
    End Sub
End Class
