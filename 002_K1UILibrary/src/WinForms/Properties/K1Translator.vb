Namespace WinForms.Properties

    ''' <summary>
    ''' The library's translated texts and the application's metadata (such as ApplicationName).
    ''' The texts are the library's string resources (My/Resources/Resources.resx), in the current
    ''' UI culture; a key with no text is returned as it is.
    ''' </summary>
    Public NotInheritable Class K1Translator

        Public Shared m_clsLanguageManager As New LanguageManager
        Private Shared m_colMetadata As New Dictionary(Of String, String)

        ''' <summary>The value stored under strKey, or Nothing.</summary>
        Public Shared Function GetMetadata(ByVal strKey As String) As String
            Dim strValue As String = Nothing
            m_colMetadata.TryGetValue(strKey, strValue)
            Return strValue
        End Function

        ''' <summary>Stores strValue under strKey, replacing any value there.</summary>
        Public Shared Sub AddMetadata(ByVal strKey As String, ByVal strValue As String)
            m_colMetadata(strKey) = strValue
        End Sub

        Public Class LanguageManager

            ''' <summary>The text of strKey in the current UI culture, or strKey when it has none.</summary>
            Public Function Translate(ByVal strKey As String) As String
                Return If(My.Resources.ResourceManager.GetString(strKey), strKey)
            End Function

        End Class

    End Class

End Namespace
