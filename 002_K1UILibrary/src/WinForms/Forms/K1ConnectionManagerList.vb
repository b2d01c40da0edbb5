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
    End Sub

    Public Sub New(ByVal strDistinguishedName As String)
    End Sub

    Public Sub New(ByVal strDistinguishedName As String, ByVal blnCreateBinding As Boolean)
    End Sub
#End Region

#Region "Low-end Activity"
    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#End Region

#Region "Broadcast"
    Private Sub StartBroadcast()
    End Sub

    Public Function GetDomainMachines() As List(Of String)
        Return Nothing
    End Function

    ''' <summary>
    ''' The Object parameter matches the ParameterizedThreadStart and WaitCallback signatures.
    ''' </summary>
    Private Sub QueryServer(ByVal strServerName As Object)
    End Sub

    Private Sub HideInfoLabel()
    End Sub
#End Region

#Region "Button Clicks"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    End Sub

    Public ReadOnly Property ServerName() As String
        Get
        End Get
    End Property

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

    End Sub
#End Region

#Region "Selections"
    Private Sub dgList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellClick

    End Sub
#End Region

    Private Sub AddServer(ByVal strServer As String)
    End Sub

    ''' <summary>
    ''' The signature matches ThreadExceptionEventHandler.
    ''' </summary>
    Private Sub ProcessUnhandledException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)

    End Sub

    Private Sub dgList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellDoubleClick
    End Sub
End Class
End Namespace
