Namespace K1Library.Features.Maintenance.Licencing

  ''' <summary>
  ''' The licensed features and the local licensing settings, kept in the local "Licencing" settings file.
  ''' </summary>
  Public Class clsLicencingData

    Private Const SETTINGS_NAME As String = "Licencing"

    Public Property Database As String
    Public Property UseSubscriptions As Boolean
    Public ReadOnly Property ContainsSubscriptions As Boolean
    Public ReadOnly Property SubscriptionIsProductKey As Boolean
    Public Property UseIsysIndexing As Boolean
    Public Property DocumentsBeingIndexed As String = ""

    Public Sub New()
      Try
        GetLicencingSettingsFromLocal(False)
      Catch
        ' An unreadable settings file leaves the defaults.
      End Try
    End Sub

    ''' <summary>
    ''' Loads the licensed features of the database. Subscriptions are granted only by the licensing
    ''' service, which this library cannot reach, so none is ever found and the licence's own expiry
    ''' check always applies; no local setting can turn them on.
    ''' </summary>
    Public Sub GetLicencedFeatures()
    End Sub

    ''' <summary>
    ''' Loads the local licensing settings, and writes the defaults when there are none and it is asked to.
    ''' </summary>
    Public Sub GetLicencingSettingsFromLocal(ByVal blnCreateIfNotExists As Boolean)
      Dim colValues As Dictionary(Of String, String) = LocalSettings.Load(SETTINGS_NAME)

      If colValues.Count = 0 Then
        If blnCreateIfNotExists Then Save()
      Else
        UseIsysIndexing = (GetValue(colValues, "UseIsysIndexing") = Boolean.TrueString)
        DocumentsBeingIndexed = GetValue(colValues, "DocumentsBeingIndexed")
      End If
    End Sub

    ''' <summary>
    ''' Saves the local licensing settings.
    ''' </summary>
    Public Sub Save()
      Dim colValues As New Dictionary(Of String, String)

      colValues("UseIsysIndexing") = UseIsysIndexing.ToString
      colValues("DocumentsBeingIndexed") = DocumentsBeingIndexed
      LocalSettings.Save(SETTINGS_NAME, colValues)
    End Sub

  End Class

End Namespace
