Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Decrypts a licence file into read-only fields, copies registration details from an install file
''' into the registration settings, then works out the subscription and indexing flags from the
''' licencing data. The constructor and RePopulate run the same sequence, so RePopulate refreshes an
''' existing instance in place.
''' </summary>
Public Class clsLicenceFile

  Private m_strProductSerialNumber As String
  Private m_strZALSANIXOffice As String
  Private m_strDateCreated As String
  Private m_strCustomerNumber As String
  Private m_strCustomerName As String
  Private m_strProductName As String
  Private m_strProductVersion As String
  Private m_strPatchVersion As String
  Private m_strProductBuildDate As String
  Private m_strDatabase As String
  Private m_strNumberOfUsers As String
  Private m_strNumberOfMailboxes As String
  Private m_strNumberOfDocuments As String
Private m_strInvoiceDate As String
Private m_strLiveOrDemo As String
  ''' <summary>
  ''' Nothing here means Date.MinValue; HasExpired reads that as no expiry date at all.
  ''' </summary>
  Private m_dtDropDeadDate As Date
  Private m_dtStartDate As Date
  Private m_blnExists As Boolean
  Private m_blnUseIsysIndexing As Boolean
''' <summary>
''' True only when the licencing data reports subscriptions and the subscription is a product key;
''' while True, HasExpired returns False.
''' </summary>
Private m_blnIsSubscription As Boolean

  ''' <summary>
  ''' Runs four stages in order, each guarded on its own: existence check, licence decryption into
  ''' fields, install-file sync into registration settings, then subscription and indexing
  ''' reconciliation. The subscription stage has no Try, so an exception from the licencing data
  ''' object leaves the constructor.
  ''' </summary>
  Public Sub New(ByVal strFilePath As String)
    Dim blnCreateIfNotExists As Boolean
    Dim objLicenceDA As New K1Library.Features.Maintenance.Licencing.clsLicencingData
    Dim objLicenceData As K1Library.Features.Maintenance.Licencing.clsLicencingData
    Dim objXMLDoc As XmlDocument
    Dim objKey As XmlNode
    Dim objKeys As XmlNodeList
    Dim objEncryption As New clsNewEncryption(True)
    Dim objRegistrationDA As New K1Library.Features.Maintenance.Registration.clsRegistrationData
    Dim objInstallFile As clsInstallFile
    Dim objInstallFileFileInfo As FileInfo
    Dim strServerPathOfInstallFile As String
    Dim blnTempUseIsys As Boolean
    Dim strDocumentsBeingIndexed As String
    Dim strProductSerialNumber As String
    Dim strLicenceData As String

    Try
      If (Not File.Exists(strFilePath)) Then
        m_blnExists = False
      Else
        m_blnExists = True
      End If

    Catch e As Exception
    End Try

    ' A missing file, wrong key, malformed XML or missing element is swallowed here; fields set
    ' before the failure keep their values and the rest stay Nothing, so m_strDatabase may be
    ' Nothing when handed to the licencing data below.
    Try
      ' *** build the in memory data document from the file,
      ' decrypt the data, and load the app.
      strLicenceData = LoadXMLFromEncryptedFile(strFilePath)

      ' build the XML document
      objXMLDoc = New XmlDocument
      objXMLDoc.LoadXml(strLicenceData)


      objKeys = objXMLDoc.GetElementsByTagName("Licence")

      ' Every Licence element overwrites the same fields, so with several elements the last one
      ' wins.
      For Each objKey In objKeys
        ' Each element's text is a separate IV-prefixed string from
        ' clsNewEncryption.Encrypt(String), decrypted on top of the whole-file decryption.
        m_strProductSerialNumber = objEncryption.Decrypt(objKey.SelectSingleNode("ProductSerialNumber").InnerText)
        m_strZALSANIXOffice = objEncryption.Decrypt(objKey.SelectSingleNode("ZALSANIXOffice").InnerText)
        m_strDateCreated = objEncryption.Decrypt(objKey.SelectSingleNode("DateCreated").InnerText)
        m_strCustomerNumber = objEncryption.Decrypt(objKey.SelectSingleNode("CustomerNumber").InnerText)
        m_strCustomerName = objEncryption.Decrypt(objKey.SelectSingleNode("CustomerName").InnerText)
        m_strProductName = objEncryption.Decrypt(objKey.SelectSingleNode("ProductName").InnerText)
        m_strProductVersion = objEncryption.Decrypt(objKey.SelectSingleNode("ProductVersion").InnerText)
        m_strPatchVersion = objEncryption.Decrypt(objKey.SelectSingleNode("PatchVersion").InnerText)
        m_strProductBuildDate = objEncryption.Decrypt(objKey.SelectSingleNode("ProductBuildDate").InnerText)
        m_strDatabase = objEncryption.Decrypt(objKey.SelectSingleNode("Database").InnerText)
        m_strNumberOfUsers = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfUsers").InnerText)
        m_strNumberOfMailboxes = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfMailboxes").InnerText)
        m_strNumberOfDocuments = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfDocuments").InnerText)
        m_strInvoiceDate = objEncryption.Decrypt(objKey.SelectSingleNode("InvoiceDate").InnerText)
        m_strLiveOrDemo = objEncryption.Decrypt(objKey.SelectSingleNode("LiveOrDemo").InnerText)

        ' The DropDeadDate node must exist here: if it is absent, InnerText on Nothing throws, the
        ' outer Catch swallows it and StartDate is never read. RePopulate checks for the node
        ' first.
        If (String.IsNullOrEmpty(objKey.SelectSingleNode("DropDeadDate").InnerText)) Then
          m_dtDropDeadDate = Nothing
        Else
          ' CDate parses the decrypted text with the current culture, so the same text can give
          ' different dates under different regional settings.
          m_dtDropDeadDate = CDate(objEncryption.Decrypt(objKey.SelectSingleNode("DropDeadDate").InnerText))
        End If

        If (String.IsNullOrEmpty(objKey.SelectSingleNode("StartDate").InnerText)) Then
          m_dtStartDate = Nothing
        Else
          m_dtStartDate = CDate(objEncryption.Decrypt(objKey.SelectSingleNode("StartDate").InnerText))
        End If

      Next objKey

    Catch ex As Exception
      'don't do anything here
    End Try

    ' Get the values from the install file and use those if it exists.
    Try
      ' A failure anywhere in this block, including reading the path, is swallowed and the
      ' registration settings stay as they were.
      strServerPathOfInstallFile = objRegistrationDA.ServerPathOfInstallFile

      If (File.Exists(strServerPathOfInstallFile)) Then
        ' clsInstallFile swallows its own load errors, so its properties can be Nothing even
        ' though the file exists.
        objInstallFile = New clsInstallFile(strServerPathOfInstallFile)

        ' This FileInfo is for the licence file, not the install file; only its directory is used.
        objInstallFileFileInfo = New FileInfo(strFilePath)

        ' Dont update the registration if the install file is last seen.
        If (objInstallFileFileInfo.DirectoryName.ToLower <> strServerPathOfInstallFile) Then
          objRegistrationDA.RegistrationSerialNo = objInstallFile.ProductSerialNumber
          objRegistrationDA.CustomerNumber = objInstallFile.CustomerNumber
          objRegistrationDA.EmailAddress = objInstallFile.EmailAddress
          objRegistrationDA.OrganizationName = objInstallFile.OrganizationName
          objRegistrationDA.ShippingAddress = objInstallFile.ShippingAddress
          ' Registered mirrors whether the install file existed when clsInstallFile was
          ' constructed.
          If objInstallFile.Exists Then
            objRegistrationDA.Registered = True
          Else
            objRegistrationDA.Registered = False
          End If
          ' Called once after all five values and Registered are assigned, so the update sees the
          ' full set.
          objRegistrationDA.UpdateRegistrationSettings()
        End If
      End If
    Catch
    End Try

    ' Both flags are reset before recomputation, so a failure later on leaves them False rather
    ' than carrying values from an earlier load.
    m_blnIsSubscription = False
    m_blnUseIsysIndexing = False

    ' Check if we have subscriptions loaded.
    objLicenceData = New K1Library.Features.Maintenance.Licencing.clsLicencingData
    ' The Database value decrypted from the licence is handed over before the features are loaded.
    objLicenceData.Database = m_strDatabase
    Call objLicenceData.GetLicencedFeatures()
    If objLicenceData.ContainsSubscriptions Then

      'we have a subscription so check if it's an product key then get unsername and password
      m_blnIsSubscription = True
      ' Product-key subscriptions keep m_blnIsSubscription True and take the serial number from
      ' the install file; other subscriptions reload the features and clear the flag, so only
      ' product keys reach the block below.
      If objLicenceData.SubscriptionIsProductKey Then
        'username and password set to install file serial number
        'install file serial number = the s/n in the licence
        objInstallFile = New clsInstallFile(strServerPathOfInstallFile)

        strProductSerialNumber = objInstallFile.ProductSerialNumber
        objRegistrationDA.RegistrationSerialNo = strProductSerialNumber

      Else
        ' UseSubscriptions is set first so that the second GetLicencedFeatures call runs with it
        ' enabled.
        objLicenceData.UseSubscriptions = True
        Call objLicenceData.GetLicencedFeatures()
        m_blnIsSubscription = False
      End If
    End If

    ' The install file is read again here, and its serial number, with the licence's database
    ' name, is passed to RetrieveRegistrationSettingsFromLicenceFile.
    If m_blnIsSubscription Then
      'username and password set to install file serial number
      objInstallFile = New clsInstallFile(strServerPathOfInstallFile)
      strProductSerialNumber = objInstallFile.ProductSerialNumber
      'for offline so look in licencefile.

      Call objRegistrationDA.RetrieveRegistrationSettingsFromLicenceFile(strProductSerialNumber, m_strDatabase)

    End If

    ' Reconciles the indexing flag with the saved settings: it stays True only if some documents
    ' are listed as being indexed.
    Try
      blnCreateIfNotExists = True
      objLicenceDA.GetLicencingSettingsFromLocal(blnCreateIfNotExists)

      blnTempUseIsys = objLicenceData.UseIsysIndexing

      ' Check if it's true but there are no documents being indexed; if so keep it false.
      If (blnTempUseIsys = True) Then
        strDocumentsBeingIndexed = objLicenceData.DocumentsBeingIndexed
        blnTempUseIsys = strDocumentsBeingIndexed.Length > 0
      End If

      ' Save is called only when the value actually changed.
      If blnTempUseIsys <> objLicenceData.UseIsysIndexing Then
        objLicenceData.UseIsysIndexing = blnTempUseIsys
        objLicenceData.Save()
      End If
      ' Set only after a successful reconcile; otherwise it keeps the False assigned earlier.
      m_blnUseIsysIndexing = blnTempUseIsys

    Catch : End Try

  End Sub
  Public ReadOnly Property ProductSerialNumber() As String
    Get
      Return m_strProductSerialNumber
    End Get
  End Property

  Public ReadOnly Property ZALSANIXOffice() As String
    Get
      Return m_strZALSANIXOffice
    End Get
  End Property

  ''' <summary>
  ''' Kept as text, unlike DropDeadDate and StartDate, which are converted with CDate.
  ''' </summary>
  Public ReadOnly Property DateCreated() As String
    Get
      Return m_strDateCreated
    End Get
  End Property

  Public ReadOnly Property CustomerNumber() As String
    Get
      Return m_strCustomerNumber
    End Get
  End Property

  Public ReadOnly Property CustomerName() As String
    Get
      Return m_strCustomerName
    End Get
  End Property

  Public ReadOnly Property ProductName() As String
    Get
      Return m_strProductName
    End Get
  End Property

  Public ReadOnly Property ProductVersion() As String
    Get
      Return m_strProductVersion
    End Get
  End Property

  Public ReadOnly Property PatchVersion() As String
    Get
      Return m_strPatchVersion
    End Get
  End Property

  Public ReadOnly Property ProductBuildDate() As String
    Get
      Return m_strProductBuildDate
    End Get
  End Property

  Public ReadOnly Property Database() As String
    Get
      Return m_strDatabase
    End Get
  End Property

  ''' <summary>
  ''' Count values such as this are kept as the decrypted text, e.g. "25", and are not parsed here.
  ''' </summary>
  Public ReadOnly Property NumberOfUsers() As String
    Get
      Return m_strNumberOfUsers
    End Get
  End Property

  Public ReadOnly Property NumberOfMailboxes() As String
    Get
      Return m_strNumberOfMailboxes
    End Get
  End Property

  Public ReadOnly Property NumberOfDocuments() As String
    Get
      Return m_strNumberOfDocuments
    End Get
  End Property

  Public ReadOnly Property InvoiceDate() As String
    Get
      Return m_strInvoiceDate
    End Get
  End Property

  Public ReadOnly Property LiveOrDemo() As String
    Get
      Return m_strLiveOrDemo
    End Get
  End Property

  Public ReadOnly Property DropDeadDate() As Date
    Get
      Return m_dtDropDeadDate
    End Get
  End Property

  Public ReadOnly Property StartDate() As Date
    Get
      Return m_dtStartDate
    End Get
  End Property

  ''' <summary>
  ''' Reports only whether the path existed when last loaded, not whether decryption succeeded.
  ''' </summary>
  Public ReadOnly Property Exists() As Boolean
    Get
      Return m_blnExists
    End Get
  End Property

  Public ReadOnly Property UseIsysIndexing() As Boolean
    Get
      Return m_blnUseIsysIndexing
    End Get
  End Property

  ''' <summary>
  ''' Returns False when there is no drop-dead date or when the licence is a product-key
  ''' subscription; only otherwise is the date passed to K1Library.Licensing.License.HasExpired.
  ''' </summary>
  Public Overloads ReadOnly Property HasExpired() As Boolean
    Get
      ' Comparing a Date with Nothing tests for Date.MinValue, the value stored when the node was
      ' empty.
      If m_dtDropDeadDate = Nothing Then
        Return False
      Else
        If m_blnIsSubscription = True Then
          Return False
        End If
        Return K1Library.Licensing.License.HasExpired(m_dtDropDeadDate)
      End If
    End Get
  End Property

