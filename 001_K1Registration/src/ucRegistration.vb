Imports K1Library.Features.Maintenance.Registration

''' <summary>
''' The registration step: the product's registration details, and the state of the licence (read-only).
''' </summary>
Public Class ucRegistration
  Inherits clsUserControlBase

  ''' <summary>
  ''' The licence is only read here, to build lblLicence.
  ''' </summary>
  Private m_objLicence As clsLicenceFile

  Public Sub New(ByVal objLicence As clsLicenceFile)
    InitializeComponent()
    m_objLicence = objLicence
  End Sub

  ''' <summary>
  ''' Fills the fields from the saved registration, else from the install file, and shows the licence.
  ''' </summary>
  Public Overrides Sub InitializeForm()
    ' The constructor loads the saved "Registration" settings, so each call reads the file as it
    ' is now.
    Dim objRegistration As New clsRegistrationData

    ' Saved details win over the install file. Registered becomes True only once ValidateForm has
    ' saved. When neither source applies, the text boxes keep their current text.
    If objRegistration.Registered Then
      txtSerialNumber.Text = objRegistration.RegistrationSerialNo
      txtCustomerNumber.Text = objRegistration.CustomerNumber
      txtEmailAddress.Text = objRegistration.EmailAddress
      txtOrganizationName.Text = objRegistration.OrganizationName
      txtShippingAddress.Text = objRegistration.ShippingAddress
    ElseIf g_objInstallFile IsNot Nothing Then
      txtSerialNumber.Text = g_objInstallFile.ProductSerialNumber
      txtCustomerNumber.Text = g_objInstallFile.CustomerNumber
      txtEmailAddress.Text = g_objInstallFile.EmailAddress
      txtOrganizationName.Text = g_objInstallFile.OrganizationName
      txtShippingAddress.Text = g_objInstallFile.ShippingAddress
    End If

    If Not m_objLicence.Exists Then
      lblLicence.Text = "The licence file is missing."
    ElseIf m_objLicence.ProductSerialNumber Is Nothing Then
      lblLicence.Text = "The licence file cannot be read."
    Else
      ' {4} is vbCrLf, which gives four lines: customer, product and version, the drop-dead date
      ' in the culture's short date format, and whether the licence has expired.
      lblLicence.Text = String.Format("Customer: {0}{4}Product: {1}, version {2}{4}Drop-dead date: {3:d}{4}{5}", _
        m_objLicence.CustomerName, m_objLicence.ProductName, m_objLicence.ProductVersion, m_objLicence.DropDeadDate, _
        vbCrLf, If(m_objLicence.HasExpired, "The licence has expired.", "The licence has not expired."))
    End If
  End Sub

  ''' <summary>
  ''' Refuses an empty serial or customer number; else saves the registration details.
  ''' </summary>
  Public Overrides Function ValidateForm() As Boolean
    ' Starting from the saved values writes ServerPathOfInstallFile back unchanged, because this
    ' form does not edit it.
    Dim objRegistration As New clsRegistrationData

    ' Trim is used only for the check, so text made of spaces alone is refused, but the saved text
    ' is not trimmed.
    If txtSerialNumber.Text.Trim = "" OrElse txtCustomerNumber.Text.Trim = "" Then
      ShowMessage("Enter the product serial number and the customer number.")
      Return False
    End If

    objRegistration.RegistrationSerialNo = txtSerialNumber.Text
    objRegistration.CustomerNumber = txtCustomerNumber.Text
    objRegistration.EmailAddress = txtEmailAddress.Text
    objRegistration.OrganizationName = txtOrganizationName.Text
    objRegistration.ShippingAddress = txtShippingAddress.Text
    ' With Registered True, InitializeForm shows these saved details instead of the install file's
    ' from then on.
    objRegistration.Registered = True
    objRegistration.UpdateRegistrationSettings()
    Return True
  End Function

End Class
