Imports K1Library.SecurityLibrary
Imports K1UILibrary
Imports K1Library
Imports K1Registration.clsAdminControl
Imports K1Registration.clsComponentCopy
Imports System.Reflection


Module modMain

  Private m_objFormMain As Form
  Public g_objInstallFile As clsInstallFile
  Public g_strInstallDir As String
  Public g_blnDatabase As Boolean
  Public g_strRegistryKey As String
  Public g_strAppName As String
  Public g_strLicenseFilePath As String
  Public g_objDB As K1Library.clsDB_Direct
  Public g_ConnectionString As String

  <STAThread()> _
  Public Sub Main()

  End Sub

  Private Sub GetNextArgument( _
    ByVal arrArgs() As String, _
    ByRef intCurrentArgument As Integer, _
    ByRef strValue As String)


  End Sub

  Public Function GetEncryption() As clsNewEncryption


  End Function
End Module
