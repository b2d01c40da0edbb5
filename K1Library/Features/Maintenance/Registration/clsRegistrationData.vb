Namespace K1Library.Features.Maintenance.Registration

  ''' <summary>
  ''' The product's registration details, kept in the local "Registration" settings file.
  ''' </summary>
  Public Class clsRegistrationData

    ''' <summary>
    ''' Names the settings file (Registration.xml) and is also its root element.
    ''' </summary>
    Private Const SETTINGS_NAME As String = "Registration"

    Public Property ServerPathOfInstallFile As String
    Public Property RegistrationSerialNo As String
    Public Property CustomerNumber As String
    Public Property EmailAddress As String
    Public Property OrganizationName As String
    Public Property ShippingAddress As String
    ''' <summary>
    ''' Stored as Boolean.ToString, so "True" or "False".
    ''' </summary>
    Public Property Registered As Boolean

    Public Sub New()
      ' If reading fails, Load throws before any property is set, so they all stay Nothing and
      ' False. A missing file gives empty strings instead.
      Try
        LoadSettings()
      Catch
        ' An unreadable settings file leaves the details empty.
      End Try
    End Sub

    Private Sub LoadSettings()
      Dim colValues As Dictionary(Of String, String) = LocalSettings.Load(SETTINGS_NAME)

      ' GetValue returns "" for a missing key, so absent details read as empty strings, not
      ' Nothing.
      ServerPathOfInstallFile = GetValue(colValues, "ServerPathOfInstallFile")
      RegistrationSerialNo = GetValue(colValues, "RegistrationSerialNo")
      CustomerNumber = GetValue(colValues, "CustomerNumber")
      EmailAddress = GetValue(colValues, "EmailAddress")
      OrganizationName = GetValue(colValues, "OrganizationName")
      ShippingAddress = GetValue(colValues, "ShippingAddress")
      ' Any value other than Boolean.TrueString, a missing one included, reads as False.
      Registered = (GetValue(colValues, "Registered") = Boolean.TrueString)
    End Sub

    ''' <summary>
    ''' Saves the registration details.
    ''' </summary>
    Public Sub UpdateRegistrationSettings()
      ' A new dictionary holding all seven keys replaces the whole file, so a key that is not
      ' written here is dropped from it.
      Dim colValues As New Dictionary(Of String, String)

      colValues("ServerPathOfInstallFile") = ServerPathOfInstallFile
      colValues("RegistrationSerialNo") = RegistrationSerialNo
      colValues("CustomerNumber") = CustomerNumber
      colValues("EmailAddress") = EmailAddress
      colValues("OrganizationName") = OrganizationName
      colValues("ShippingAddress") = ShippingAddress
      colValues("Registered") = Registered.ToString
      LocalSettings.Save(SETTINGS_NAME, colValues)
    End Sub

    ''' <summary>
    ''' Offline: reads the saved registration details again, for the product serial number the licence gives.
    ''' </summary>
    Public Sub RetrieveRegistrationSettingsFromLicenceFile(ByVal strProductSerialNumber As String, ByVal strDatabase As String)
      Try
        ' A failed load is ignored and keeps the values already held.
        LoadSettings()
      Catch
      End Try
      ' The licence's serial number replaces the saved one only in memory. It reaches the file
      ' only through UpdateRegistrationSettings, and a null or empty serial keeps the saved one.
      If Not String.IsNullOrEmpty(strProductSerialNumber) Then RegistrationSerialNo = strProductSerialNumber
    End Sub

  End Class

End Namespace
