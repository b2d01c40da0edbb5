' Declares a contract for a string-keyed object store with job start and commit, value add,
' replace, remove, clear and lookup; implementers supply all behavior.
Namespace WinForms.Wizards

    Public Interface IWizardStorage
        Sub StartJob()
        Function CommitJob() As Boolean
        Sub AddValue(ByVal strKey As String, ByVal objValue As Object)
        Sub ReplaceValue(ByVal strKey As String, ByVal objValue As Object)
        Sub RemoveValue(ByVal strKey As String)
        Sub ClearValues()
        Function Contains(ByVal strKey As String) As Boolean
        Function GetValue(ByVal strKey As String) As Object
        ''' <summary>
        ''' Being Default, this property lets callers index an implementer directly, as
        ''' storage("key").
        ''' </summary>
        Default Property Item(ByVal strKey As String) As Object

        Class Keys

        End Class

    End Interface

End Namespace
