' Fills a list box with the SQL Server instances that answer when the form loads, and lets the
' user pick one. The shared GetServers runs the enumerator and turns each row it returns into a
' "server" or "server\instance" string. Select and double-click return OK. Close and Escape close
' the form without setting a result. After the dialog closes, the caller reads ServerName.
#Region " SQL Server "
Imports System.Text
Imports System.Runtime.InteropServices
Imports K1Library

Namespace WinForms.Forms
Public Class K1SQLServerList
    Inherits K1BaseForm

#Region " DLL Stuff "

    <DllImport("odbc32.dll")> _
    Private Shared Function SQLAllocHandle(ByVal hType As Short, ByVal inputHandle As System.IntPtr, ByRef outputHandle As System.IntPtr) As Short
    End Function
    <DllImport("odbc32.dll")> _
    Private Shared Function SQLSetEnvAttr(ByVal henv As IntPtr, ByVal Attribute As Integer, ByVal ValuePtr As IntPtr, ByVal strLength As Integer) As Short
    End Function
    <DllImport("odbc32.dll")> _
    Private Shared Function SQLFreeHandle(ByVal hType As Short, ByVal handle As IntPtr) As Short
    End Function
    <DllImport("odbc32.dll", CharSet:=CharSet.Ansi)> _
    Private Shared Function SQLBrowseConnect(ByVal hconn As IntPtr, ByVal inString As StringBuilder, _
                                             ByVal inStringLength As Short, ByVal outString As StringBuilder, ByVal outStringLength As Short, _
                                             ByRef outLengthNeeded As Short) As Short
    End Function

#End Region
#Region " Const Declarations "
    Const SQL_HANDLE_ENV As Short = 1
    Const SQL_HANDLE_DBC As Short = 2
    Const SQL_ATTR_ODBC_VERSION As Integer = 200
    Const SQL_OV_ODBC3 As Integer = 3
    Const SQL_SUCCESS As Short = 0
    Const SQL_NEED_DATA As Short = 99
    Const DEFAULT_RESULT_SIZE As Short = 1024
    Const SQL_DRIVER_STR As String = "DRIVER=SQL SERVER"
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Read after the dialog closes; it gives the list box's current text, which is the selected
    ''' server string.
    ''' </summary>
    Public ReadOnly Property ServerName() As String
        Get
            Return lbServers.Text
        End Get
    End Property

    ''' <summary>
    ''' The list shows the servers that answer when the form loads.
    ''' </summary>
    Private Sub K1SQLServerList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' GetServers blocks while the enumerator collects replies, so the form appears only after
        ' the search ends.
        lbServers.Items.AddRange(GetServers())
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' OK tells the caller a server was chosen; Close and Escape give Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lbServers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbServers.DoubleClick
        ' Double-click takes the same path as the Select button; the handler ignores its
        ' arguments, so Nothing is passed.
        btnSelect_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Shared, so callers can get the server names without showing the form.
    ''' </summary>
    Public Shared Function GetServers() As String()

        Dim dsTempTable As System.Data.DataTable = Nothing
        Try
            Dim objEnumerator As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance
            dsTempTable = objEnumerator.GetDataSources
        Catch ex As NotImplementedException
            ' Mono has no enumerator: no server answers, so the list stays empty.
        End Try
        ' A Nothing table, as left by the Mono catch, passes straight through and yields an empty
        ' array.
        Return GetServers(dsTempTable)

    End Function

    ''' <summary>
    ''' The "server\instance" names of the enumerator's rows.
    ''' </summary>
    Private Shared Function GetServers(ByVal dsTempTable As System.Data.DataTable) As String()

        ' An upper bound of -1 makes a zero-length array, so callers get an empty array rather
        ' than Nothing.
        Dim arrServers(-1) As String

        If Not dsTempTable Is Nothing Then

            Dim rwData As System.Data.DataRow
            For Each rwData In dsTempTable.Rows
                ' The array grows by one element per row, keeping it the same length as the rows
                ' read so far.
                Array.Resize(arrServers, arrServers.Length + 1)
                arrServers(arrServers.Length - 1) = CType(rwData("ServerName"), String)
                ' A row with ServerName DB1 and InstanceName SQLEXPRESS gives "DB1\SQLEXPRESS"; a
                ' null or empty InstanceName leaves just "DB1".
                If Not IsDBNull(rwData("InstanceName")) AndAlso CType(rwData("InstanceName"), String) <> "" Then
                    arrServers(arrServers.Length - 1) &= "\" & CType(rwData("InstanceName"), String)
                End If
            Next

        End If

        Return arrServers

    End Function

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape takes the Close button's path, so it too leaves no OK result.
        If e.KeyCode = Keys.Escape Then
            btnClose_Click(sender, Nothing)
        End If

    End Sub

End Class
End Namespace
#End Region
