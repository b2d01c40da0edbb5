Namespace Win32

  ''' <summary>
  ''' The SendMessage forms K1Text sends to its own window. Mono's TextBox answers no EM_* message, so
  ''' they are answered here from the text box that owns the handle, in Win32's terms: lines count
  ''' from 0 and wrapped lines count apart.
  ''' </summary>
  Public Module W32

    Private Const EM_GETLINECOUNT As Integer = &HBA
    Private Const EM_GETFIRSTVISIBLELINE As Integer = &HCE
    Private Const EM_LINEFROMCHAR As Integer = &HC9
    Private Const EM_LINESCROLL As Integer = &HB6
    Private Const EM_CHARFROMPOS As Integer = &HD7

    ''' <summary>
    ''' EM_GETLINECOUNT, EM_GETFIRSTVISIBLELINE, EM_LINEFROMCHAR (wParam a character, -1 the caret)
    ''' and EM_LINESCROLL (lParam lines, down when positive).
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As Long) As Integer
      Dim objText As TextBoxBase = CType(Control.FromHandle(hWnd), TextBoxBase)
      Dim intLine As Integer

      Select Case wMsg
        Case EM_GETLINECOUNT
          Return SendMessage(hWnd, EM_LINEFROMCHAR, objText.TextLength, 0) + 1
        Case EM_GETFIRSTVISIBLELINE
          Return SendMessage(hWnd, EM_LINEFROMCHAR, SendMessage(hWnd, EM_CHARFROMPOS, 0, New Integer() {0, 0}), 0)
        Case EM_LINEFROMCHAR
          ' Mono numbers lines from 1, Windows from 0
          If wParam = -1 Then wParam = objText.SelectionStart
          Return objText.GetLineFromCharIndex(CInt(wParam)) - objText.GetLineFromCharIndex(0)
        Case EM_LINESCROLL
          If lParam = 0 Then Return 1
          ' Mono scrolls a text box only to show its caret: the caret moves lParam lines (within
          ' the text) and the text scrolls to it.
          intLine = SendMessage(hWnd, EM_LINEFROMCHAR, -1, 0) + CInt(lParam)
          intLine = Math.Max(0, Math.Min(intLine, SendMessage(hWnd, EM_GETLINECOUNT, 0, 0) - 1))
          objText.Select(objText.GetFirstCharIndexFromLine(intLine), 0)
          objText.ScrollToCaret()
          Return 1
      End Select
      Return 0
    End Function

    ''' <summary>
    ''' EM_CHARFROMPOS: the character nearest the point {x, y} of the client area. Mono finds it in
    ''' the unscrolled text and reports the scroll offset, plus the 1-pixel margin, as the first
    ''' character's Y, so the point is moved by that offset.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer()) As Integer
      Dim objText As TextBoxBase = CType(Control.FromHandle(hWnd), TextBoxBase)
      Return objText.GetCharIndexFromPosition(New Point(lParam(0), lParam(1) + objText.GetPositionFromCharIndex(0).Y - 1))
    End Function

  End Module

End Namespace