#Region "Load the file to the data object"

  ''' <summary>
  ''' Reads the whole file, strips the 16-byte IV prefix and decrypts with the fixed-key cipher,
  ''' then decodes UTF-16 text; any error becomes one generic exception, which both callers swallow.
  ''' </summary>
  Private Function LoadXMLFromEncryptedFile(ByVal strFile As String) As String
    'load the file from a file
    'then convert the loaded string to xml data

    Dim objFileStream As FileStream = Nothing
    Dim arrBytes As Byte()
    Dim objEncryption As New clsNewEncryption(True)
    Dim strDecryptedString As String

    ' *** load the file data into the data object
    Try

      objFileStream = File.OpenRead(strFile)

      ' copy values from the stream
      ReDim arrBytes(CInt(objFileStream.Length - 1))
      ' The array was sized to exactly Length bytes, e.g. a 48-byte file fills indexes 0 to 47.
      objFileStream.Read(arrBytes, 0, CInt(objFileStream.Length))

      'close and dispose
      objFileStream.Close()
      objFileStream.Dispose()

      'decrypt the bytes in the arrays
      strDecryptedString = objEncryption.GetString(objEncryption.Decrypt(arrBytes))

      objEncryption = Nothing

      Return strDecryptedString

    Catch ex As Exception
      Throw New Exception("The Key File cannot be loaded.")
    End Try

  End Function

  ''' <summary>
  ''' Same decryption as LoadXMLFromEncryptedFile but from bytes already in memory; failures are
  ''' replaced by the DataObject_CantDeryptString resource message.
  ''' </summary>
  Private Shared Function DecryptLicenseFile(ByVal arrBytes() As Byte) As String
    'decrypt the given byte array to a string
    Dim objEncryption As New clsNewEncryption(True)
    Dim strDecryptedData As String

    Try

      strDecryptedData = objEncryption.GetString(objEncryption.Decrypt(arrBytes))

      objEncryption = Nothing

      Return strDecryptedData

    Catch ex As Exception
      Throw New Exception(My.Resources.DataObject_CantDeryptString)
    End Try

  End Function

