''' <summary>
''' Custom title bar for a form. It shows a title label and an icon, and the Use* properties show or
''' hide the minimize, maximize, help and close images. Mouse enter and leave swap in the matching
''' hover image. Dragging the title label moves the host form, and any change to the label's text is
''' copied into the form's Text. Close does not close anything; it raises CloseClicked so the host
''' decides. Help opens a web search built from the label's Tag.
''' </summary>
Class ucTitleBar
  Inherits System.Windows.Forms.UserControl
  ''' <summary>
  ''' Flipped only by the maximize click, so it follows this control's clicks rather than the form's
  ''' actual WindowState.
  ''' </summary>
  Private m_blnMaximized As Boolean
  Private m_blnUseMaximize As Boolean
  Private m_blnUseMinimize As Boolean
  Private m_blnUseHelp As Boolean
  Private m_blnUseClose As Boolean
  ''' <summary>
  ''' Mouse-down point in label coordinates, taken as the grab point for dragging.
  ''' </summary>
  Private m_ptDragStart As Point

  Public Event CloseClicked()

  Private Declare Function ReleaseCapture Lib "user32" () As Integer

  Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer

  Private Declare Function SetWindowText Lib "user32" Alias "SetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String) As Integer

  Private Const HTCAPTION As Integer = 2
  Private Const WM_NCLBUTTONDOWN As Integer = &HA1

  Public Overrides Property Text() As String
    Get
      Return Me.lblTitle.Text
    End Get
    Set(ByVal Value As String)
      ' Setting the label raises lblTitle_TextChanged, which passes the same text on to the host
      ' form.
      lblTitle.Text = Value
    End Set
  End Property

  Public Property UseMinimize() As Boolean
    Get
      Return m_blnUseMinimize
    End Get
    Set(ByVal Value As Boolean)
      m_blnUseMinimize = Value
      Me.picMinimize.Visible = m_blnUseMinimize
    End Set
  End Property

  Public Property UseMaximize() As Boolean
    Get
      Return m_blnUseMaximize
    End Get


    Set(ByVal Value As Boolean)
      m_blnUseMaximize = Value
      Me.picMaximize.Visible = m_blnUseMaximize
      ' Both maximize images are shown or hidden together so the two never disagree.
      Me.picMaximizeNormal2.Visible = m_blnUseMaximize
    End Set
  End Property

  Public Property UseHelp() As Boolean
    Get
      Return m_blnUseHelp
    End Get


    Set(ByVal Value As Boolean)
      m_blnUseHelp = Value
      Me.picHelp.Visible = m_blnUseHelp
    End Set
  End Property

  Public Property UseClose() As Boolean
    Get
      Return m_blnUseClose
    End Get


    Set(ByVal Value As Boolean)
      m_blnUseClose = Value
      Me.picClose.Visible = m_blnUseClose
    End Set
  End Property


  Public Property Icon() As System.Drawing.Image
    Get
      Return Me.picIcon.Image
    End Get


    Set(ByVal Value As System.Drawing.Image)
      Me.picIcon.Image = Value
    End Set
  End Property

  ''' <summary>
  ''' Same backing label as Text, so Title and Text always read and write the same value.
  ''' </summary>
  Public Property Title() As String
    Get
      Return Me.lblTitle.Text
    End Get


    Set(ByVal Value As String)
      Me.lblTitle.Text = Value
    End Set
  End Property

  Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
    m_ptDragStart = e.Location
  End Sub

  Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
    'drag the window by its title
    If e.Button = MouseButtons.Left AndAlso Me.FindForm IsNot Nothing Then
      ' The label moves with the form, so e stays relative to the label and each move shifts the
      ' form by the pointer's offset from the grab point. For example, grabbed at (10,5) with the
      ' pointer now at (14,3), the form moves by (+4,-2), which puts the grab point back under the
      ' cursor.
      Me.FindForm.Location += New Size(e.X - m_ptDragStart.X, e.Y - m_ptDragStart.Y)
    End If
  End Sub

  Private Sub lblTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.TextChanged
    If Me.FindForm IsNot Nothing Then Me.FindForm.Text = lblTitle.Text
  End Sub

  Private Sub picMinimize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMinimize.MouseEnter
    Me.picMinimizeOver.Visible = True
  End Sub

  Private Sub picMinimize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMinimize.MouseLeave
    Me.picMinimizeOver.Visible = False
  End Sub

  Private Sub picClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picClose.MouseEnter
    Me.picCloseOver.Visible = True
  End Sub

  Private Sub picClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picClose.MouseLeave
    Me.picCloseOver.Visible = False
  End Sub

  Private Sub picHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelp.MouseEnter
    Me.picHelpOver.Visible = True
  End Sub

  Private Sub picHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelp.MouseLeave
    Me.picHelpOver.Visible = False
  End Sub

  Private Sub picMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMinimize.Click
    Me.FindForm.WindowState = FormWindowState.Minimized
  End Sub

  Private Sub picMaximize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMaximize.Click
    If m_blnMaximized Then
      Me.FindForm.WindowState = FormWindowState.Normal
    Else
      Me.FindForm.WindowState = FormWindowState.Maximized
    End If
    ' Toggled after the state change, so the next click restores the other state.
    m_blnMaximized = Not m_blnMaximized
  End Sub

  Private Sub picMaximize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMaximize.MouseEnter
    Me.picMaximizeOver.Visible = True
  End Sub

  Private Sub picMaximize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMaximize.MouseLeave
    Me.picMaximizeOver.Visible = False
  End Sub

  Private Sub picClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picClose.Click
    ' Only notifies; the handler of CloseClicked owns closing the form.
    RaiseEvent CloseClicked()
  End Sub

  Private Sub picHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHelp.Click
    HelpClicked()
  End Sub

  Private Sub HelpClicked()
    ' The label's Tag text is URL-encoded, so spaces or "&" cannot break the query string, and
    ' Process.Start hands the address to the system's default handler.
    Call Process.Start("http://helpserver.example/result.aspx?pageignoretab=true&defaulttab=kmwiki&SearchText=" & System.Web.HttpUtility.UrlEncode(Me.GetHelpUrl))
  End Sub

  Private Function GetHelpUrl() As String
    GetHelpUrl = GetURL()
  End Function

  Friend Function GetURL() As String
    ' The help search text lives in the label's Tag, and CStr converts whatever object is stored
    ' there.
    Return CStr(Me.lblTitle.Tag)
  End Function

  Private Sub ucTitleBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
  End Sub
End Class
