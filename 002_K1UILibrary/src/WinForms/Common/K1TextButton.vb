' A plain Button subclass that adds no behaviour of its own.
Namespace WinForms.Common
Public Class K1TextButton
  Inherits System.Windows.Forms.Button

  Public Sub New()

  End Sub

End Class
End Namespace
