' Shows a modal message dialog whose buttons, size and optional expandable details follow from the
' message type and text, and returns the button the user chose. The shared ShowMessageBox
' overloads fill in defaults and pass everything to one overload, which builds the form and hands
' it to ShowAndAnswer. The constructor picks the visible buttons, measures the labels, and sets
' the width and a height capped at 200. Each button's Click handler stores its answer in
' m_eResult, which Result exposes after the dialog closes. When the form is first shown it appends
' the message to the log file, if there is one, and expands the details panel; Ctrl+C or the copy
' menu puts the title, message and details on the clipboard.
Imports K1Library
Imports System.ComponentModel
Imports K1UILibrary.WinForms.Forms

Public Class K1MessageBox
    Inherits K1BaseForm

    ''' <summary>
    ''' Starts at 1. ShowButtons gives OK, OKCANCEL and ERR the OK button, YESNO and YESNOCANCEL the
    ''' Yes/No buttons, and CLOSE the Close button alone.
    ''' </summary>
    Public Enum enumMsgType
        OK = 1
        OKCANCEL
        YESNO
        YESNOCANCEL
        CLOSE
        ''' <summary>
        ''' An error box: an OK button only.
        ''' </summary>
        ERR
    End Enum

    ''' <summary>
    ''' Starts at 1, so the default 0 of m_eResult means no button was clicked; ShowAndAnswer then
    ''' falls back to the form's DialogResult.
    ''' </summary>
    Public Enum enumMsgResult
        OK = 1
        CANCEL
        YES
        NO
        CLOSE
    End Enum

    ''' <summary>
    ''' Set only by the button Click handlers; it stays 0 if the dialog was closed some other way.
    ''' </summary>
    Public ReadOnly Property Result() As enumMsgResult
        Get
            Return m_eResult
        End Get
    End Property

    ''' <summary>
    ''' Lets SetHeight call itself again on the form's UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub SetHeightHandler(ByVal intHeight As Integer)

    Private m_eType As enumMsgType
    Private m_eResult As enumMsgResult
    Private m_strText As String
    Private m_strTitle As String
    Private m_strLogFile As String
    Private m_strDetails As String
    ''' <summary>
    ''' True when details text was given. It decides whether the details panels show, which height
    ''' formula the constructor uses, and whether the log line carries the details.
    ''' </summary>
    Private m_blnHasDetails As Boolean

    ''' <summary>
    ''' Extra pixels added to the height only when details are shown.
    ''' </summary>
    Private Const cSPACERHEIGHT As Integer = 5

    Public Sub New(ByVal eType As enumMsgType, _
                   ByVal strText As String, _
                   ByVal strTitle As String, _
                   ByVal strDetails As String, _
                   ByVal strLogFile As String, _
                   ByVal objAlign As System.Drawing.ContentAlignment, _
                   ByVal objFont As Font)
        InitializeComponent()

        Dim intHeight As Integer

        ' Set the message details
        m_eType = eType
        m_strText = strText
        m_strTitle = strTitle
        m_strDetails = strDetails
        ' In VB, = treats Nothing as equal to an empty string, so a Nothing details string also
        ' hides both details panels.
        If m_strDetails = String.Empty Then
            m_blnHasDetails = False
            panDetails.Visible = False
            panDetail.Visible = False
        Else
            m_blnHasDetails = True
        End If

        m_strLogFile = strLogFile

        Me.Font = objFont
        Me.Text = m_strTitle
        Me.lblMessage.Text = m_strText
        Me.lblMessage.TextAlign = objAlign
        Me.lblDetails.Text = m_strDetails

        ' Add 1 X move/size box to the caption panel
        Me.panDetails.UtilityBoxes.Add(WinForms.Containers.K1CaptionPanel.enumUtilityBoxType.CLOSE)
        ' Must run after m_eType is set, because the visible buttons and the Enter/Escape buttons
        ' depend on it.
        Me.ShowButtons()

        ' Resize the dialog based on the message size
        If m_blnHasDetails = True Then
            ' Measures first, so the heights used below are those of the wrapped text and not the
            ' designer sizes.
            Me.AdjustLabelSize()
            ' For example, a 20-pixel message, 30-pixel details, a 40-pixel button panel and a
            ' 25-pixel caption panel give (20 + 30) * 2 + 40 + 25 + 5 = 170.
            intHeight = ((Me.lblMessage.Height + Me.lblDetails.Height) * 2) + Me.panButtons.Height + Me.panDetails.Height + cSPACERHEIGHT '2 x char + button
        Else
            ' Here the message label keeps its designer height; at 20 pixels with a 40-pixel
            ' button panel this gives 20 * 5 + 40 = 140.
            intHeight = Me.lblMessage.Height * 5 + Me.panButtons.Height '5 x char + button
            ' The message takes all of that height, not just its designer height of one line.
            Me.lblMessage.Dock = DockStyle.Fill
        End If

        ' Don't think we need a form wider than 300 chars!
        If Me.Text.Length > 100 Then
            ' Chosen by the length of Me.Text, which holds the title and not the message: over 100
            ' characters gives 800 pixels, 51 to 100 gives 550, and anything shorter gives 400.
            Me.Width = 800
        ElseIf Me.Text.Length > 50 Then
            Me.Width = 550
        Else
            Me.Width = 400
        End If

        ' Heights of 200 or more are clamped to 200. The details panel's animation later adds to
        ' whatever height is set here.
        If intHeight < 200 Then
            Me.SetHeight(intHeight)
        Else
            Me.SetHeight(200)
        End If

    End Sub

    ''' <summary>
    ''' The form modUI.K1MsgBox calls: the title is g_strAppTitle and the font GetFont().
    ''' </summary>
    Public Sub New(ByVal strText As String, _
                   ByVal eType As enumMsgType, _
                   ByVal strLogFile As String, _
                   ByVal objAlign As System.Drawing.ContentAlignment, _
                   ByVal strDetails As String)
        Me.New(eType, strText, g_strAppTitle, strDetails, strLogFile, objAlign, GetFont())
    End Sub

