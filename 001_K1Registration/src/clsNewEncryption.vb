Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Wraps a Rijndael cipher with a 256-bit key and 128-bit blocks; every ciphertext it produces
''' carries its IV in front, so decrypting needs only the same key.
''' </summary>
Public Class clsNewEncryption

  Private ReadOnly cENCRYPTIONBLOCKSIZE As Integer = 128
  Private ReadOnly cENCRYPTIONSTRENGTH As Integer = 256
  ''' <summary>
  ''' One cipher per instance: Decrypt replaces its IV, and Encrypt writes out whichever IV it
  ''' currently holds.
  ''' </summary>
  Private m_objCipher As RijndaelManaged

#Region " Constructors "

  ''' <summary>
  ''' Private so that callers must choose one of the key-setting constructors.
  ''' </summary>
  Private Sub New()
  End Sub

  ''' <summary>
  ''' The Boolean is not read; it only picks the fixed-key overload. KeySize and BlockSize are set
  ''' before Key because changing a size clears the key and IV.
  ''' </summary>
  Public Sub New(ByVal blnInternal As Boolean)
    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    ' The UTF-16 bytes of a fixed string are used unhashed, so their count must be a valid key
    ' length or the assignment throws.
    m_objCipher.Key = GetDefaultKey()
  End Sub

  Public Sub New(ByVal strKey As String)
    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    ' The caller's string is hashed by GetKey, so any length yields a 32-byte key.
    m_objCipher.Key = GetKey(strKey)
  End Sub

#End Region

#Region " Encrypt "

  Public Function Encrypt(ByVal strPlainText As String) As String
    Dim arrCipherText As Byte()
    Dim arrPlainText As Byte()
    Dim strPrefix As String

    With New StringBuilder
      arrPlainText = GetBytes(strPlainText)
      arrCipherText = TransformFinalBlock(m_objCipher.CreateEncryptor, arrPlainText)

      strPrefix = Convert.ToBase64String(m_objCipher.IV)
      ' Output is Base64(IV), then U+0004, then Base64(ciphertext); e.g. "AB" is 4 UTF-16 bytes
      ' padded to 16, so 24 + 1 + 24 = 49 characters.
      Return .Append(strPrefix).Append(ChrW(&H4)).Append(Convert.ToBase64String(arrCipherText)).ToString
    End With

  End Function

  Public Function Encrypt(ByVal arrPlainText As Byte()) As Byte()
    Dim arrCipherText As Byte()
    Dim arrWithPrefix() As Byte

    arrCipherText = TransformFinalBlock(m_objCipher.CreateEncryptor, arrPlainText)

    ' Sized to IV plus ciphertext; e.g. 20 plaintext bytes pad to 32, giving 16 + 32 = 48 bytes.
    ReDim Preserve arrWithPrefix(m_objCipher.IV.Length + arrCipherText.Length - 1)

    Array.Copy(m_objCipher.IV, arrWithPrefix, m_objCipher.IV.Length)
    Array.Copy(arrCipherText, 0, arrWithPrefix, m_objCipher.IV.Length, arrCipherText.Length)

    Return arrWithPrefix
  End Function

  Public Function Encrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    Dim objOutputStream As New MemoryStream(Encrypt(objInputStream.ToArray))
    Return objOutputStream
  End Function

#End Region

#Region " Decrypt "
  Public Function Decrypt(ByVal strCipherText As String) As String
    Dim arrPlainText As Byte()
    Dim intSplitResult As Integer
    Dim strPartOne, strPartTwo As String

    ' Base64 never contains U+0004, so the first one is the separator; without it IndexOf gives -1
    ' and Substring throws.
    intSplitResult = strCipherText.IndexOf(ChrW(&H4))
    strPartOne = strCipherText.Substring(0, intSplitResult)
    strPartTwo = strCipherText.Substring(intSplitResult + 1, _
    strCipherText.Length - (intSplitResult + 1))
    ' The IV stays set on the shared cipher after this call.
    m_objCipher.IV = Convert.FromBase64String(strPartOne)
    strCipherText = strPartTwo

    arrPlainText = TransformFinalBlock(m_objCipher.CreateDecryptor, Convert.FromBase64String(strCipherText))
    Return GetString(arrPlainText)
  End Function

  Public Function Decrypt(ByVal arrCipherText As Byte()) As Byte()
    Dim arrPlainText As Byte()

    ' The IV length is read before the IV is replaced; with a 128-bit block it is 16, so input
    ' must be at least 16 bytes.
    Dim arrPrefix(m_objCipher.IV.Length - 1) As Byte
    Dim arrStrippedCipherText(arrCipherText.Length - m_objCipher.IV.Length - 1) As Byte
    Array.Copy(arrCipherText, arrPrefix, arrPrefix.Length)
    Array.Copy(arrCipherText, m_objCipher.IV.Length, arrStrippedCipherText, 0, arrStrippedCipherText.Length)
    m_objCipher.IV = arrPrefix
    arrCipherText = arrStrippedCipherText

    arrPlainText = TransformFinalBlock(m_objCipher.CreateDecryptor, arrCipherText)
    Return arrPlainText
  End Function

  Private Function Decrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    Dim objOutputStream As New MemoryStream(Decrypt(objInputStream.ToArray))
    Return objOutputStream
  End Function

#End Region

#Region " Support functions "

  Public Function GetString(ByVal arrBytes() As Byte) As String
    ' Nothing or an empty array gives an empty string instead of an error.
    If Not arrBytes Is Nothing AndAlso arrBytes.GetUpperBound(0) >= 0 Then
      Return Encoding.Unicode.GetString(arrBytes)
    Else
      Return ""
    End If
  End Function

  Public Function GetBytes(ByVal strText As String) As Byte()
    Return Encoding.Unicode.GetBytes(strText)
  End Function

  Private Function GetDefaultKey() As Byte()
    Return GetBytes("<ENCRYPTION-KEY>")
  End Function

  Private Function GetKey(ByVal strPlainKey As String) As Byte()
    'hash a plain key to the correct length
    Dim objHashProvider As New SHA256Managed

    Return objHashProvider.ComputeHash(GetBytes(strPlainKey))
  End Function

  Private Function TransformFinalBlock(ByVal objCryptoTransform As ICryptoTransform, _
      ByVal arrText() As Byte) As Byte()
    ' The whole array goes through in one final call, so padding is added or removed here.
    Return objCryptoTransform.TransformFinalBlock(arrText, 0, arrText.Length)
  End Function

  Private Shared Function ToHex(ByVal arrBytes As Byte()) As String
    ' Dash-separated hex, e.g. bytes 10 and 255 give "0A-FF".
    Return BitConverter.ToString(arrBytes)
  End Function

#End Region

End Class
