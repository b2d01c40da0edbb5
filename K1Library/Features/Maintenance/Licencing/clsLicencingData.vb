Namespace K1Library.Features.Maintenance.Licencing

  ''' <summary>
  ''' The licensed features and the local licensing settings, kept in the local "Licencing" settings file.
  ''' </summary>
  Public Class clsLicencingData

    Private Const SETTINGS_NAME As String = "Licencing"

    Public Property Database As String
    Public Property UseSubscriptions As Boolean
    Public Property ContainsSubscriptions As Boolean
    Public Property SubscriptionIsProductKey As Boolean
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
    ''' Loads the subscription flags held for the database.
    ''' </summary>
    Public Sub GetLicencedFeatures()
      Dim colValues As Dictionary(Of String, String)

      ContainsSubscriptions = False
      SubscriptionIsProductKey = False
      Try
        colValues = LocalSettings.Load(SETTINGS_NAME)
        If GetValue(colValues, "Database") = If(Database, "") Then
          ContainsSubscriptions = (GetValue(colValues, "ContainsSubscriptions") = Boolean.TrueString)
          SubscriptionIsProductKey = (GetValue(colValues, "SubscriptionIsProductKey") = Boolean.TrueString)
        End If
      Catch
      End Try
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
    ''' Saves the local licensing settings; the subscription flags stay as they were.
    ''' </summary>
    Public Sub Save()
      Dim colValues As Dictionary(Of String, String) = LocalSettings.Load(SETTINGS_NAME)

      colValues("UseIsysIndexing") = UseIsysIndexing.ToString
      colValues("DocumentsBeingIndexed") = DocumentsBeingIndexed
      LocalSettings.Save(SETTINGS_NAME, colValues)
    End Sub

  End Class

End Namespace
