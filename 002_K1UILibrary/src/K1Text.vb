Imports System
Imports K1UILibrary.Win32
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' TextBox that reports pastes, undo and vertical scroll messages to the host through events.
''' </summary>
Public Class K1Text

    Inherits TextBox

    ' private constants
    Private Const EM_LINELENGTH As Integer = &HC1
    Private Const EM_GETLINE As Integer = &HC4
    Private Const EM_GETLINECOUNT As Integer = &HBA
    Private Const EM_LINEFROMCHAR As Integer = &HC9
    Private Const EM_LINEINDEX As Integer = &HBB
    Private Const EM_GETFIRSTVISIBLELINE As Integer = &HCE
    Private Const EM_LINESCROLL As Integer = &HB6
    Private Const EM_POSFROMCHAR As Integer = &HD6
    Private Const EM_GETSEL As Integer = &HB0
    Private Const EM_SETSEL As Integer = &HB1
    Private Const EM_CANUNDO As Integer = &HC6
    Private Const EM_REPLACESEL As Integer = &HC2
    Private Const EM_SCROLLCARET As Integer = &HB7
    Private Const EM_CHARFROMPOS As Integer = &HD7
    Private Const EM_GETRECT As Integer = &HB2
    Private Const EM_SETRECT As Integer = &HB3
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_PASTE As Integer = &H302
    Private Const WM_UNDO As Integer = &H304
    Private Const WM_VSCROLL As Integer = &H115
    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const WM_CAPTURECHANGED As Integer = &H215
    Private Const WM_MOUSEWHEEL As Integer = &H20A

    ' public events raised by the control
    Public Event TextPasted(ByVal strText As String)
    Public Event SelectAllText()
    Public Event Undone()
    Public Event CaretPositionChanged()

    ' private data
    Private m_blnVScroll As Boolean
    Private Const WM_KEYUP As Integer = &H101

    '''     Create the control, setting the default control style values
    Public Sub New()
        MyBase.New()
        ' Lets the control be sized to any height, and repaints the whole control on resize.
        SetStyle(ControlStyles.FixedHeight, False)
        SetStyle(ControlStyles.ResizeRedraw, True)

    End Sub

    ''' Get the number of lines of data in the control. If you are using
    ''' the Text property and want to add in the length of the Environment.NewLine
    ''' character for every line to handle Windows-style text.
    Public ReadOnly Property LineCount() As Integer
        Get
            ' Reading Handle creates the window if it does not exist yet. An empty control
            ' still reports one line.
            Return W32.SendMessage(Handle, EM_GETLINECOUNT, 0&, 0&)
        End Get
    End Property

    ''' Get the index of the first visible line of the control
    Public ReadOnly Property FirstVisibleLine() As Integer
        Get
            ' Zero-based index of the top visible line.
            Return W32.SendMessage(Handle, EM_GETFIRSTVISIBLELINE, 0&, 0&)
        End Get
    End Property

    ''' Get the index of the last visible line of the control
    Public ReadOnly Property LastVisibleLine() As Integer

        Get
            Dim intPoint As Integer() = {0, 0}
            Dim intFirstLine As Integer
            Dim intLastChar As Integer

            ' get the top visible line [or this could be manually controlled]
            intFirstLine = FirstVisibleLine

            ' get the character at the bottom left of the client area
            intPoint(1) = ClientSize.Height - 1
            intLastChar = W32.SendMessage(Handle, EM_CHARFROMPOS, 0, intPoint)

            Return W32.SendMessage(Handle, EM_LINEFROMCHAR, intLastChar, 0&)
        End Get
    End Property

    ''' Get the index of the line that holds the caret
    Public ReadOnly Property CurrentLine() As Integer
        Get
            Return W32.SendMessage(Handle, EM_LINEFROMCHAR, -1&, 0&)

        End Get
    End Property

    ''' Scroll the control vertically by a number of lines (down when positive)
    Public Sub ScrollVertically(ByVal intLines As Integer)
        ' don't allow scrolling past the last visible point
        Dim intLastLine As Integer = LineCount - LastVisibleLine

        ' scroll the text of the control
        W32.SendMessage(Me.Handle, EM_LINESCROLL, 0, Math.Min(intLines, intLastLine))
    End Sub

    '''     Mono's TextBox pastes and undoes inside its own key handling and sends no WM_PASTE or
    '''     WM_UNDO, so those keys pass through WndProc as the messages first.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Control Or Keys.V, Keys.Shift Or Keys.Insert
                WndProc(Message.Create(Handle, WM_PASTE, IntPtr.Zero, IntPtr.Zero))
            Case Keys.Control Or Keys.Z
                WndProc(Message.Create(Handle, WM_UNDO, IntPtr.Zero, IntPtr.Zero))
            Case Keys.Control Or Keys.A
                RaiseEvent SelectAllText()
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    '''     Handle the WndProc for the control.
    Protected Overrides Sub WndProc( _
                  ByRef m As System.Windows.Forms.Message)
        Dim strText As String

        Select Case m.Msg

            ' Mouse moves match here only so they pass straight to the base.
            Case WM_MOUSEMOVE
            ' Raised only when the clipboard holds text, and before the base performs the
            ' paste. Handlers see the old Text and cannot cancel.
            Case WM_PASTE
                strText = Clipboard.GetText()
                ' if there is data in the clipboard, let's capture the text
                If strText IsNot Nothing AndAlso Clipboard.ContainsText() Then
                    RaiseEvent TextPasted(strText)
                End If

            ' Raised before the base performs the undo.
            Case WM_UNDO
                ' raise an event indicating that there was an undo 
                ' performed on the text (even if the undo failed)
                RaiseEvent Undone()

            ' Vertical scroll bar messages raise this; under Mono, key releases and the wheel do
            ' (after the base has moved the lines).
            Case WM_VSCROLL
                ' the visible lines have moved
                RaiseEvent CaretPositionChanged()

        End Select
        ' Every message, including those matched above, still reaches the base TextBox.
        MyBase.WndProc(m)
        If m.Msg = WM_KEYUP OrElse m.Msg = WM_MOUSEWHEEL Then RaiseEvent CaretPositionChanged()
    End Sub

End Class
