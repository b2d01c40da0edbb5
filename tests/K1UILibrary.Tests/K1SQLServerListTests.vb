Imports System.Data
Imports System.Reflection
Imports K1UILibrary.WinForms.Forms

Public Class K1SQLServerListTests

    ''' <summary>
    ''' The list is filled from GetServers on Load (here Mono's enumerator answers with nothing);
    ''' the user then picks "SRV\SQLEXPRESS" and leaves by one of the four ways.
    ''' </summary>
    <Theory>
    <InlineData("Select", DialogResult.OK)>
    <InlineData("DoubleClick", DialogResult.OK)>
    <InlineData("Close", DialogResult.Cancel)>
    <InlineData("Escape", DialogResult.Cancel)>
    Public Sub FillsOnLoadAndSelectOrDoubleClickCloseWithOK(ByVal strWay As String, ByVal eExpected As DialogResult)
        Dim strFilled() As String = Nothing
        Using objForm As New K1SQLServerList
            Dim eResult = ShowAndDo(objForm, Sub()
                                                 Dim objList = Find(Of ListBox)(objForm, "lbServers")
                                                 strFilled = objList.Items.Cast(Of String).ToArray()
                                                 ' The test adds its own two names because the
                                                 ' enumerator can answer with none, which would leave
                                                 ' nothing to select.
                                                 objList.Items.AddRange({"SRV2", "SRV\SQLEXPRESS"})
                                                 objList.SelectedItem = "SRV\SQLEXPRESS"
                                                 Select Case strWay
                                                     Case "Select" : Find(Of Button)(objForm, "btnSelect").PerformClick()
                                                     Case "DoubleClick" : Press(objList, "OnDoubleClick", EventArgs.Empty)
                                                     Case "Close" : Find(Of Button)(objForm, "btnClose").PerformClick()
                                                     Case "Escape" : Press(objForm, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                                 End Select
                                             End Sub)
            ' The list must equal a fresh GetServers() call, so it passes with an empty list too.
            Assert.Equal(K1SQLServerList.GetServers(), strFilled)
            Assert.Equal(eExpected, eResult)
            ' Only the two OK ways check ServerName; after Close or Escape nothing is asserted
            ' about it.
            If eExpected = DialogResult.OK Then Assert.Equal("SRV\SQLEXPRESS", objForm.ServerName)
        End Using
    End Sub

    <Fact>
    Public Sub TheControlsLieBelowTheTitleBarAndInsideTheForm()
        Using objForm As New K1SQLServerList
            Dim intTitleBottom As Integer = Find(Of Control)(objForm, "K1TitleBar1").Bottom
            For Each strName As String In {"lbServers", "btnSelect", "btnClose"}
                ' Controls(strName) searches only the form's direct children, so each of the three
                ' must sit directly on the form. A name that is not found gives Nothing and fails
                ' with a NullReferenceException.
                Dim objControl As Control = objForm.Controls(strName)
                ' Each control's top must lie between the title bar's bottom and the last row that
                ' still fits the whole control. For example, a client height of 300 and a control
                ' 200 high allow tops up to 100.
                Assert.InRange(objControl.Top, intTitleBottom, objForm.ClientSize.Height - objControl.Height)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OnlyANamedInstanceGetsItsSuffix()
        ' The table has the same two columns GetServers reads. Its rows cover a named instance, an
        ' empty instance name and a DBNull one, and only the first gets its "\SQLEXPRESS" suffix.
        Dim objTable As New DataTable
        objTable.Columns.Add("ServerName")
        objTable.Columns.Add("InstanceName")
        objTable.Rows.Add("SRV", "SQLEXPRESS")
        objTable.Rows.Add("SRV2", "")
        objTable.Rows.Add("SRV3", DBNull.Value)
        ' The DataTable overload is private and shared, so it is fetched by reflection and invoked
        ' with no target.
        Dim objGetServers = GetType(K1SQLServerList).GetMethod("GetServers", BindingFlags.NonPublic Or BindingFlags.Static)
        Assert.Equal({"SRV\SQLEXPRESS", "SRV2", "SRV3"}, objGetServers.Invoke(Nothing, {objTable}))
    End Sub
End Class
