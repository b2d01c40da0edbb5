Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace WinForms.Containers
''' <summary>
''' A panel under a caption strip (TitleText) that collapses to the strip and expands again,
''' step by step every WaitInterval ms when UseAnimation is set. A click on the caption toggles
''' State; a CLOSE utility box in the caption hides the panel.
''' </summary>
Public Class K1CaptionPanel
  Inherits K1BufferPanel
  Implements ISupportInitialize

  Public Enum enumSTATE
    COLLAPSED
    EXPANDED
  End Enum

  ''' <summary>
  ''' The way the caption's arrow points for the next collapse or expand.
  ''' </summary>
  Public Enum enumDirection
    UP
    DOWN
  End Enum

  ''' <summary>
  ''' DATA draws a border of the caption colour round the panel.
  ''' </summary>
  Public Enum enumBorderStyle
    NONE
    DATA
  End Enum

  Public Enum enumUtilityBoxType
    CLOSE
  End Enum

  ''' <summary>
  ''' Raised for each step of a height change with the change in pixels, so the host can follow.
  ''' </summary>
  Public Event NotifyAnimationEvent(ByVal sender As Object, ByVal size As Integer)

  ''' <summary>
  ''' Pixels per animation step.
  ''' </summary>
  Private Const cSTEP As Integer = 6

  Private m_objCaptionColor As Color = SystemColors.ActiveCaption
  Private m_eCaptionStyle As enumBorderStyle
  Private m_eCollapseDirection As enumDirection
  Private m_eExpandDirection As enumDirection
  Private m_objCollapsedSize As Size
  Private m_objExpandedSize As Size
  Private m_eState As enumSTATE = enumSTATE.EXPANDED
  Private m_strTitleText As String = ""
  Private m_blnUseAnimation As Boolean
  Private m_blnInitializing As Boolean
  Private m_intTargetHeight As Integer
  Private m_colUtilityBoxes As New List(Of enumUtilityBoxType)
  Private WithEvents m_objTimer As New System.Windows.Forms.Timer

  Public Sub New()
    m_objTimer.Interval = 25
  End Sub

#Region "Properties"
  Public Property CaptionColor() As Color
    Get
      Return m_objCaptionColor
    End Get
    Set(ByVal value As Color)
      m_objCaptionColor = value
      Me.Invalidate()
    End Set
  End Property

  Public Property CaptionStyle() As enumBorderStyle
    Get
      Return m_eCaptionStyle
    End Get
    Set(ByVal value As enumBorderStyle)
      m_eCaptionStyle = value
      Me.Invalidate()
    End Set
  End Property

  Public Property CollapseDirection() As enumDirection
    Get
      Return m_eCollapseDirection
    End Get
    Set(ByVal value As enumDirection)
      m_eCollapseDirection = value
      Me.Invalidate()
    End Set
  End Property

  Public Property ExpandDirection() As enumDirection
    Get
      Return m_eExpandDirection
    End Get
    Set(ByVal value As enumDirection)
      m_eExpandDirection = value
      Me.Invalidate()
    End Set
  End Property

  ''' <summary>
  ''' The size when collapsed; its height is the caption's height.
  ''' </summary>
  Public Property CollapsedSize() As Size
    Get
      Return m_objCollapsedSize
    End Get
    Set(ByVal value As Size)
      m_objCollapsedSize = value
    End Set
  End Property

  Public Property ExpandedSize() As Size
    Get
      Return m_objExpandedSize
    End Get
    Set(ByVal value As Size)
      m_objExpandedSize = value
      Me.PerformLayout()
    End Set
  End Property

  ''' <summary>
  ''' Setting it collapses or expands the panel to the height of CollapsedSize or ExpandedSize.
  ''' </summary>
  Public Property State() As enumSTATE
    Get
      Return m_eState
    End Get
    Set(ByVal value As enumSTATE)
      m_eState = value
      Me.Invalidate()
      If Not m_blnInitializing Then
        SizeToState()
      End If
    End Set
  End Property

  Public Property TitleText() As String
    Get
      Return m_strTitleText
    End Get
    Set(ByVal value As String)
      m_strTitleText = value
      Me.Invalidate()
    End Set
  End Property

  Public Property UseAnimation() As Boolean
    Get
      Return m_blnUseAnimation
    End Get
    Set(ByVal value As Boolean)
      m_blnUseAnimation = value
    End Set
  End Property

  ''' <summary>
  ''' Milliseconds between two animation steps.
  ''' </summary>
  Public Property WaitInterval() As Integer
    Get
      Return m_objTimer.Interval
    End Get
    Set(ByVal value As Integer)
      m_objTimer.Interval = Math.Max(1, value)
    End Set
  End Property

  ''' <summary>
  ''' The boxes drawn at the right of the caption.
  ''' </summary>
  Public ReadOnly Property UtilityBoxes() As List(Of enumUtilityBoxType)
    Get
      Return m_colUtilityBoxes
    End Get
  End Property

  Private ReadOnly Property CaptionHeight() As Integer
    Get
      Return If(m_objCollapsedSize.Height > 0, m_objCollapsedSize.Height, Me.Font.Height + 4)
    End Get
  End Property

  ''' <summary>
  ''' Docked children fill the panel below the caption at its expanded height (at least), so
  ''' collapsing hides them without squeezing them.
  ''' </summary>
  Public Overrides ReadOnly Property DisplayRectangle() As Rectangle
    Get
      Dim objRect As Rectangle = MyBase.DisplayRectangle
      Return New Rectangle(objRect.X, objRect.Y + CaptionHeight, objRect.Width, Math.Max(0, Math.Max(objRect.Height, m_objExpandedSize.Height) - CaptionHeight))
    End Get
  End Property
#End Region

#Region "Collapse and expand"
  ''' <summary>
  ''' The form's autoscaling scales the collapsed and expanded sizes with the panel.
  ''' </summary>
  Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
    MyBase.ScaleControl(factor, specified)
    m_objCollapsedSize = New Size(CInt(m_objCollapsedSize.Width * factor.Width), CInt(m_objCollapsedSize.Height * factor.Height))
    m_objExpandedSize = New Size(CInt(m_objExpandedSize.Width * factor.Width), CInt(m_objExpandedSize.Height * factor.Height))
  End Sub

  Private Sub SizeToState()
    m_intTargetHeight = If(m_eState = enumSTATE.EXPANDED, m_objExpandedSize.Height, m_objCollapsedSize.Height)
    If m_blnUseAnimation AndAlso Me.IsHandleCreated Then
      m_objTimer.Start()
    Else
      StepHeight(m_intTargetHeight - Me.Height)
    End If
  End Sub

  Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
    Dim intLeft As Integer = m_intTargetHeight - Me.Height
    StepHeight(Math.Sign(intLeft) * Math.Min(Math.Abs(intLeft), cSTEP))
    If Me.Height = m_intTargetHeight Then
      m_objTimer.Stop()
    End If
  End Sub

  Private Sub StepHeight(ByVal intSize As Integer)
    If intSize <> 0 Then
      Me.Height += intSize
      RaiseEvent NotifyAnimationEvent(Me, intSize)
    End If
  End Sub

  Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    m_blnInitializing = True
  End Sub

  ''' <summary>
  ''' The panel takes the height of its state at once, without animation or event.
  ''' </summary>
  Public Sub EndInit() Implements ISupportInitialize.EndInit
    m_blnInitializing = False
    Me.Height = If(m_eState = enumSTATE.EXPANDED, m_objExpandedSize.Height, m_objCollapsedSize.Height)
  End Sub
#End Region

#Region "Caption"
  Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    MyBase.OnPaint(e)
    Dim objCaption As New Rectangle(0, 0, Me.Width, CaptionHeight)
    Using objBrush As Brush = GetPaintBrush(BrushType.Gradient, objCaption, m_objCaptionColor, ModifyBrightness(m_objCaptionColor, 0.4), LinearGradientMode.Horizontal)
      e.Graphics.FillRectangle(objBrush, objCaption)
    End Using
    ' The arrow shows where the next click moves the panel's edge.
    Dim eDirection As enumDirection = If(m_eState = enumSTATE.EXPANDED, m_eCollapseDirection, m_eExpandDirection)
    Dim intMid As Integer = objCaption.Height \ 2
    Dim intTip As Integer = If(eDirection = enumDirection.UP, -3, 3)
    e.Graphics.FillPolygon(Brushes.White, New Point() {New Point(4, intMid - intTip), New Point(12, intMid - intTip), New Point(8, intMid + intTip)})
    TextRenderer.DrawText(e.Graphics, m_strTitleText, Me.Font, New Rectangle(16, 0, Me.Width - 16, objCaption.Height), Color.White, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
    For intBox As Integer = 0 To m_colUtilityBoxes.Count - 1
      ' CLOSE is the only box type: an X.
      Dim objBox As Rectangle = GetUtilityBox(intBox)
      e.Graphics.DrawLine(Pens.White, objBox.Left, objBox.Top, objBox.Right, objBox.Bottom)
      e.Graphics.DrawLine(Pens.White, objBox.Left, objBox.Bottom, objBox.Right, objBox.Top)
    Next
    If m_eCaptionStyle = enumBorderStyle.DATA Then
      Using objPen As New Pen(m_objCaptionColor)
        e.Graphics.DrawRectangle(objPen, 0, 0, Me.Width - 1, Me.Height - 1)
      End Using
    End If
  End Sub

  Private Function GetUtilityBox(ByVal intIndex As Integer) As Rectangle
    Dim intSize As Integer = CaptionHeight - 10
    Return New Rectangle(Me.Width - (intIndex + 1) * (intSize + 8), 5, intSize, intSize)
  End Function

  Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
    MyBase.OnMouseClick(e)
    If e.Button <> MouseButtons.Left OrElse e.Y >= CaptionHeight Then Return
    For intBox As Integer = 0 To m_colUtilityBoxes.Count - 1
      Dim objBox As Rectangle = GetUtilityBox(intBox)
      objBox.Inflate(4, 4)
      If objBox.Contains(e.Location) Then
        ' CLOSE: the panel goes and the host gives back its height.
        m_objTimer.Stop()
        RaiseEvent NotifyAnimationEvent(Me, -Me.Height)
        Me.Visible = False
        Return
      End If
    Next
    Me.State = If(m_eState = enumSTATE.EXPANDED, enumSTATE.COLLAPSED, enumSTATE.EXPANDED)
  End Sub

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      m_objTimer.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
#End Region

End Class
End Namespace
