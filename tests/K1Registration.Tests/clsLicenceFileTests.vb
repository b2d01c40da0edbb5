Imports K1Registration
Imports K1Library.Features.Maintenance.Registration
Imports K1Library.Features.Maintenance.Licencing

''' <summary>
''' Inheriting TestFolder gives each test an empty temp folder and its own XDG_CONFIG_HOME, so
''' settings that clsRegistrationData and clsLicencingData save cannot carry over from one test to
''' the next.
''' </summary>
Public Class clsLicenceFileTests
  Inherits TestFolder

  <Fact>
  Public Sub LicenceFile_ReadsEveryFieldOfAnExpiredLicence()
    WriteExpiredLicence(FilePath("a.lic"))
    Dim objLicence As New clsLicenceFile(FilePath("a.lic"))

    Assert.True(objLicence.Exists)
    Assert.Equal("SN-1", objLicence.ProductSerialNumber)
    Assert.Equal("Office", objLicence.ZALSANIXOffice)
    Assert.Equal("C-7", objLicence.CustomerNumber)
    Assert.Equal("Test Customer", objLicence.CustomerName)
    Assert.Equal("4.2", objLicence.ProductVersion)
    Assert.Equal("TestDB", objLicence.Database)
    Assert.Equal("Demo", objLicence.LiveOrDemo)
    Assert.Equal(New Date(2020, 1, 31), objLicence.DropDeadDate)
    Assert.Equal(New Date(2019, 1, 1), objLicence.StartDate)
    ' The drop-dead date written, 2020-01-31, lies in the past, so HasExpired is true.
    Assert.True(objLicence.HasExpired)
  End Sub

  <Fact>
  Public Sub LicenceFile_MissingFileIsNotThereAndNotExpired()
    ' none.lic is never written, so this is the path of a file that does not exist.
    Dim objLicence As New clsLicenceFile(FilePath("none.lic"))

    Assert.False(objLicence.Exists)
    Assert.Null(objLicence.ProductSerialNumber)
    ' A missing licence has no drop-dead date, and it counts as not expired rather than expired.
    Assert.False(objLicence.HasExpired)
  End Sub

  <Fact>
  Public Sub LicenceFile_CopiesTheInstallFileIntoTheRegistrationWhenItsPathIsSet()
    Dim objRegistration As New clsRegistrationData
    WriteInstallFile(FilePath("Install.dat"))
    WriteExpiredLicence(FilePath("a.lic"))
    objRegistration.ServerPathOfInstallFile = FilePath("Install.dat")
    objRegistration.UpdateRegistrationSettings()

    ' The registration is only checked after this constructor runs, because building the licence
    ' is what reads the saved ServerPathOfInstallFile and copies Install.dat's fields into the
    ' registration settings.
    Dim objLicence As New clsLicenceFile(FilePath("a.lic"))

    ' A fresh instance shows that the values were saved to the settings, and not just set on the
    ' object in memory.
    objRegistration = New clsRegistrationData
    Assert.True(objRegistration.Registered)
    Assert.Equal("SN-1", objRegistration.RegistrationSerialNo)
    Assert.Equal("a@b.example", objRegistration.EmailAddress)
    Assert.Equal("1 Road", objRegistration.ShippingAddress)
  End Sub

  <Fact>
  Public Sub LicenceFile_TurnsOffIndexingWhenNoDocumentsAreIndexed()
    ' Indexing is on but no documents are listed, and Save writes this to the test's settings
    ' folder where clsLicenceFile reads it.
    Dim objSettings As New clsLicencingData With {.UseIsysIndexing = True, .DocumentsBeingIndexed = ""}
    objSettings.Save()
    WriteExpiredLicence(FilePath("a.lic"))

    Assert.False(New clsLicenceFile(FilePath("a.lic")).UseIsysIndexing)
    ' The check on a newly loaded clsLicencingData shows that the licence also saved the change
    ' back to the settings.
    Assert.False(New clsLicencingData().UseIsysIndexing)
  End Sub

  <Fact>
  Public Sub InstallFile_ReadsTheRegistrationAndAnUnreadableFileGivesNoFields()
    WriteInstallFile(FilePath("Install.dat"))
    ' This file exists on disk but is not encrypted XML, so nothing in it can be decrypted or
    ' parsed.
    IO.File.WriteAllText(FilePath("bad.dat"), "not an install file")
    Dim objInstall As New clsInstallFile(FilePath("Install.dat"))
    Dim objBad As New clsInstallFile(FilePath("bad.dat"))

    Assert.Equal("SN-1", objInstall.ProductSerialNumber)
    Assert.Equal("Org", objInstall.OrganizationName)
    Assert.Equal(New Date(2019, 3, 4), objInstall.DateRegistered)
    ' Exists only says that the file is on disk: an unreadable file still exists but gives Nothing
    ' for its fields.
    Assert.True(objBad.Exists)
    Assert.Null(objBad.ProductSerialNumber)
  End Sub

End Class
