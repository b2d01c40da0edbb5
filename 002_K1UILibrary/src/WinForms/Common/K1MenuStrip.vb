' Builds a menu strip that hands its painting to a K1Renderer created over its own K1ColorTable.
' The three colour properties read and write that shared table directly.
Imports K1UILibrary.WinForms.Renderers

Namespace WinForms.Common

Public Class K1MenuStrip
    Inherits MenuStrip

	Private m_objColorTable As K1ColorTable
	Private m_objRenderer As K1Renderer

    Public Property ColorBegin As Color
        Get
            Return m_objColorTable.ColorBegin
        End Get
        Set
            m_objColorTable.ColorBegin = Value
        End Set
    End Property
    Public Property ColorMiddle As Color
        Get
            Return m_objColorTable.ColorMiddle
        End Get
        Set
            m_objColorTable.ColorMiddle = Value
        End Set
	End Property
    Public Property ColorEnd As Color
        Get
            Return m_objColorTable.ColorEnd
        End Get
        Set
            m_objColorTable.ColorEnd = Value
        End Set
	End Property

	Public Sub New()
		MyBase.New()

		' Create our new Color table, and the renderer that paints the strip with it.
		m_objColorTable = New K1ColorTable
		m_objRenderer = New K1Renderer(m_objColorTable)
		MyBase.Renderer = m_objRenderer
	End Sub

	''' <summary>
	''' Both references are cleared on disposal, so the colour properties can't be used after the
	''' strip is disposed.
	''' </summary>
	Private Sub K1MenuStrip_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
		m_objRenderer = Nothing
		m_objColorTable = Nothing
	End Sub

End Class

End Namespace