#End Region

  ''' <summary>
  ''' Repeats the constructor's stages on this instance, with differences: the install file is
  ''' looked up from the licence file's own directory, missing DropDeadDate and StartDate nodes are
  ''' tolerated, only non-empty install-file values overwrite registration settings, and the sync
  ''' sits inside the licence Try, so it is skipped when the licence cannot be read.
  ''' </summary>
  Public Sub RePopulate(ByVal strFilePath As String)
    Dim blnCreateIfNotExists As Boolean
    Dim objLicenceDA As New K1Library.Features.Maintenance.Licencing.clsLicencingData
    Dim objLicenceData As K1Library.Features.Maintenance.Licencing.clsLicencingData
    Dim objXMLDoc As XmlDocument
    Dim objKey As XmlNode
    Dim objKeys As XmlNodeList
    Dim objEncryption As New clsNewEncryption(True)
    Dim objRegistrationDA As New K1Library.Features.Maintenance.Registration.clsRegistrationData
    Dim objInstallFile As clsInstallFile
    Dim objInstallFileFileInfo As FileInfo
    Dim strExtractPath As String
    Dim blnUpdateRegistrationData As Boolean
    Dim blnTempUseIsys As Boolean
    Dim strDocumentsBeingIndexed As String
    Dim strProductSerialNumber As String
    Dim strLicenceData As String

    Try
      If (Not File.Exists(strFilePath)) Then
        m_blnExists = False
      Else
        m_blnExists = True
      End If

    Catch e As Exception
    End Try

    Try
      ' *** build the in memory data document from the file,
      ' decrypt the data, and load the app.
      strLicenceData = LoadXMLFromEncryptedFile(strFilePath)

      ' build the XML document
      objXMLDoc = New XmlDocument
      objXMLDoc.LoadXml(strLicenceData)


      objKeys = objXMLDoc.GetElementsByTagName("Licence")

      For Each objKey In objKeys
        m_strProductSerialNumber = objEncryption.Decrypt(objKey.SelectSingleNode("ProductSerialNumber").InnerText)
        m_strZALSANIXOffice = objEncryption.Decrypt(objKey.SelectSingleNode("ZALSANIXOffice").InnerText)
        m_strDateCreated = objEncryption.Decrypt(objKey.SelectSingleNode("DateCreated").InnerText)
        m_strCustomerNumber = objEncryption.Decrypt(objKey.SelectSingleNode("CustomerNumber").InnerText)
        m_strCustomerName = objEncryption.Decrypt(objKey.SelectSingleNode("CustomerName").InnerText)
        m_strProductName = objEncryption.Decrypt(objKey.SelectSingleNode("ProductName").InnerText)
        m_strProductVersion = objEncryption.Decrypt(objKey.SelectSingleNode("ProductVersion").InnerText)
            m_strPatchVersion = objEncryption.Decrypt(objKey.SelectSingleNode("PatchVersion").InnerText)
        m_strProductBuildDate = objEncryption.Decrypt(objKey.SelectSingleNode("ProductBuildDate").InnerText)
        m_strDatabase = objEncryption.Decrypt(objKey.SelectSingleNode("Database").InnerText)
        m_strNumberOfUsers = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfUsers").InnerText)
        m_strNumberOfMailboxes = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfMailboxes").InnerText)
        m_strNumberOfDocuments = objEncryption.Decrypt(objKey.SelectSingleNode("NumberOfDocuments").InnerText)
            m_strInvoiceDate = objEncryption.Decrypt(objKey.SelectSingleNode("InvoiceDate").InnerText)
            m_strLiveOrDemo = objEncryption.Decrypt(objKey.SelectSingleNode("LiveOrDemo").InnerText)

            If (objKey.SelectSingleNode("DropDeadDate") Is Nothing OrElse String.IsNullOrEmpty(objKey.SelectSingleNode("DropDeadDate").InnerText)) Then
              m_dtDropDeadDate = Nothing
            Else
              m_dtDropDeadDate = CDate(objEncryption.Decrypt(objKey.SelectSingleNode("DropDeadDate").InnerText))
            End If

            If (objKey.SelectSingleNode("StartDate") Is Nothing OrElse String.IsNullOrEmpty(objKey.SelectSingleNode("StartDate").InnerText)) Then
          m_dtStartDate = Nothing
        Else
          m_dtStartDate = CDate(objEncryption.Decrypt(objKey.SelectSingleNode("StartDate").InnerText))
        End If

      Next objKey

      Try
        ' Extract the path from the full filename.
        strExtractPath = strFilePath.Substring(0, strFilePath.LastIndexOfAny({"\"c, "/"c}))

        objInstallFile = New clsInstallFile(strExtractPath)

        objInstallFileFileInfo = New FileInfo(strFilePath)

        ' Dont update the registration if the install file is last seen.
        blnUpdateRegistrationData = (objInstallFileFileInfo.DirectoryName.ToLower <> strExtractPath)

        If (blnUpdateRegistrationData = True) Then
          'ensure that we dont overwrite the existing registration details with empty fields

          If Not String.IsNullOrEmpty(objInstallFile.ProductSerialNumber) Then objRegistrationDA.RegistrationSerialNo = objInstallFile.ProductSerialNumber
          If Not String.IsNullOrEmpty(objInstallFile.CustomerNumber) Then objRegistrationDA.CustomerNumber = objInstallFile.CustomerNumber
          If Not String.IsNullOrEmpty(objInstallFile.EmailAddress) Then objRegistrationDA.EmailAddress = objInstallFile.EmailAddress
          If Not String.IsNullOrEmpty(objInstallFile.OrganizationName) Then objRegistrationDA.OrganizationName = objInstallFile.OrganizationName
          If Not String.IsNullOrEmpty(objInstallFile.ShippingAddress) Then objRegistrationDA.ShippingAddress = objInstallFile.ShippingAddress

          ' Registered is written even when every other value was empty, so it always follows the
          ' install file's existence.
          If objInstallFile.Exists Then
            objRegistrationDA.Registered = True
          Else
            objRegistrationDA.Registered = False
          End If

          objRegistrationDA.UpdateRegistrationSettings()
        End If

      Catch
      End Try

    Catch ex As Exception
      'don't do anything here
    End Try

    ' From here on the steps match the constructor, with strExtractPath reused for the
    ' install-file reads below.
    m_blnIsSubscription = False
    m_blnUseIsysIndexing = False

    ' Check if we have subscriptions loaded.
    objLicenceData = New K1Library.Features.Maintenance.Licencing.clsLicencingData
    objLicenceData.Database = m_strDatabase
    Call objLicenceData.GetLicencedFeatures()
    If objLicenceData.ContainsSubscriptions Then

      'we have a subscription so check if it's an product key then get unsername and password
      m_blnIsSubscription = True
      If objLicenceData.SubscriptionIsProductKey Then
        'username and password set to install file serial number
        'install file serial number = the s/n in the licence
        objInstallFile = New clsInstallFile(strExtractPath)

        strProductSerialNumber = objInstallFile.ProductSerialNumber
        objRegistrationDA.RegistrationSerialNo = strProductSerialNumber

      Else
        objLicenceData.UseSubscriptions = True
        Call objLicenceData.GetLicencedFeatures()
        m_blnIsSubscription = False
      End If
    End If

    If m_blnIsSubscription Then
      'username and password set to install file serial number
      objInstallFile = New clsInstallFile(strExtractPath)
      strProductSerialNumber = objInstallFile.ProductSerialNumber
      'for offline so look in licencefile.

      Call objRegistrationDA.RetrieveRegistrationSettingsFromLicenceFile(strProductSerialNumber, m_strDatabase)

    End If

    ' Same indexing reconcile as the constructor: the flag is saved back only when it changes and
    ' stays False on any failure.
    Try
      blnCreateIfNotExists = True
      objLicenceDA.GetLicencingSettingsFromLocal(blnCreateIfNotExists)

      blnTempUseIsys = objLicenceData.UseIsysIndexing

      ' Check if it's true but there are no documents being indexed; if so keep it false.
      If (blnTempUseIsys = True) Then
        strDocumentsBeingIndexed = objLicenceData.DocumentsBeingIndexed
        blnTempUseIsys = strDocumentsBeingIndexed.Length > 0
      End If

      If blnTempUseIsys <> objLicenceData.UseIsysIndexing Then
        objLicenceData.UseIsysIndexing = blnTempUseIsys
        objLicenceData.Save()
      End If
      m_blnUseIsysIndexing = blnTempUseIsys

    Catch : End Try

  End Sub

End Class
