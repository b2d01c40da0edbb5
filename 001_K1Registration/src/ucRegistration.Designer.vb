<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRegistration
  Inherits clsUserControlBase

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer
  Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
  Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblCustomerNumber As System.Windows.Forms.Label
  Friend WithEvents txtCustomerNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
  Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
  Friend WithEvents lblOrganizationName As System.Windows.Forms.Label
  Friend WithEvents txtOrganizationName As System.Windows.Forms.TextBox
  Friend WithEvents lblShippingAddress As System.Windows.Forms.Label
  Friend WithEvents txtShippingAddress As System.Windows.Forms.TextBox
  Friend WithEvents lblLicence As System.Windows.Forms.Label

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblSerialNumber = New System.Windows.Forms.Label
    Me.txtSerialNumber = New System.Windows.Forms.TextBox
    Me.lblCustomerNumber = New System.Windows.Forms.Label
    Me.txtCustomerNumber = New System.Windows.Forms.TextBox
    Me.lblEmailAddress = New System.Windows.Forms.Label
    Me.txtEmailAddress = New System.Windows.Forms.TextBox
    Me.lblOrganizationName = New System.Windows.Forms.Label
    Me.txtOrganizationName = New System.Windows.Forms.TextBox
    Me.lblShippingAddress = New System.Windows.Forms.Label
    Me.txtShippingAddress = New System.Windows.Forms.TextBox
    Me.lblLicence = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'lblSerialNumber
    '
    Me.lblSerialNumber.Location = New System.Drawing.Point(8, 11)
    Me.lblSerialNumber.Name = "lblSerialNumber"
    Me.lblSerialNumber.Size = New System.Drawing.Size(150, 17)
    Me.lblSerialNumber.Text = "Product serial number:"
    '
    'txtSerialNumber
    '
    Me.txtSerialNumber.Location = New System.Drawing.Point(160, 8)
    Me.txtSerialNumber.Name = "txtSerialNumber"
    Me.txtSerialNumber.Size = New System.Drawing.Size(300, 20)
    Me.txtSerialNumber.TabIndex = 0
    '
    'lblCustomerNumber
    '
    Me.lblCustomerNumber.Location = New System.Drawing.Point(8, 37)
    Me.lblCustomerNumber.Name = "lblCustomerNumber"
    Me.lblCustomerNumber.Size = New System.Drawing.Size(150, 17)
    Me.lblCustomerNumber.Text = "Customer number:"
    '
    'txtCustomerNumber
    '
    Me.txtCustomerNumber.Location = New System.Drawing.Point(160, 34)
    Me.txtCustomerNumber.Name = "txtCustomerNumber"
    Me.txtCustomerNumber.Size = New System.Drawing.Size(300, 20)
    Me.txtCustomerNumber.TabIndex = 1
    '
    'lblEmailAddress
    '
    Me.lblEmailAddress.Location = New System.Drawing.Point(8, 63)
    Me.lblEmailAddress.Name = "lblEmailAddress"
    Me.lblEmailAddress.Size = New System.Drawing.Size(150, 17)
    Me.lblEmailAddress.Text = "Email address:"
    '
    'txtEmailAddress
    '
    Me.txtEmailAddress.Location = New System.Drawing.Point(160, 60)
    Me.txtEmailAddress.Name = "txtEmailAddress"
    Me.txtEmailAddress.Size = New System.Drawing.Size(300, 20)
    Me.txtEmailAddress.TabIndex = 2
    '
    'lblOrganizationName
    '
    Me.lblOrganizationName.Location = New System.Drawing.Point(8, 89)
    Me.lblOrganizationName.Name = "lblOrganizationName"
    Me.lblOrganizationName.Size = New System.Drawing.Size(150, 17)
    Me.lblOrganizationName.Text = "Organisation name:"
    '
    'txtOrganizationName
    '
    Me.txtOrganizationName.Location = New System.Drawing.Point(160, 86)
    Me.txtOrganizationName.Name = "txtOrganizationName"
    Me.txtOrganizationName.Size = New System.Drawing.Size(300, 20)
    Me.txtOrganizationName.TabIndex = 3
    '
    'lblShippingAddress
    '
    Me.lblShippingAddress.Location = New System.Drawing.Point(8, 115)
    Me.lblShippingAddress.Name = "lblShippingAddress"
    Me.lblShippingAddress.Size = New System.Drawing.Size(150, 17)
    Me.lblShippingAddress.Text = "Shipping address:"
    '
    'txtShippingAddress
    '
    Me.txtShippingAddress.Location = New System.Drawing.Point(160, 112)
    Me.txtShippingAddress.Multiline = True
    Me.txtShippingAddress.Name = "txtShippingAddress"
    Me.txtShippingAddress.Size = New System.Drawing.Size(300, 46)
    Me.txtShippingAddress.TabIndex = 4
    '
    'lblLicence
    '
    Me.lblLicence.Location = New System.Drawing.Point(8, 172)
    Me.lblLicence.Name = "lblLicence"
    Me.lblLicence.Size = New System.Drawing.Size(452, 64)
    '
    'ucRegistration
    '
    Me.Controls.Add(Me.lblSerialNumber)
    Me.Controls.Add(Me.txtSerialNumber)
    Me.Controls.Add(Me.lblCustomerNumber)
    Me.Controls.Add(Me.txtCustomerNumber)
    Me.Controls.Add(Me.lblEmailAddress)
    Me.Controls.Add(Me.txtEmailAddress)
    Me.Controls.Add(Me.lblOrganizationName)
    Me.Controls.Add(Me.txtOrganizationName)
    Me.Controls.Add(Me.lblShippingAddress)
    Me.Controls.Add(Me.txtShippingAddress)
    Me.Controls.Add(Me.lblLicence)
    Me.Name = "ucRegistration"
    Me.Size = New System.Drawing.Size(470, 250)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
