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

    Dim objMsgBox As New K1MessageBox(strMessage, eType, strLogFile, objAlign, strDetails)
    ' ShowDialog blocks until the box closes; the answer is the button the box recorded, or its
    ' DialogResult when it was closed without one.
    Return K1MessageBox.ShowAndAnswer(objMsgBox)
  End Function

  Public Function K1MsgBox(ByVal strMessage As String, ByVal eType As K1MessageBox.enumMsgType, ByVal strTitle As String, ByVal strLogFile As String, ByVal objAlign As System.Drawing.ContentAlignment, Optional ByVal strDetails As String = Nothing) As K1MessageBox.enumMsgResult
    ' this replaces the old K1MsgBox(strMsg, intButtons, strTitle, strLogFile, blnOverLoad as object) call.
    ' function which prints log to log file if need be. Return custom results
    ' Use of default constructor will generate a compile error if overload incorrect object.

    Dim objMsgBox As New K1MessageBox(strMessage, eType, strLogFile, objAlign, strDetails)
    ' Unlike the other overload, this one sets the caption before showing.
    objMsgBox.Text = strTitle
    Return K1MessageBox.ShowAndAnswer(objMsgBox)
  End Function

  ''' <summary>
  ''' The message-box font: g_objMessageBoxFont when set, else the one K1MessageBox is designed with.
  ''' </summary>
  Public Function GetFont() As Font
    If g_objMessageBoxFont Is Nothing Then Return New Font("Tahoma", 9.0!)
    Return g_objMessageBoxFont
  End Function

  ''' <summary>
  ''' A SolidBrush of objColor1, or for Gradient a LinearGradientBrush from objColor1 to objColor2
  ''' over objRect; an empty rectangle, which a gradient brush refuses, gets the solid brush.
  ''' </summary>
  Public Function GetPaintBrush(ByVal eBrushType As BrushType, ByVal objRect As Rectangle, ByVal objColor1 As Color, ByVal objColor2 As Color, ByVal eMode As LinearGradientMode) As Brush
    If eBrushType = BrushType.Gradient AndAlso objRect.Width > 0 AndAlso objRect.Height > 0 Then
      Return New LinearGradientBrush(objRect, objColor1, objColor2, eMode)
    End If
    Return New SolidBrush(objColor1)
  End Function

  ''' <summary>
  ''' Changes only the alpha channel and keeps R, G and B. The factor, clamped to 0 to 1, times 255
  ''' becomes the alpha: 0.5 gives 127.5, rounded to 128.
  ''' </summary>
  Public Function ModifyBrightness(ByVal objColor As Color, ByVal dblBrightness As Double) As Color

        Dim clrLight As Color

        Dim dblScalingFactor As Double = Math.Max(0, CheckBounds(dblBrightness))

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
  ''' Suspends the control's layout (managed code in place of WM_SETREDRAW, which Mono does not
  ''' have). Pair with UnfreezeControl, which lays out and repaints the changes made while frozen.
  ''' </summary>
  Public Sub FreezeControl(ByVal objControl As System.Windows.Forms.Control)
    objControl.SuspendLayout()
  End Sub

  Public Sub UnfreezeControl(ByVal objControl As Windows.Forms.Control)
    objControl.ResumeLayout(True)
    objControl.Invalidate()
  End Sub

End Module
