''' <summary>
''' Base for wizard page controls: subclasses override InitializeForm and ValidateForm, whose
''' defaults do nothing and return False.
''' </summary>
Public Class clsUserControlBase
  Inherits UserControl
  Protected m_objMainForm As frmNewWizard

  Public ReadOnly Property MainForm() As frmNewWizard
    Get
      Return m_objMainForm
    End Get
  End Property

  Public Overridable Sub InitializeForm()

  End Sub

  Public Overridable Function ValidateForm() As Boolean
    Return False
  End Function

End Class
