Imports K1UILibrary.WinForms.Renderers

Namespace WinForms.Common

''' <summary>
''' Menu strip whose gradient comes from three colours: begin, middle and end.
''' </summary>
Public Class K1MenuStrip
    Inherits MenuStrip

	Private m_objColorTable As K1ColorTable
	Private m_objRenderer As K1Renderer

    Public Property ColorBegin As Color
        Get
        End Get
        Set
        End Set
    End Property
    Public Property ColorMiddle As Color
        Get
        End Get
        Set
        End Set
	End Property
    Public Property ColorEnd As Color
        Get
        End Get
        Set
        End Set
	End Property

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Runs only if attached to Disposed with AddHandler.
	''' </summary>
	Private Sub K1MenuStrip_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

End Class

End Namespace
