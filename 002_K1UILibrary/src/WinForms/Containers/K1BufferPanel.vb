Namespace WinForms.Containers

    ''' <summary>
    ''' Panel that paints through an off-screen buffer, so a derived panel that fills its background
    ''' and draws its borders in OnPaint does not flicker; the whole surface is repainted after a
    ''' resize.
    ''' </summary>
    Public Class K1BufferPanel
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            MyBase.New()
            ' // Paint everything in WM_PAINT through the double buffer
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                        ControlStyles.OptimizedDoubleBuffer Or _
                        ControlStyles.UserPaint Or _
                        ControlStyles.ResizeRedraw, True)
        End Sub

    End Class

End Namespace
