' Shows a grid of available systems fetched from the connection manager and records the one the
' user picks. The constructor decides the source: Direct queries the named server, and every other
' access type asks the gateway. The list is loaded when the form loads. If exactly one system
' comes back, it is chosen and the form closes without asking. Clicking a row stores the name in
' this form and also writes it straight to ConnectionManager.SystemName.
Imports System
Imports System.Data

Imports K1Library

Namespace WinForms.Forms
Public Class K1SystemList
    Inherits K1BaseForm

    Private m_objDT As DataTable
    Private m_strServerName As String
    Private m_strSystemName As String
    Private m_strDistinguishedName As String
    Private m_blnCreateBinding As Boolean
    Private m_blnCancel As Boolean

    ''' <summary>
    ''' Left at the enum's default value when the three-argument constructor is used.
    ''' </summary>
    Private m_eAccessType As K1Library.K1ConnectionManager.IConnectionManagerAccessType

    Private Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal strServer As String, ByVal strDistinguishedName As String, ByVal blnCreateBinding As Boolean)
        MyBase.New()

        InitializeComponent()

        m_strServerName = strServer
        m_strDistinguishedName = strDistinguishedName
        m_blnCreateBinding = blnCreateBinding

    End Sub

    Public Sub New(ByVal strServer As String, ByVal strDistinguishedName As String, ByVal blnCreateBinding As Boolean, ByVal eAccessType As K1Library.K1ConnectionManager.IConnectionManagerAccessType)
        MyBase.New()

        InitializeComponent()

        m_strServerName = strServer
        m_strDistinguishedName = strDistinguishedName
        m_blnCreateBinding = blnCreateBinding
        m_eAccessType = eAccessType

    End Sub

    Private Sub frmList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' AddSystems may close the form from inside this Load handler when only one system is
        ' returned.
        QueryServer()

    End Sub

    Private Sub QueryServer()

        ' Only the Direct case uses m_strServerName; Gateway and Case Else make the same gateway
        ' call.
        Select Case m_eAccessType

            Case K1ConnectionManager.IConnectionManagerAccessType.Gateway

                Dim arrTempSystems() As String = K1LIC.K1Library.Connection.ConnectionManager.GetGatewayAvailableSystems()
                AddSystems(arrTempSystems)

            Case K1ConnectionManager.IConnectionManagerAccessType.Direct

                Dim arrTempSystems() As String = K1LIC.K1Library.Connection.ConnectionManager.GetAvailableSystems(m_strServerName)
                AddSystems(arrTempSystems)

            Case Else

                Dim arrTempSystems() As String = K1LIC.K1Library.Connection.ConnectionManager.GetGatewayAvailableSystems()
                AddSystems(arrTempSystems)

        End Select

    End Sub

    Private Sub HideInfoLabel()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Neither OK nor Stop sets a DialogResult, so SystemName holds whatever row was last
        ' clicked, or the single auto-chosen system.
        Me.Close()
    End Sub
    Public ReadOnly Property SystemName() As String
        Get
            Return Me.m_strSystemName
        End Get
    End Property

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Me.Close()
    End Sub

    Private Sub dgList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellClick

        ' dgList's cursor row is used as an index into DataGridView1, which the designer sets to
        ' dgList's own inner grid, so both name the same rows.
        DataGridView1.Rows(dgList.CursorRowIndex).Cells(0).Selected = True
        dgList.CursorRowIndex = dgList.CursorRowIndex
        m_strSystemName = DirectCast(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value, String)
        ' The choice goes to the shared connection manager on every click, not only on OK, so
        ' closing with Stop after a click leaves it set.
        K1LIC.K1Library.Connection.ConnectionManager.SystemName = Me.m_strSystemName

    End Sub

    Private Sub AddSystems(ByVal arrSystems() As String)

        ' clear the datagrid
        Me.DataGridView1.Rows.Clear()


        ' clear the data table
        If Not Me.m_objDT Is Nothing Then
            Me.m_objDT.Rows.Clear()
        End If


        If Not arrSystems Is Nothing Then

            Dim intIndex As Integer

            ' With no systems, the grid stays empty and the form stays open.
            Select Case arrSystems.Length

                Case 0

                    Exit Sub

                Case 1

                    ' This sole name is kept only in the form; unlike a click, it is not written
                    ' to ConnectionManager.SystemName.
                    Me.m_strSystemName = arrSystems(0)

                    Me.Close()
                    Exit Sub

                Case Else

                    ' Rows.Add with a count adds that many empty rows, which the loop then fills.
                    ' For example, three names fill rows 0 to 2 in column 0.
                    Me.DataGridView1.Rows.Add(arrSystems.Length)
                    For intIndex = 0 To arrSystems.Length - 1
                        Me.DataGridView1.Rows(intIndex).Cells(0).Value = arrSystems(intIndex)
                    Next intIndex

            End Select

        End If

    End Sub

    Private Sub dgList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgList.CellDoubleClick

        ' The name is taken and stored whichever column was double-clicked, but the form closes
        ' only for column 0.
        m_strSystemName = DirectCast(DataGridView1.Rows(Me.dgList.CursorRowIndex).Cells(0).Value, String)
        K1LIC.K1Library.Connection.ConnectionManager.SystemName = Me.m_strSystemName

        If dgList.CursorColIndex = 0 Then

            btnOK_Click(Me, Nothing)

        End If
    End Sub
End Class
End Namespace
