Imports K1Registration

''' <summary>
''' Each round creates one instance to encrypt and a new one to decrypt, so the round trip can only
''' work if the cipher text itself carries what decryption needs, such as the IV.
''' </summary>
Public Class EncryptionTests

  <Fact>
  Public Sub Encryption_WithItsOwnIVDecryptsWhatAnotherInstanceEncrypted()
    Dim strText As String = "Serial SN-1 for customer C-7"

    ' Twenty rounds run because each fresh instance may start differently, and a single round
    ' could pass by chance.
    For intTry As Integer = 1 To 20
      Dim strCipher As String = New clsEncryption(True, False).Encrypt(strText)
      Assert.Equal(strText, New clsEncryption(True, False).Decrypt(strCipher))
    Next
  End Sub

  <Fact>
  Public Sub R6Encryption_WithAKeyDecryptsWhatItEncrypted()
    ' The text opens with exactly 16 characters, so Substring(16) skips that first block and
    ' compares only the text after it, which is longer than one block.
    Dim strText As String = "0123456789ABCDEF and the text past the first block"
    Dim objEncryption As New clsR6Encryption("key")
    Dim strCipher As String = objEncryption.Encrypt(strText)

    Assert.Equal(strText, objEncryption.Decrypt(strCipher))
    'another instance with the same key: only the first block rests on the instance's own IV
    Assert.Equal(strText.Substring(16), New clsR6Encryption("key").Decrypt(strCipher).Substring(16))
  End Sub

End Class
