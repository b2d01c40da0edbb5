Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Class clsEncryption

  Private m_objCipher As RijndaelManaged
  Private m_blnUseDefaultIV As Boolean

  Private ReadOnly cENCRYPTIONBLOCKSIZE As Integer = 128
  Private ReadOnly cENCRYPTIONSTRENGTH As Integer = 256

#Region " Constructors "

  Private Sub New()

  End Sub

  Public Sub New(ByVal blnInternal As Boolean)
    MyBase.New()

    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    m_objCipher.Key = GetDefaultKey()
    m_objCipher.IV = GetDefaultIV()

  End Sub

  Public Sub New(ByVal blnInternal As Boolean, ByVal blnUseDefaultIV As Boolean)
    MyBase.New()

    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    m_objCipher.Key = GetDefaultKey()

    m_blnUseDefaultIV = blnUseDefaultIV
    If (m_blnUseDefaultIV) Then
      m_objCipher.IV = GetDefaultIV()
    End If

  End Sub

  Public Sub New(ByVal strKey As String)
    MyBase.New()

    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    m_objCipher.Key = GetKey(strKey)
    m_objCipher.IV = GetDefaultIV()

  End Sub

#End Region

  Public Property UseDefaultIV() As Boolean
    Get
      Return m_blnUseDefaultIV
    End Get
    Set(ByVal value As Boolean)
      m_blnUseDefaultIV = value
    End Set
  End Property

#Region " Encrypt "

#Region " Strings "

  Public Function Encrypt(ByVal strPlainText As String) As String
    'encrypt a string with a new random IV

    Dim arrCipherText As Byte()
    Dim arrPlainText As Byte()
    Dim objCryptoTransform As ICryptoTransform
    Dim strPrefix As String

    'create the transformation object
    objCryptoTransform = m_objCipher.CreateEncryptor
    'encrypt the text
    arrPlainText = GetLittleEndianBytesFromStringAllowNothing(strPlainText)
    arrCipherText = TransformFinalBlock(objCryptoTransform, arrPlainText)

    'if the IV is being prepended, prepend it without encrypting
    If (m_blnUseDefaultIV = False) Then
      strPrefix = Convert.ToBase64String(m_objCipher.IV) & ChrW(&H4)
    End If

    Return strPrefix & Convert.ToBase64String(arrCipherText)

  End Function

#End Region

#Region " Bytes "

  Public Function Encrypt(ByVal arrPlainText As Byte()) As Byte()
    'encrypt a string with a new random IV

    Dim arrCipherText As Byte()
    Dim objCryptoTransform As ICryptoTransform

    'create the transformation object
    objCryptoTransform = m_objCipher.CreateEncryptor
    'encrypt the text
    arrCipherText = TransformFinalBlock(objCryptoTransform, arrPlainText)

    'if the IV is being prepended, prepend it without encrypting
    If (m_blnUseDefaultIV = False) Then
      Dim arrWithPrefix(m_objCipher.IV.Length + arrCipherText.Length - 1) As Byte
      Array.Copy(m_objCipher.IV, arrWithPrefix, m_objCipher.IV.Length)
      Array.Copy(arrCipherText, 0, arrWithPrefix, m_objCipher.IV.Length, arrCipherText.Length)

      Return arrWithPrefix
    End If

    Return arrCipherText

  End Function

#End Region

#Region " Stream "

  Public Function Encrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    'encrypt a string with a new random IV

    Dim objOutputStream As MemoryStream

    objOutputStream = New MemoryStream( _
      Me.Encrypt(objInputStream.ToArray))

    Return objOutputStream

  End Function

#End Region

#End Region

#Region " Decrypt "

#Region " Strings "

  Public Function Decrypt(ByVal strCipherText As String) As String
    'decrypt a string, reading the IV from the input text if
    ' 'UseDefaultIV' is false.

    Dim arrPlainText As Byte()
    Dim objCryptoTransform As ICryptoTransform
    Dim intSplitResult As Integer
    Dim strPartOne, strPartTwo As String

    'if the IV is being prepended, get it from the string without decrypting
    If (m_blnUseDefaultIV = False) Then
      'split the string at EOT
      intSplitResult = strCipherText.IndexOf(ChrW(&H4))
      'split the text
      strPartOne = strCipherText.Substring(0, intSplitResult)
      strPartTwo = strCipherText.Substring(intSplitResult + 1, _
       strCipherText.Length - (intSplitResult + 1))

      m_objCipher.IV = Convert.FromBase64String(strPartOne)

      strCipherText = strPartTwo

    End If

    'decrypt the text
    objCryptoTransform = m_objCipher.CreateDecryptor
    arrPlainText = TransformFinalBlock(objCryptoTransform, _
       Convert.FromBase64String(strCipherText))

    Return GetStringFromLittleEndianBytes(arrPlainText)

  End Function

