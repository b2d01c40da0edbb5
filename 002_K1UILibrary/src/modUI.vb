Imports System.Drawing.Drawing2D
Imports System.IO

''' <summary>
''' Shared UI settings plus message-box, colour and redraw helpers used across the library.
''' </summary>
Public Module modUI

  Public g_objMessageBoxFont As Font
  Public g_strAppTitle As String
  Public g_objUIGradientColor1 As Color
  Public g_objUIGradientColor2 As Color
  Public g_objUITitleColor As Color
  Public g_blnUseLowGraphics As Boolean

  Public Enum BrushType As Integer
        Solid = 0
        Gradient = 1
    End Enum

  ''' <summary>
  ''' The exception message comes first, then strErrorMsg on a new line, shown as an error box; the
  ''' result is discarded.
  ''' </summary>
  Public Sub ProcessException(ByVal ex As Exception, ByVal strErrorMsg As String)
    K1MsgBox(ex.Message & ControlChars.NewLine & strErrorMsg, K1MessageBox.enumMsgType.ERR)
  End Sub

  Public Function K1MsgBox(ByVal strMessage As String, Optional ByVal eType As K1MessageBox.enumMsgType = K1MessageBox.enumMsgType.OK, Optional ByVal strLogFile As String = Nothing, Optional ByVal objAlign As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter, Optional ByVal strDetails As String = Nothing) As K1MessageBox.enumMsgResult
    ' this replaces the old K1MsgBox(strMsg, intButtons, strTitle, strLogFile, blnOverLoad as object) call.
    ' function which prints log to log file if need be. Return custom results
    ' Use of default constructor will generate a compile error if overload incorrect object.

    Dim m_objMsgBox As New K1MessageBox(strMessage, eType, strLogFile, objAlign, strDetails)
    ' ShowDialog blocks until the box closes; its DialogResult is cast straight to enumMsgResult.
    Return CType(m_objMsgBox.ShowDialog, K1MessageBox.enumMsgResult)
  End Function

  Public Function K1MsgBox(ByVal strMessage As String, ByVal eType As K1MessageBox.enumMsgType, ByVal strTitle As String, ByVal strLogFile As String, ByVal objAlign As System.Drawing.ContentAlignment, Optional ByVal strDetails As String = Nothing) As K1MessageBox.enumMsgResult
    ' this replaces the old K1MsgBox(strMsg, intButtons, strTitle, strLogFile, blnOverLoad as object) call.
    ' function which prints log to log file if need be. Return custom results
    ' Use of default constructor will generate a compile error if overload incorrect object.

    Dim m_objMsgBox As New K1MessageBox(strMessage, eType, strLogFile, objAlign, strDetails)
    ' Unlike the other overload, this one sets the caption before showing.
    m_objMsgBox.Text = strTitle
    Return CType(m_objMsgBox.ShowDialog, K1MessageBox.enumMsgResult)
  End Function

  ''' <summary>
  ''' Changes only the alpha channel and keeps R, G and B. The clamped factor times 255 becomes the
  ''' alpha: 0.5 gives 127.5, rounded to 128. Only factors from 0 to 1 give an alpha FromArgb
  ''' accepts.
  ''' </summary>
  Public Function ModifyBrightness(ByVal objColor As Color, ByVal dblBrightness As Double) As Color

        Dim clrLight As Color

        Dim dblScalingFactor As Double = CheckBounds(dblBrightness)

        clrLight = objColor.FromArgb(dblScalingFactor * 255, objColor.R, objColor.G, objColor.B)

        Return clrLight

    End Function

  Private Function CheckBounds(ByVal dblIn As Double) As Double
        'Returns values based on the input parameter.
        'For inputs less than -1 the function returns -1.
        'for inputs greater than 1, return 1
        'anything in the range [-1,1] remains unchanged.

        #Region "Bounds Checking"

    If dblIn <= -1 Then
      Return -1
    ElseIf dblIn >= 1 Then
      Return 1
    Else
      Return dblIn
    End If

#End Region

  End Function

  <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, _
   SetLastError:=True)> _
       Private Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, _
           ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
  End Function

  ''' <summary>
  ''' For WM_SETREDRAW, wParam 0 stops the window repainting and 1 lets it repaint again.
  ''' </summary>
  Private Const WM_SETREDRAW As Integer = &HB

  ''' <summary>
  ''' Reading Handle creates the window if it does not exist yet. Pair with UnfreezeControl.
  ''' Re-enabling redraw does not repaint by itself, so call Invalidate or Refresh to show changes
  ''' made while frozen.
  ''' </summary>
  Public Sub FreezeControl(ByVal objControl As System.Windows.Forms.Control)
    SendMessage(objControl.Handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
  End Sub

  Public Sub UnfreezeControl(ByVal objControl As Windows.Forms.Control)
    SendMessage(objControl.Handle, WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
  End Sub

End Module
