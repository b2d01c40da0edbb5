Imports System.Security.Cryptography
Imports System.IO


Class clsR6Encryption
  Private m_objCipher As RijndaelManaged
  Private m_blnUseDefaultIV As Boolean


  Private ReadOnly cENCRYPTIONBLOCKSIZE As Integer = 128
  Private ReadOnly cENCRYPTIONSTRENGTH As Integer = 256


  Private Sub New()


  End Sub

  Public Sub New(ByVal blnInternal As Boolean)
    '-- Just use the defult key
    Dim arrKey() As Byte
    Dim arrIV() As Byte
    Const strDEFAULTPASSPHRASE As String = "<DEFAULT-PASSPHRASE>"
    '--


    If blnInternal Then
      arrIV = GetDefaultIV()
      arrKey = GetKey(strDEFAULTPASSPHRASE)

      m_objCipher = New RijndaelManaged
      m_objCipher.KeySize = cENCRYPTIONSTRENGTH
      m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
      m_objCipher.Key = arrKey
      m_objCipher.IV = arrIV
    Else
      m_objCipher = New RijndaelManaged
    End If

  End Sub


  Public Sub New(ByVal blnInternal As Boolean, ByVal blnUseDefaultIV As Boolean)
    '-- Just use the defult key
    Const strDEFAULTPASSPHRASE As String = "<DEFAULT-PASSPHRASE>"
    '--


    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    m_objCipher.Key = GetKey(strDEFAULTPASSPHRASE)

    If blnUseDefaultIV Then
      m_objCipher.IV = GetDefaultIV()
    End If

    m_objCipher.Mode = CipherMode.CBC
    m_objCipher.Padding = PaddingMode.Zeros


  End Sub

  Public Sub New(ByVal strKey As String)

    m_objCipher = New RijndaelManaged
    m_objCipher.KeySize = cENCRYPTIONSTRENGTH
    m_objCipher.BlockSize = cENCRYPTIONBLOCKSIZE
    m_objCipher.Key = GetKey(strKey)

  End Sub


  Public Property UseDefaultIV() As Boolean
    Get
      Return m_blnUseDefaultIV
    End Get
    Set(ByVal Value As Boolean)
      m_blnUseDefaultIV = Value
    End Set
  End Property

  Public Function Encrypt(ByVal strPlainText As String) As String
    '==============================================================
    'Purpose    : This function will encrypt the passed string
    '             of plain text and return the encrypted string
    'Inputs     : strPlainText
    'Outputs    : String - the cipher

    '==============================================================
    Dim arrCipher() As Byte

    arrCipher = Me.Encrypt(GetBytes(strPlainText))

    Return Convert.ToBase64String(arrCipher)
  End Function


  Public Function Encrypt(ByVal arrPlainText() As Byte) As Byte()
    '==============================================================
    'Purpose    : This function will encrypt the passed bytes
    '             of plain text and return the encrypted bytes
    'Inputs     : arrPlainText
    'Outputs    : Byte() - the cipher

    '==============================================================
    Dim objInputStream As MemoryStream
    Dim objOutputStream As MemoryStream

    objInputStream = New MemoryStream(arrPlainText)
    objOutputStream = Me.Encrypt(objInputStream)
    Return objOutputStream.ToArray
  End Function

  Public Function Encrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    '==============================================================
    'Purpose    : This function will encrypt the passed stream
    '             of plain text and return the encrypted stream
    'Inputs     : objInputStream
    'Outputs    : MemoryStream - the cipher

    '==============================================================
    Dim objOutputStream As MemoryStream
    Dim arrPlainText() As Byte
    Dim objCryptoStream As CryptoStream
    Dim objEncryptor As ICryptoTransform

    objOutputStream = New MemoryStream
    objEncryptor = m_objCipher.CreateEncryptor()

    arrPlainText = objInputStream.ToArray
    objCryptoStream = New CryptoStream(objOutputStream, objEncryptor, CryptoStreamMode.Write)
    objCryptoStream.Write(arrPlainText, 0, arrPlainText.Length)
    objCryptoStream.FlushFinalBlock()
    Return objOutputStream

  End Function


  Public Function Decrypt(ByVal strCipherText As String) As String
    '==============================================================
    'Purpose    : This function will Decrypt the passed string
    '             of cipher text and return the Decrypted string
    'Inputs     : strCipherText
    'Outputs    : String - the plain text

    '==============================================================
    Dim arrBytes() As Byte
    Dim arrCipher() As Byte

    arrCipher = Convert.FromBase64String(strCipherText)
    arrBytes = Me.Decrypt(arrCipher)

    Return GetString(arrBytes)


  End Function

  Public Function Decrypt(ByVal arrCipherText() As Byte) As Byte()
    '==============================================================
    'Purpose    : This function will Decrypt the passed bytes
    '             of cipher text and return the Decrypted bytes
    'Inputs     : arrCipherText
    'Outputs    : Byte() - the plain text

    '==============================================================
    Dim objInputStream As MemoryStream
    Dim objOutputStream As MemoryStream

    objInputStream = New MemoryStream(arrCipherText)
    objOutputStream = Me.Decrypt(objInputStream)

    Return objOutputStream.ToArray


  End Function


  Private Function Decrypt(ByVal objInputStream As MemoryStream) As MemoryStream
    '==============================================================
    'Purpose    : This function will Decrypt the passed stream
    '             of cipher text and return the Decrypted stream
    'Inputs     : objInputStream
    'Outputs    : MemoryStream - the plain text

    '==============================================================
    Dim objOutputStream As MemoryStream
    Dim objDecryptor As ICryptoTransform
    Dim arrCipherText() As Byte
    Dim objCryptoStream As CryptoStream

    objOutputStream = New MemoryStream
    objDecryptor = m_objCipher.CreateDecryptor()

    arrCipherText = objInputStream.ToArray
    objCryptoStream = New CryptoStream(objOutputStream, objDecryptor, CryptoStreamMode.Write)
    objCryptoStream.Write(arrCipherText, 0, arrCipherText.Length)
    objCryptoStream.Clear()
    objOutputStream.Close()

    Return objOutputStream


  End Function


  Private Function GetDefaultKey() As Byte()


  End Function

  Private Function GetKey(ByVal strPlainKey As String) As Byte()
    Dim arrBytes() As Byte
    Dim arrHashBytes() As Byte
    Dim objSHA256 As SHA256

    arrBytes = GetBytes(strPlainKey)
    'SHA256 gives a result array of 32 hashed bytes, the 256-bit key size
    objSHA256 = New SHA256Managed
    arrHashBytes = objSHA256.ComputeHash(arrBytes)


    Return arrHashBytes

  End Function

  Private Function GetDefaultIV() As Byte()
    Dim arrIV() As Byte

    arrIV = GetBytes("<DEFAULT-IV>")

    Return arrIV


  End Function

  Private Shared Function ToHex(ByVal arrBytes() As Byte) As String
    Dim strResult As String
    Dim intCounter As Integer

    strResult = ""
    For intCounter = 0 To arrBytes.Length - 1
      strResult = String.Concat(strResult, Microsoft.VisualBasic.Right(String.Concat("00", Hex(arrBytes(intCounter))), 2))
    Next
    Return strResult
  End Function

  Public Function GetString(ByVal arrBytes() As Byte) As String
    Dim objEncoder As System.Text.ASCIIEncoding
    objEncoder = New System.Text.ASCIIEncoding
    Return objEncoder.GetString(arrBytes)
  End Function

  Public Function GetBytes(ByVal strText As String) As Byte()
    Dim objEncoder As System.Text.ASCIIEncoding
    objEncoder = New System.Text.ASCIIEncoding
    Return objEncoder.GetBytes(strText)
  End Function

End Class
