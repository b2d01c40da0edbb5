Imports System.Windows.Forms

''' <summary>
''' Text box that raises PostAmbleEntered when Tab follows a paste that contained a line break.
''' </summary>
Public Class PostAmbleTextBox
  Inherits K1UILibrary.K1TextBox

#Region " Member Variables "
  Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

  '****************************
  ' Member variables
  '****************************
  Private m_intPostAmbleEntered As Integer
  Private m_blnTabOnPostAmble As Boolean
#End Region

#Region " Public Events "
  Public Event PostAmbleEntered()
#End Region

#Region " Constructor "
  Public Sub New()
  End Sub
#End Region

#Region " Public Properties "
  Public Property TabOnPostAmble() As Boolean
    Get
      Return m_blnTabOnPostAmble
    End Get
    Set(ByVal Value As Boolean)
      m_blnTabOnPostAmble = Value
    End Set
  End Property
#End Region

#Region " Control Overrides "
  Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
    ' Caputure events/keydowns
    ' capture the tab key to use for next and previous field 

    ' AcceptsTab wins and inserts a tab. Otherwise a pending postamble paste raises the event once
    ' and the key goes on to base processing. Otherwise the text is cleared, and TabOnPostAmble
    ' decides whether the key counts as handled.
    If keyData = Windows.Forms.Keys.Tab Then
      If (MyBase.AcceptsTab = True) Then
        ' used to enable tab in the text box
        txtValue.SelectedText = ControlChars.Tab
        txtValue.SelectionLength = 0
        Return True
      ElseIf (m_intPostAmbleEntered > 0) Then
        m_intPostAmbleEntered = 0
        RaiseEvent PostAmbleEntered()
      Else
        If m_blnTabOnPostAmble = True Then
          MyBase.ResetText()
          Return True
        Else
          MyBase.ResetText()
          Return False
        End If
      End If
    End If

    Return MyBase.ProcessDialogKey(keyData)
  End Function

#End Region

  Private Sub InitializeComponent()

  End Sub

  Private Sub PostAmbleTextBox_TextPasted(ByVal strText As String) Handles MyBase.TextPasted
    ' NewLine is taken as a set of characters, so a lone CR or LF counts.
    If strText.LastIndexOfAny(ControlChars.NewLine) > -1 Then
      ' They pasted something with a new line. that could be the post amble.
      m_intPostAmbleEntered += 1
    Else
      m_intPostAmbleEntered = 0
      ' They have not pasted a full string in so the post amble is not here.
    End If

  End Sub
End Class
