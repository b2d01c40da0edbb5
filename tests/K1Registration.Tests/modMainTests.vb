Imports K1Registration

Public Class modMainTests

  <Fact>
  Public Sub ReadArguments_FillsTheGlobalsFromTheSwitches()
    ' Element 0 is the program name and is not read as a switch. "-DATABASE" in upper case passes,
    ' so switch names are matched regardless of case.
    Dim strError As String = ReadArguments({"K1Registration.exe", "-installdir", "/tmp/inst", "-licence", "/tmp/inst/a.lic", _
      "-appname", "Reg App", "-regkey", "Software/K1", "-DATABASE", "true", "-connection", "Server=here"})

    Assert.Equal("", strError)
    Assert.Equal("/tmp/inst", g_strInstallDir)
    Assert.Equal("/tmp/inst/a.lic", g_strLicenseFilePath)
    Assert.Equal("Reg App", g_strAppName)
    Assert.Equal("Software/K1", g_strRegistryKey)
    Assert.True(g_blnDatabase)
    Assert.Equal("Server=here", g_ConnectionString)
    ' GetEncryption must decrypt what clsNewEncryption(True) encrypts, the cipher used for the
    ' files.
    Assert.Equal("text", GetEncryption.Decrypt(New clsNewEncryption(True).Encrypt("text")))
  End Sub

  <Theory>
  <InlineData("-bogus x", "Unknown switch")>
  <InlineData("-appname A -licence", "needs a value")>
  <InlineData("-database maybe", "true or false")>
  Public Sub ReadArguments_RefusesBadSwitches(ByVal strArgs As String, ByVal strExpected As String)
    ' Splitting on spaces leaves "-licence" as the last element in the second case, with no value
    ' after it.
    Dim arrArgs() As String = ("K1Registration.exe " & strArgs).Split(" "c)

    Assert.Contains(strExpected, ReadArguments(arrArgs))
  End Sub

End Class
