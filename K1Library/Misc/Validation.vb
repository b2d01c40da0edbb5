Imports System.ComponentModel

Namespace K1Library.Misc

  ''' <summary>
  ''' Checks of entered values.
  ''' </summary>
  Public Module Validation

    ''' <summary>
    ''' True when strValue fills the WinForms-style strMask (as MaskedTextBox reads it), literals
    ''' typed or left out. An empty value or an empty mask counts as valid.
    ''' </summary>
    Public Function IsMaskMatch(ByVal strValue As String, ByVal strMask As String) As Boolean
      If String.IsNullOrEmpty(strValue) OrElse String.IsNullOrEmpty(strMask) Then Return True

      Dim objProvider As New MaskedTextProvider(strMask)
      Return objProvider.Set(strValue) AndAlso objProvider.MaskCompleted
    End Function

  End Module

End Namespace