#Region "Code - Static method"

    ''' <summary>
    ''' Every other ShowMessageBox overload ends here. A missing font falls back to GetFont(), the
    ''' same default the second constructor uses.
    ''' </summary>
    Public Shared Function ShowMessageBox(ByVal eType As enumMsgType, _
                                          ByVal strText As String, _
                                          ByVal strTitle As String, _
                                          ByVal strDetails As String, _
                                          ByVal strLogFile As String, _
                                          ByVal objAlign As System.Drawing.ContentAlignment, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult
        Dim objMsgBox As K1MessageBox

        If objFont Is Nothing Then
            objFont = GetFont()
        End If

        objMsgBox = New K1MessageBox(eType, _
                                     strText, _
                                     strTitle, _
                                     strDetails, _
                                     strLogFile, _
                                     objAlign, _
                                     objFont)
        Return ShowAndAnswer(objMsgBox)
    End Function

    ''' <summary>
    ''' Shows the box, disposes it once answered and returns the button it recorded.
    ''' </summary>
    Friend Shared Function ShowAndAnswer(ByVal objMsgBox As K1MessageBox) As enumMsgResult
        ' Blocks until the form closes; if a button was used, its Click handler has set Result by
        ' then.
        Dim eDialogResult As DialogResult = objMsgBox.ShowDialog
        ' Result reads a plain field, so it can still be read after Dispose.
        objMsgBox.Dispose()
        ' 0 means no Click handler ran. DialogResult is then cast by number: closing with the
        ' title-bar X gives DialogResult.Cancel (2), which becomes CANCEL (2).
        If objMsgBox.Result = 0 Then
            Return CType(eDialogResult, enumMsgResult)
        End If
        Return objMsgBox.Result
    End Function

    ''' <summary>
    ''' A plain OK box with no title, details or log file, and the message aligned middle-left; the
    ''' overloads below differ only in which of these they let the caller set.
    ''' </summary>
    Public Shared Function ShowMessageBox(ByVal strText As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(enumMsgType.OK, _
                                           strText, _
                                           "", _
                                           "", _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

    Public Shared Function ShowMessageBox(ByVal strText As String, _
                                          ByVal strTitle As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(enumMsgType.OK, _
                                           strText, _
                                           strTitle, _
                                           "", _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

    Public Shared Function ShowMessageBox(ByVal strText As String, _
                                          ByVal strTitle As String, _
                                          ByVal strDetails As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(enumMsgType.OK, _
                                           strText, _
                                           strTitle, _
                                           strDetails, _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

    ''' <summary>
    ''' The caller picks the buttons; the title, details and log file stay empty.
    ''' </summary>
    Public Shared Function ShowMessageBox(ByVal eType As enumMsgType, _
                                          ByVal strText As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(eType, _
                                           strText, _
                                           "", _
                                           "", _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

    Public Shared Function ShowMessageBox(ByVal eType As enumMsgType, _
                                          ByVal strText As String, _
                                          ByVal strTitle As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(eType, _
                                           strText, _
                                           strTitle, _
                                           "", _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

    Public Shared Function ShowMessageBox(ByVal eType As enumMsgType, _
                                          ByVal strText As String, _
                                          ByVal strTitle As String, _
                                          ByVal strDetails As String, _
                                          Optional ByVal objFont As Font = Nothing) As enumMsgResult

        ' Need to remember to set AutoSize = False for the message label
        Return K1MessageBox.ShowMessageBox(eType, _
                                           strText, _
                                           strTitle, _
                                           strDetails, _
                                           "", _
                                           ContentAlignment.MiddleLeft, _
                                           objFont)
    End Function

#End Region

#Region "Code - Private method"

    ''' <summary>
    ''' Sets lblMessage to the height of its wrapped text and sets the expanded size of the details
    ''' caption panel; the constructor calls it only when details exist.
    ''' </summary>
    Private Sub AdjustLabelSize()

        Dim objSize As Size
        Dim objProposedSize As Size
        Dim objFormatFlags As TextFormatFlags
        Dim objNewSize As Size

        ' The size of text within which to draw the text
        objSize = Me.lblMessage.Size
        ' A proposed height of 0 leaves the height unbounded, so MeasureText returns the full
        ' height of the text wrapped at the label width less 10 pixels.
        objProposedSize = New Size(objSize.Width - 10, 0)
        objFormatFlags = TextFormatFlags.WordBreak
        objNewSize = TextRenderer.MeasureText(Me.lblMessage.Text, _
                                              Me.lblMessage.Font, _
                                              objProposedSize, _
                                              objFormatFlags)
        ' Only the height changes; the width stays as designed.
        Me.lblMessage.Height = objNewSize.Height

        objSize = Me.lblDetails.Size
        ' The details get a 20-pixel margin, against 10 for the message.
        objProposedSize = New Size(objSize.Width - 20, 0)
        ' Wrapped at the label's width, so lblDetails gets the height of all its lines.
        objFormatFlags = TextFormatFlags.WordBreak
        ' The expanded panel height set next is the collapsed caption height plus this text height
        ' plus the vertical padding of the label, the inner panel and the caption panel.
        objNewSize = TextRenderer.MeasureText(Me.lblDetails.Text, _
                                              Me.lblDetails.Font, _
                                              objProposedSize, _
                                              objFormatFlags)

        ' Expanded, the caption panel shows the details below its caption.
        Me.panDetails.ExpandedSize = New Size(Me.panDetails.Width, Me.panDetails.CollapsedSize.Height + objNewSize.Height + Me.lblDetails.Padding.Vertical + Me.panDetail.Padding.Vertical + Me.panDetails.Padding.Vertical)
        Me.lblDetails.Height = objNewSize.Height

    End Sub

    ''' <summary>
    ''' Shows the buttons of the message type; Enter answers with the first, Escape with Cancel
    ''' (or with the only button).
    ''' </summary>
    Private Sub ShowButtons()
        ' ERR shows the same single OK button as OK.
        Dim blnOK As Boolean = (m_eType = enumMsgType.OK OrElse m_eType = enumMsgType.OKCANCEL OrElse m_eType = enumMsgType.ERR)
        Dim blnYesNo As Boolean = (m_eType = enumMsgType.YESNO OrElse m_eType = enumMsgType.YESNOCANCEL)
        Dim blnCancel As Boolean = (m_eType = enumMsgType.OKCANCEL OrElse m_eType = enumMsgType.YESNOCANCEL)
        panOK.Visible = blnOK
        panYes.Visible = blnYesNo
        panNo.Visible = blnYesNo
        panCancel.Visible = blnCancel
        panClose.Visible = (m_eType = enumMsgType.CLOSE)
        Me.AcceptButton = If(blnOK, btnOK, If(blnYesNo, btnYes, btnClose))
        ' YESNO has no Escape button at all; for OK, ERR and CLOSE, Escape presses the same button
        ' as Enter.
        Me.CancelButton = If(blnCancel, btnCancel, If(blnYesNo, Nothing, Me.AcceptButton))
    End Sub

    ''' <summary>
    ''' Appends the shown message to the log file, when one was given.
    ''' </summary>
    Private Sub WriteLog()
        ' Each shown box adds one line: the timestamp, the title, a colon, the message and, when
        ' details exist, the details in parentheses.
        If Not String.IsNullOrEmpty(m_strLogFile) Then
            ' AppendAllText creates the file if it does not exist yet.
            System.IO.File.AppendAllText(m_strLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Me.Text & ": " & m_strText & _
                                         If(m_blnHasDetails, " (" & m_strDetails & ")", "") & ControlChars.NewLine)
        End If
    End Sub

    ''' <summary>
    ''' Called off the UI thread, it moves itself onto that thread with Invoke and the
    ''' SetHeightHandler delegate; on the UI thread it sets Height directly.
    ''' </summary>
    Private Sub SetHeight(ByVal intHeight As Integer)

        If Me.InvokeRequired Then
            Dim objDelegate As K1MessageBox.SetHeightHandler
            objDelegate = New K1MessageBox.SetHeightHandler(AddressOf SetHeight)
            Me.Invoke(objDelegate, New Object() {intHeight})
        Else
            Me.Height = intHeight
        End If

    End Sub

    ''' <summary>
    ''' Sends every command key to KeyDownEvent, with the focused control as sender. The function
    ''' has no Return, so it yields False and the key still goes through normal processing, such as
    ''' the AcceptButton and CancelButton handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Me.KeyDownEvent(Me.ActiveControl, New System.Windows.Forms.KeyEventArgs(keyData))
    End Function

#End Region

#Region "Code - Event"

    Public Overrides Sub KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Ctrl+C copies the box text and is not passed on to the base handler.
        If e.Control = True AndAlso e.KeyCode = Windows.Forms.Keys.C Then
            Me.CopyToClipboard()
        Else
            MyBase.KeyDownEvent(sender, e)
        End If
    End Sub

#End Region

#Region "Control Event"

    ''' <summary>
    ''' Each Click handler only records its answer, so Result holds the last button clicked.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
        m_eResult = enumMsgResult.YES
    End Sub

    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
        m_eResult = enumMsgResult.NO
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_eResult = enumMsgResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_eResult = enumMsgResult.CANCEL
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        m_eResult = enumMsgResult.CLOSE
    End Sub

    ''' <summary>
    ''' Adds each size step the caption panel reports to the form's height, so the form follows the
    ''' panel as it animates.
    ''' </summary>
    Private Sub panDetails_NotifyAnimationEvent(ByVal sender As Object, ByVal size As Integer) Handles panDetails.NotifyAnimationEvent
        Me.Height += size
    End Sub

    ''' <summary>
    ''' Logs once each time the box is displayed, then expands the details panel. That panel was
    ''' hidden in the constructor when there were no details, so it only expands when details exist.
    ''' </summary>
    Private Sub K1MessageBox_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.WriteLog()
        If Me.panDetails.Visible = True Then
            Me.panDetails.State = WinForms.Containers.K1CaptionPanel.enumSTATE.EXPANDED
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Me.CopyToClipboard()
    End Sub

    ''' <summary>
    ''' Copies "MessageBox : " and the title, then the message and the details on separate lines;
    ''' with no details, the last line is empty.
    ''' </summary>
    Private Sub CopyToClipboard()
        Dim strTemp As String

        strTemp = "MessageBox : " & Me.Text & _
                  ControlChars.NewLine & _
                  Me.lblMessage.Text & _
                  ControlChars.NewLine & _
                  Me.lblDetails.Text

        Clipboard.SetText(strTemp)
    End Sub


#End Region

End Class
