Imports System.Data
Imports System.Runtime.CompilerServices

Namespace K1Library.Extensions

  ''' <summary>
  ''' Extension methods the UI library calls on framework types.
  ''' </summary>
  Public Module modExtensions

    ''' <summary>
    ''' True when the view's table has a column named strColumn that holds text (String).
    ''' </summary>
    <Extension()> _
    Public Function ContainsTextColumn(ByVal dv As DataView, ByVal strColumn As String) As Boolean
      Return dv.Table.Columns.Contains(strColumn) AndAlso dv.Table.Columns(strColumn).DataType Is GetType(String)
    End Function

    ''' <summary>
    ''' VB's Like operator: strValue Like strPattern (*, ?, # and [list] wildcards).
    ''' </summary>
    <Extension()> _
    Public Function [Like](ByVal strValue As String, ByVal strPattern As String) As Boolean
      Return strValue Like strPattern
    End Function

  End Module

End Namespace
