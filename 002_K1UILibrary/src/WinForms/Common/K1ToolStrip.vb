' A ToolStrip painted by a K1Renderer that is built from a K1ColorTable, both created in the
' constructor. ColorBegin, ColorMiddle and ColorEnd read and write that same table object, the one
' the renderer was given, so they rely on the constructor having run first. When the strip is
' disposed, it drops its references to both objects.
Imports K1UILibrary.WinForms.Renderers

Namespace WinForms.Common
Public Class K1ToolStrip
  Inherits System.Windows.Forms.ToolStrip

  Private m_objColorTable As K1ColorTable
  Private m_objRenderer As K1Renderer

#Region " Public Properties "
  Public Property ColorBegin() As System.Drawing.Color
    Get
      Return m_objColorTable.ColorBegin
    End Get
    Set(ByVal value As System.Drawing.Color)
      m_objColorTable.ColorBegin = value
    End Set
  End Property

  Public Property ColorMiddle() As System.Drawing.Color
    Get
      Return m_objColorTable.ColorMiddle
    End Get
    Set(ByVal value As System.Drawing.Color)
      m_objColorTable.ColorMiddle = value
    End Set
  End Property

  Public Property ColorEnd() As System.Drawing.Color
    Get
      Return m_objColorTable.ColorEnd
    End Get
    Set(ByVal value As System.Drawing.Color)
      m_objColorTable.ColorEnd = value
    End Set
  End Property

#End Region

  Public Sub New()
    MyBase.New()

    Me.Renderer = m_objRenderer

    ' Create our new Color table, and the renderer that paints the strip with it.
    m_objColorTable = New K1ColorTable
    m_objRenderer = New K1Renderer(m_objColorTable)
    ' The renderer is assigned only after it has been built from the new color table.
    MyBase.Renderer = m_objRenderer
  End Sub

  Private Sub K1ToolStrip_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    If m_objRenderer Is Nothing = False Then
      m_objRenderer = Nothing
    End If

    If m_objColorTable Is Nothing = False Then
      m_objColorTable = Nothing
    End If
  End Sub
End Class
End Namespace
