''' <summary>
''' A dialog that collects a domain, a user name, a password and a save checkbox, and exposes them
''' through read-only properties once it closes. The fields are filled only when OK is clicked, so
''' after Cancel the three strings stay Nothing and SaveSettings stays False. Pressing Enter in each
''' text box moves focus on to the next control, ending on the OK button.
''' </summary>
Public Class K1ProxyAuth
    Inherits WinForms.Forms.K1BaseForm

    Private m_strDomain As String
    Private m_strUsername As String
    Private m_strPassword As String

    Private m_blnSaveSettings As Boolean


    Private Sub K1ProxyAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The values are copied all at once here, so text typed before a Cancel is never exposed.
        Me.m_strDomain = Me.txtDomain.Text
        Me.m_strUsername = Me.txtUsername.Text
        Me.m_strPassword = Me.txtPassword.Text
        Me.m_blnSaveSettings = Me.chkSave.Checked

        ' DialogResult is set before Close so a ShowDialog caller can check for OK before it reads
        ' the properties.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtDomain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDomain.KeyPress
        ' Marking the key handled stops the text box from also processing the Enter.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.txtUsername.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtUsername_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUsername.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.txtPassword.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.btnOK.Focus()
            e.Handled = True
        End If
    End Sub

    Public ReadOnly Property Domain() As String
        Get
            Return Me.m_strDomain
        End Get
    End Property

    Public ReadOnly Property SaveSettings() As Boolean
        Get
            Return Me.m_blnSaveSettings
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return Me.m_strPassword
        End Get
    End Property

    Public ReadOnly Property Username() As String
        Get
            Return Me.m_strUsername
        End Get
    End Property
End Class