#End Region

#Region " Bytes "

  Public Function Decrypt(ByVal arrCipherText As Byte()) As Byte()
    'decrypt a string, reading the IV from the input text if
    ' 'UseDefaultIV' is false.

    Dim arrPlainText As Byte()
    Dim objCryptoTransform As ICryptoTransform

    'if the IV is being prepended, get it from the string without decrypting
    If (m_blnUseDefaultIV = False) Then
      Dim arrPrefix(m_objCipher.IV.Length - 1) As Byte
      Dim arrStrippedCipherText(arrCipherText.Length - m_objCipher.IV.Length - 1) As Byte

      Array.Copy(arrCipherText, arrPrefix, arrPrefix.Length)
      Array.Copy(arrCipherText, m_objCipher.IV.Length, _
       arrStrippedCipherText, 0, arrStrippedCipherText.Length)

      m_objCipher.IV = arrPrefix

      arrCipherText = arrStrippedCipherText
    End If

    'decrypt the text
    objCryptoTransform = m_objCipher.CreateDecryptor
    arrPlainText = TransformFinalBlock(objCryptoTransform, arrCipherText)

    Return arrPlainText

  End Function

#End Region

#Region " Stream "

  Private Function Decrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    'decrypt a string, reading the IV from the input text if
    ' 'UseDefaultIV' is false.

    Dim objOutputStream As MemoryStream

    objOutputStream = New MemoryStream( _
       Me.Decrypt(objInputStream.ToArray))

    Return objOutputStream

  End Function

#End Region

#End Region

#Region " Support functions "

  Private Function GetDefaultKey() As Byte()
    'get the static key that will be used as a default in this instance
    Return System.Text.Encoding.Unicode.GetBytes("<ENCRYPTION-KEY>")

  End Function

  Private Function GetKey(ByVal strPlainKey As String) As Byte()
    'hash a plain key to the correct length

    Dim objHashProvider As SHA256Managed

    objHashProvider = New SHA256Managed
    Return objHashProvider.ComputeHash(System.Text.Encoding.Unicode.GetBytes(strPlainKey))

  End Function

  Private Function GetDefaultIV() As Byte()
    'get the static IV to be used as a default in this instance

    Return System.Text.Encoding.Unicode.GetBytes("<IV-KEY>")

  End Function

  Private Function GetLittleEndianBytesFromStringAllowNothing(ByVal strText As String) As Byte()
    'get the UTF-16LE bytes of the text; Nothing gives an empty array
    Return System.Text.Encoding.Unicode.GetBytes(If(strText, ""))
  End Function

  Private Function GetStringFromLittleEndianBytes(ByVal arrBytes() As Byte) As String
    'get the text from its UTF-16LE bytes
    Return System.Text.Encoding.Unicode.GetString(arrBytes)
  End Function

  Private Function TransformFinalBlock(ByVal objCryptoTransform As ICryptoTransform, _
      ByVal arrText() As Byte) As Byte()
    Return objCryptoTransform.TransformFinalBlock(arrText, 0, arrText.Length)
  End Function

  Private Shared Function ToHex(ByVal arrBytes() As Byte) As String
    'convert the input byte array to a hexadecimal string

    Dim strHex As String
    Dim intIndex, intLast As Integer

    With New System.Text.StringBuilder
      strHex = "0123456789ABCDEF"
      intLast = arrBytes.Length - 1
      For intIndex = 0 To intLast
        .Append(CChar(strHex.Substring(arrBytes(intIndex) >> 4, 1)))
        .Append(CChar(strHex.Substring(arrBytes(intIndex) And 15, 1)))
      Next
      Return .ToString
    End With

  End Function

#End Region


End Class
