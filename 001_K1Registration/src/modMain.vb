Imports K1UILibrary
Imports K1Library
Imports System.Reflection


''' <summary>
''' Starts a one-step registration wizard. Main first has ReadArguments fill the public globals from
''' the command line. It then opens the install file in the chosen install directory, builds the
''' licence object from the licence path and runs a wizard form whose only step is the registration
''' control. ReadArguments resets every global to its default before parsing, so a missing switch
''' never keeps an old value. GetNextArgument moves a shared index forward, so switches and their
''' values are read strictly in pairs.
''' </summary>
Module modMain

  Private m_objFormMain As Form
  Public g_objInstallFile As clsInstallFile
  Public g_strInstallDir As String
  Public g_blnDatabase As Boolean
  Public g_strRegistryKey As String
  Public g_strAppName As String
  Public g_strLicenseFilePath As String
  Public g_objDB As K1Library.clsDB_Direct
  Public g_ConnectionString As String

  Private Const cINSTALLFILENAME As String = "Install.dat"

  <STAThread()> _
  Public Sub Main()
    Dim strError As String
    Dim strInstallFile As String
    Dim objLicence As clsLicenceFile
    Dim colSteps As New clsStepCollection

    Application.EnableVisualStyles()
    ' Index 0 of GetCommandLineArgs is the program path; parsing skips it because GetNextArgument
    ' increments before it reads.
    strError = ReadArguments(Environment.GetCommandLineArgs)
    If strError <> "" Then
      ShowMessage(strError)
      Return
    End If

    strInstallFile = IO.Path.Combine(g_strInstallDir, cINSTALLFILENAME)
    g_objInstallFile = New clsInstallFile(strInstallFile)
    ' Only an existing but unreadable file is reported, and startup continues after the message; a
    ' missing install file passes silently.
    If g_objInstallFile.Exists AndAlso g_objInstallFile.ProductSerialNumber Is Nothing Then
      ShowMessage("The install file " & strInstallFile & " cannot be read.")
    End If
    objLicence = New clsLicenceFile(g_strLicenseFilePath)

    colSteps.Add(New clsStep(New ucRegistration(objLicence), "Registration", _
      "Enter the product's registration details.", "Finish"))
    m_objFormMain = New frmNewWizard(colSteps)
    Application.Run(m_objFormMain)
  End Sub

  ''' <summary>
  ''' Reads the switches (each followed by its value) into the globals; returns what is wrong with them, or "".
  ''' </summary>
  Friend Function ReadArguments(ByVal arrArgs() As String) As String
    Dim intArgument As Integer = 0
    Dim strSwitch As String = ""
    Dim strValue As String = ""

    g_strInstallDir = Application.StartupPath
    g_strAppName = My.Application.Info.Title
    g_strLicenseFilePath = ""
    g_strRegistryKey = ""
    g_blnDatabase = False
    g_ConnectionString = ""

    ' Stops once fewer than two arguments remain. For example, with {exe, "-licence", "a.lic"} the
    ' length is 3, so the loop runs once: the switch is args(1), the value is args(2), and the
    ' index ends at 2.
    Do While intArgument < arrArgs.Length - 1
      GetNextArgument(arrArgs, intArgument, strSwitch)
      GetNextArgument(arrArgs, intArgument, strValue)
      Select Case strSwitch.ToLower
        Case "-installdir" : g_strInstallDir = strValue
        Case "-licence" : g_strLicenseFilePath = strValue
        Case "-appname" : g_strAppName = strValue
        Case "-regkey" : g_strRegistryKey = strValue
        Case "-connection" : g_ConnectionString = strValue
        Case "-database"
          If Not Boolean.TryParse(strValue, g_blnDatabase) Then Return "The switch -database takes true or false."
        Case Else
          Return "Unknown switch: " & strSwitch
      End Select
      ' This check runs after the Select, so the global has already been set to "". A trailing
      ' "-appname" with no value first blanks g_strAppName and only then returns this error.
      If strValue = "" Then Return "The switch " & strSwitch & " needs a value."
    Loop
    Return ""
  End Function

  Private Sub GetNextArgument( _
    ByVal arrArgs() As String, _
    ByRef intCurrentArgument As Integer, _
    ByRef strValue As String)

    intCurrentArgument += 1
    If intCurrentArgument < arrArgs.Length Then
      strValue = arrArgs(intCurrentArgument)
    Else
      strValue = ""
    End If
  End Sub

  Public Function GetEncryption() As clsNewEncryption
    Return New clsNewEncryption(True)
  End Function

  ''' <summary>
  ''' Tells the user something (a bad switch, a refused entry, a file that cannot be read).
  ''' </summary>
  Friend Sub ShowMessage(ByVal strText As String)
    ' The caption is g_strAppName, so it reflects any -appname switch already parsed.
    K1MsgBox(strText, K1MessageBox.enumMsgType.OK, g_strAppName, Nothing, ContentAlignment.MiddleCenter)
  End Sub
End Module
