Namespace K1Library

  ''' <summary>
  ''' Keeps a small set of named values in an XML file under the user's application-data folder.
  ''' </summary>
  Friend Module LocalSettings

    Friend Function GetSettingsFile(ByVal strName As String) As String
      ' For example, strName "Registration" gives the ApplicationData folder, then K1Library, then
      ' Registration.xml.
      Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "K1Library", strName & ".xml")
    End Function

    Friend Function Load(ByVal strName As String) As Dictionary(Of String, String)
      Dim colValues As New Dictionary(Of String, String)
      Dim strFile As String = GetSettingsFile(strName)

      ' A missing file gives an empty dictionary, which callers such as clsLicencingData take,
      ' through Count = 0, as no settings at all.
      If File.Exists(strFile) Then
        For Each objElement As XElement In XDocument.Load(strFile).Root.Elements()
          ' Each child of the root becomes a name and text pair. With a repeated name the last one
          ' wins, and Value joins the text of any nested elements.
          colValues(objElement.Name.LocalName) = objElement.Value
        Next
      End If
      Return colValues
    End Function

    Friend Sub Save(ByVal strName As String, ByVal colValues As Dictionary(Of String, String))
      Dim strFile As String = GetSettingsFile(strName)

      ' Creates the K1Library folder on first save; nothing happens when it already exists.
      Directory.CreateDirectory(Path.GetDirectoryName(strFile))
      ' The root is named strName with one child per pair. This overwrites the whole file, and
      ' each key must be a valid XML name or XElement throws.
      Call New XDocument(New XElement(strName, From objPair In colValues Select New XElement(objPair.Key, objPair.Value))).Save(strFile)
    End Sub

    Friend Function GetValue(ByVal colValues As Dictionary(Of String, String), ByVal strKey As String) As String
      Dim strValue As String = Nothing
      colValues.TryGetValue(strKey, strValue)
      ' A missing key returns "", never Nothing.
      Return If(strValue, "")
    End Function

  End Module

End Namespace
