Namespace WinForms.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class K1MaskedTextBox
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()

    End Sub

    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class

End Namespace
