Imports K1Registration
Imports K1Library.Features.Maintenance.Registration

Public Class ucRegistrationTests
  Inherits TestFolder

  <Fact>
  Public Sub Registration_FillsFromTheInstallFileSavesAndShowsTheSavedValuesNextTime()
    WriteInstallFile(FilePath("Install.dat"))
    WriteExpiredLicence(FilePath("a.lic"))
    ' ucRegistration takes its install data from the global g_objInstallFile, which must be set
    ' before InitializeForm.
    g_objInstallFile = New clsInstallFile(FilePath("Install.dat"))

    Dim ctlFirst As New ucRegistration(New clsLicenceFile(FilePath("a.lic")))
    ' No registration has been saved yet in this test's fresh settings folder, so the fields come
    ' from Install.dat and the labels from the licence.
    ctlFirst.InitializeForm()
    Assert.Equal("SN-1", ctlFirst.txtSerialNumber.Text)
    Assert.Equal("C-7", ctlFirst.txtCustomerNumber.Text)
    Assert.Equal("1 Road", ctlFirst.txtShippingAddress.Text)
    Assert.Contains("Test Customer", ctlFirst.lblLicence.Text)
    Assert.Contains("Test Product, version 4.2", ctlFirst.lblLicence.Text)
    Assert.Contains("The licence has expired.", ctlFirst.lblLicence.Text)

    ctlFirst.txtEmailAddress.Text = "new@b.example"
    ' A valid ValidateForm also saves the registration, as the newly loaded clsRegistrationData
    ' below shows.
    Assert.True(ctlFirst.ValidateForm())
    Dim objSaved As New clsRegistrationData
    Assert.True(objSaved.Registered)
    Assert.Equal("SN-1", objSaved.RegistrationSerialNo)
    Assert.Equal("new@b.example", objSaved.EmailAddress)

    Dim ctlNext As New ucRegistration(New clsLicenceFile(FilePath("a.lic")))
    ctlNext.InitializeForm()
    Assert.Equal("new@b.example", ctlNext.txtEmailAddress.Text)
    Assert.Equal("Org", ctlNext.txtOrganizationName.Text)
  End Sub

  <Fact>
  Public Sub Registration_RefusesAnEmptyCustomerNumberAndSavesNothing()
    ' none.dat is never written, so no fields are filled and the customer number stays empty.
    g_objInstallFile = New clsInstallFile(FilePath("none.dat"))
    Dim ctlStep As New ucRegistration(New clsLicenceFile(FilePath("none.lic")))
    Dim blnValid As Boolean = True
    ctlStep.InitializeForm()
    ctlStep.txtSerialNumber.Text = "SN-2"

    ' CountMessages closes the message box ValidateForm shows, so the call does not block; exactly
    ' one box is expected.
    Assert.Equal(1, CountMessages(Sub() blnValid = ctlStep.ValidateForm()))
    Assert.False(blnValid)
    ' An empty serial number in the saved settings shows that nothing was saved.
    Assert.Equal("", New clsRegistrationData().RegistrationSerialNo)
  End Sub

  <Theory>
  <InlineData(False, "The licence file is missing.")>
  <InlineData(True, "The licence file cannot be read.")>
  Public Sub Registration_ShowsAMissingOrUnreadableLicence(ByVal blnWriteFile As Boolean, ByVal strExpected As String)
    ' False leaves a.lic missing; true writes a file that cannot be read. Each case shows its own
    ' label text.
    If blnWriteFile Then IO.File.WriteAllText(FilePath("a.lic"), "not a licence")
    Dim ctlStep As New ucRegistration(New clsLicenceFile(FilePath("a.lic")))

    ctlStep.InitializeForm()
    Assert.Equal(strExpected, ctlStep.lblLicence.Text)
  End Sub

End Class
