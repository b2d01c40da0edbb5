Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Threading
Imports K1Architecture
Imports System.DirectoryServices
Imports K1UILibrary.WinForms.Common


Namespace WinForms.Forms
Public Class K1ConnectionManagerList

    Private m_objDT As DataTable
    Private m_strServerName As String
    Private m_strDistinguishedName As String
    Private m_blnCreateBinding As Boolean
    Private m_intThreadCount As Integer
    Private m_blnCancel As Boolean
    ''' <summary>
    ''' A ManualResetEvent stays signalled until it is reset, so it releases every thread that waits
    ''' on it.
    ''' </summary>
    Private m_objSyncObject As Threading.ManualResetEvent

#Region "Constructor"
    ''' <summary>
    ''' Private, so callers must supply a distinguished name.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal strDistinguishedName As String)
        Me.New(strDistinguishedName, False)
    End Sub

    Public Sub New(ByVal strDistinguishedName As String, ByVal blnCreateBinding As Boolean)
        MyBase.New()

        InitializeComponent()

        m_strDistinguishedName = strDistinguishedName
        m_blnCreateBinding = blnCreateBinding

    End Sub
#End Region

#Region "Low-end Activity"
    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' While the list is open, an exception on its thread is told to the user
        AddHandler Application.ThreadException, AddressOf ProcessUnhandledException
        StartBroadcast()
    End Sub

    Private Sub frmList_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler Application.ThreadException, AddressOf ProcessUnhandledException
    End Sub
#End Region

#Region "Broadcast"
    ''' <summary>
    ''' Asks every machine under the distinguished name, each on a thread of its own; the answers come
    ''' back to the form's thread.
    ''' </summary>
    Private Sub StartBroadcast()
        Dim colMachines As List(Of String) = GetDomainMachines()

        m_intThreadCount = colMachines.Count
        If m_intThreadCount = 0 Then HideInfoLabel()
        For Each strMachine As String In colMachines
            Dim objThread As New Thread(AddressOf QueryServer)
            objThread.IsBackground = True
            objThread.Start(strMachine)
        Next
    End Sub

    ''' <summary>
    ''' The names (cn) of the computers under the directory entry that the distinguished name names.
    ''' As in an ADsPath, the name may start with the directory server: "host:port/OU=...,DC=...".
    ''' </summary>
    Public Function GetDomainMachines() As List(Of String)
        Dim colMachines As New List(Of String)

        Using objEntry As New DirectoryEntry("LDAP://" & m_strDistinguishedName)
            Using objSearcher As New DirectorySearcher(objEntry, "(objectClass=computer)", New String() {"cn"})
                For Each objResult As SearchResult In objSearcher.FindAll()
                    colMachines.Add(CStr(objResult.Properties("cn")(0)))
                Next
            End Using
        End Using
        Return colMachines
    End Function

    ''' <summary>
    ''' The Object parameter matches the ParameterizedThreadStart and WaitCallback signatures.
    ''' </summary>
    Private Sub QueryServer(ByVal objServerName As Object)
        Try
            If ConnectionManagerProbe.IsRunning(CStr(objServerName)) Then Me.BeginInvoke(New Action(Of String)(AddressOf AddServer), objServerName)
            ' The last answer hides the info panel, after the servers posted before it are added.
            If Interlocked.Decrement(m_intThreadCount) = 0 Then Me.BeginInvoke(New MethodInvoker(AddressOf HideInfoLabel))
        Catch objError As InvalidOperationException
            ' The form has closed meanwhile; no one waits for this answer.
        End Try
    End Sub

    Private Sub HideInfoLabel()
        panInfo.Visible = False
    End Sub
#End Region

#Region "Button Clicks"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The server the user clicked last; Nothing until one is clicked.
    ''' </summary>
    Public ReadOnly Property ServerName() As String
        Get
            Return m_strServerName
        End Get
    End Property

    ''' <summary>
    ''' Answers that come after Stop are not listed.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        m_blnCancel = True
        HideInfoLabel()
    End Sub
#End Region

#Region "Selections"
    Private Sub dgList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellClick
        ' A click on the header picks nothing.
        If e.RowIndex >= 0 Then m_strServerName = CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
    End Sub
#End Region

    Private Sub AddServer(ByVal strServer As String)
        If Not m_blnCancel Then DataGridView1.Rows.Add(strServer)
    End Sub

    ''' <summary>
    ''' The signature matches ThreadExceptionEventHandler.
    ''' </summary>
    Private Sub ProcessUnhandledException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        ProcessException(e.Exception, Me.Text)
    End Sub

    Private Sub dgList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        m_strServerName = CStr(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
        btnOK_Click(Me, Nothing)
    End Sub
End Class
End Namespace
