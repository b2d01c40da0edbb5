Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports K1Registration

''' <summary>
''' Gives each test its own settings folder (XDG_CONFIG_HOME, which Mono reads for ApplicationData) and a folder for files.
''' </summary>
Public MustInherit Class TestFolder
  Implements IDisposable

  Protected ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "K1RegTests" & Guid.NewGuid.ToString("N"))
  Private ReadOnly m_strOldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

  Protected Sub New()
    Directory.CreateDirectory(m_strFolder)
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(m_strFolder, "config"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_strOldConfig)
    Directory.Delete(m_strFolder, True)
  End Sub

  Protected Function FilePath(ByVal strName As String) As String
    Return Path.Combine(m_strFolder, strName)
  End Function

End Class

Friend Module TestFiles

  ''' <summary>
  ''' Writes a licence file as the readers expect it, with a drop-dead date in the past (expired).
  ''' </summary>
  Friend Sub WriteExpiredLicence(ByVal strPath As String)
    WriteEncryptedFile(strPath, "Licence", "ProductSerialNumber", "SN-1", "ZALSANIXOffice", "Office", "DateCreated", "2019-01-01", _
      "CustomerNumber", "C-7", "CustomerName", "Test Customer", "ProductName", "Test Product", "ProductVersion", "4.2", _
      "PatchVersion", "1", "ProductBuildDate", "2019-01-01", "Database", "TestDB", "NumberOfUsers", "5", _
      "NumberOfMailboxes", "6", "NumberOfDocuments", "7", "InvoiceDate", "2019-01-02", "LiveOrDemo", "Demo", _
      "DropDeadDate", "2020-01-31", "StartDate", "2019-01-01")
  End Sub

  Friend Sub WriteInstallFile(ByVal strPath As String)
    WriteEncryptedFile(strPath, "Registration", "ProductSerialNumber", "SN-1", "CustomerNumber", "C-7", _
      "EmailAddress", "a@b.example", "OrganizationName", "Org", "ShippingAddress", "1 Road", "DateRegistered", "2019-03-04")
  End Sub

  ''' <summary>
  ''' UTF-16LE XML encrypted with the program's cipher, each field encrypted on its own (name, value pairs).
  ''' </summary>
  Private Sub WriteEncryptedFile(ByVal strPath As String, ByVal strRecord As String, ByVal ParamArray arrFields() As String)
    Dim objEncryption As New clsNewEncryption(True)
    Dim objDoc As New XmlDocument
    Dim objRecord As XmlNode = objDoc.AppendChild(objDoc.CreateElement("File")).AppendChild(objDoc.CreateElement(strRecord))

    For intField As Integer = 0 To arrFields.Length - 1 Step 2
      objRecord.AppendChild(objDoc.CreateElement(arrFields(intField))).InnerText = objEncryption.Encrypt(arrFields(intField + 1))
    Next
    File.WriteAllBytes(strPath, objEncryption.Encrypt(objEncryption.GetBytes(objDoc.OuterXml)))
  End Sub

  ''' <summary>
  ''' Runs the action and closes each message box it shows; returns how many there were.
  ''' </summary>
  Friend Function CountMessages(ByVal objAction As Action) As Integer
    Dim intCount As Integer = 0
    Using objTimer As New Timer With {.Interval = 100}
      AddHandler objTimer.Tick, Sub()
                                  For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                    If objForm.GetType.Name.Contains("MessageBox") Then intCount += 1 : objForm.Close()
                                  Next
                                End Sub
      objTimer.Start()
      objAction()
    End Using
    Return intCount
  End Function

  ''' <summary>
  ''' Calls a control's protected event raiser (OnClick, OnMouseDown...).
  ''' </summary>
  Friend Sub Raise(ByVal objControl As Control, ByVal strMethod As String, ByVal objArgs As EventArgs)
    objControl.GetType.GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objControl, {objArgs})
  End Sub

End Module
