Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml

''' <summary>
''' Holds registration details decrypted once from an encrypted XML file in the constructor; the
''' properties only return the stored values and never reread the file.
''' </summary>
Public Class clsInstallFile

  Private m_strProductSerialNumber As String
  Private m_strCustomerNumber As String
  Private m_strEmailAddress As String
  Private m_strOrganizationName As String
  Private m_strShippingAddress As String
  Private m_dtRegistered As Date
  ''' <summary>
  ''' Reflects File.Exists at construction time only, whether or not the contents could be read.
  ''' </summary>
  Private m_blnExists As Boolean


  Public Sub New(ByVal strFilePath As String)
    Dim strFileData As String
    Dim objRegistrationDA As New K1Library.Features.Maintenance.Registration.clsRegistrationData
    Dim objXMLDoc As XmlDocument
    Dim objKey As XmlNode
    Dim objKeys As XmlNodeList
    Dim objEncryption As New clsNewEncryption(True)

    Try
      If (Not File.Exists(strFilePath)) Then
        m_blnExists = False
      Else
        m_blnExists = True
      End If

    Catch e As Exception
    End Try

    ' Any failure here, such as a missing file, wrong key, malformed XML or absent element, is
    ' swallowed; fields set before the failure keep their values and the rest stay Nothing.
    Try
      ' *** build the in memory data document from the file,
      ' decrypt the data, and load the app.
      strFileData = LoadXMLFromEncryptedFile(strFilePath)

      ' build the XML document
      objXMLDoc = New XmlDocument
      objXMLDoc.LoadXml(strFileData)


      ' Each Registration element overwrites the same fields, so with several elements the last
      ' one wins.
      objKeys = objXMLDoc.GetElementsByTagName("Registration")

      For Each objKey In objKeys
        ' Each element's text is a separate IV-prefixed string from
        ' clsNewEncryption.Encrypt(String), decrypted on top of the whole-file decryption.
        m_strProductSerialNumber = objEncryption.Decrypt(objKey.SelectSingleNode("ProductSerialNumber").InnerText)
        m_strCustomerNumber = objEncryption.Decrypt(objKey.SelectSingleNode("CustomerNumber").InnerText)
        m_strEmailAddress = objEncryption.Decrypt(objKey.SelectSingleNode("EmailAddress").InnerText)
        m_strOrganizationName = objEncryption.Decrypt(objKey.SelectSingleNode("OrganizationName").InnerText)
        m_strShippingAddress = objEncryption.Decrypt(objKey.SelectSingleNode("ShippingAddress").InnerText)

        ' A missing or empty DateRegistered leaves Date.MinValue; otherwise CDate parses the
        ' decrypted text with the current culture.
        If (objKey.SelectSingleNode("DateRegistered") Is Nothing OrElse String.IsNullOrEmpty(objKey.SelectSingleNode("DateRegistered").InnerText)) Then
          m_dtRegistered = Nothing
        Else
          m_dtRegistered = CDate(objEncryption.Decrypt(objKey.SelectSingleNode("DateRegistered").InnerText))
        End If
      Next objKey

    Catch ex As Exception
      'don't do anything here
    End Try

  End Sub

  Public ReadOnly Property ProductSerialNumber() As String
    Get
      Return m_strProductSerialNumber
    End Get
  End Property

  Public ReadOnly Property CustomerNumber() As String
    Get
      Return m_strCustomerNumber
    End Get
  End Property

  Public ReadOnly Property EmailAddress() As String
    Get
      Return m_strEmailAddress
    End Get
  End Property

  Public ReadOnly Property OrganizationName() As String
    Get
      Return m_strOrganizationName
    End Get
  End Property

  Public ReadOnly Property ShippingAddress() As String
    Get
      Return m_strShippingAddress
    End Get
  End Property

  ''' <summary>
  ''' Date.MinValue when no date was stored or the file could not be read.
  ''' </summary>
  Public ReadOnly Property DateRegistered() As Date
    Get
      Return m_dtRegistered
    End Get
  End Property

  Public ReadOnly Property Exists() As Boolean
    Get
      Return m_blnExists
    End Get
  End Property

#Region "Load the file to the data object"

  ''' <summary>
  ''' Reads the whole file, lets the byte Decrypt strip the 16-byte IV prefix, then decodes UTF-16
  ''' text; any failure becomes one generic exception, which the constructor swallows.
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

#End Region

End Class
