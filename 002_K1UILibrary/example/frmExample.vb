Imports K1UILibrary
Imports K1UILibrary.WinForms.Forms

''' <summary>
''' The library's example: a small K1BaseForm whose button asks a K1MsgBox question and prints
''' the answer to stdout.
''' </summary>
Public Class frmExample
    Inherits K1BaseForm

    Private WithEvents btnAsk As New Button

    Public Sub New()
        Me.Text = "K1UILibrary example"
        Me.ClientSize = New Size(320, 140)
        Me.StartPosition = FormStartPosition.CenterScreen
        btnAsk.Text = "Ask"
        btnAsk.Location = New Point(120, 70)
        Me.Controls.Add(btnAsk)
    End Sub

    Private Sub btnAsk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAsk.Click
        Console.WriteLine(modUI.K1MsgBox("Do you like this box?", K1MessageBox.enumMsgType.YESNO).ToString())
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmExample)
    End Sub
End Class
