Namespace WinForms.Utility

    ''' <summary>
    ''' Small helpers for the library's forms.
    ''' </summary>
    Public NotInheritable Class Helper

        ''' <summary>
        ''' Typed IIf: objTrue when blnCondition holds, else objFalse. Both are evaluated before the
        ''' call, so neither may depend on the condition (use If() for that).
        ''' </summary>
        Public Shared Function IIf(Of T)(ByVal blnCondition As Boolean, ByVal objTrue As T, ByVal objFalse As T) As T
            Return If(blnCondition, objTrue, objFalse)
        End Function

        ''' <summary>
        ''' Called by forms when they load; it leaves the form as it is.
        ''' </summary>
        Public Shared Sub FixFormHistroy(ByVal objForm As Form)
        End Sub

    End Class

End Namespace
