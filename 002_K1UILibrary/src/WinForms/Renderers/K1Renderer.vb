Namespace WinForms.Renderers
    ''' <summary>
    ''' This class is used to apply a gradient style to a toolstrip
    ''' </summary>
    Public Class K1Renderer
        Inherits ToolStripProfessionalRenderer

        ''' <summary>
        ''' All painting comes from the given colour table. This renderer overrides no drawing of
        ''' its own.
        ''' </summary>
        Public Sub New(ByVal objColorTable As K1ColorTable)
            MyBase.New(objColorTable)
        End Sub

    End Class
End Namespace
