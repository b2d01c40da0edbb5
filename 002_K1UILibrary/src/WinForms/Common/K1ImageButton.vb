Namespace WinForms.Common

''' <summary>
''' Picture box that acts as a button, with one image for each state in enumButtonState.
''' </summary>
Public Class K1ImageButton
    Inherits PictureBox

#Region " Local Variables "

    Private m_objBorderColor As Color
    ''' <summary>
    ''' One image per button state: normal, mouse over and pressed.
    ''' </summary>
    Private m_objImageNorm, m_objImageOver, m_objImageDown As Image
    Private m_blnEnabled As Boolean
    Private m_eButtonState As enumButtonState
    Private m_blnUseGradients As Boolean
    Private m_blnPaintGradient As Boolean
    Private m_blnAutoSize As Boolean
    Private m_blnHasFocus As Boolean
    Private m_blnTabStop As Boolean

#End Region

#Region " Enums "

    Private Enum enumButtonState
        NORMAL
        OVER
        DOWN
    End Enum

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' These attributes show TabIndex in IntelliSense and the property grid. Overloads hides
    ''' Control.TabIndex by signature, so code holding a Control reference reaches the base
    ''' property, not this one.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Browsable(True)> _
    Public Overloads Property TabIndex() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' This name differs from the inherited TabStop, so the control exposes both as separate
    ''' properties.
    ''' </summary>
    Public Overloads Property TabStop_() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Control.Enabled is not overridable, so it is hidden with Overloads instead. A call through a
    ''' base-type reference uses the base Enabled.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Hides PictureBox.Image by signature. Code typed as PictureBox reads and writes the base
    ''' image instead.
    ''' </summary>
    Public Overloads Property Image() As Image
        Get

        End Get
        Set(ByVal Value As Image)

        End Set
    End Property

    Public Property ImageOver() As Image
        Get
        End Get
        Set(ByVal Value As Image)
        End Set
    End Property

    Public Property ImageDown() As Image
        Get
        End Get
        Set(ByVal Value As Image)
        End Set
    End Property

    Public Property UseGradients() As Boolean
        Get
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property AutoSizeImage() As Boolean
        Get
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
        End Get
        Set(ByVal Value As Color)
        End Set
    End Property

#End Region

#Region " Overridden Methods "

    Public Sub New()

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)

    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)

    End Sub

#End Region

#Region " Native Methods "

    ''' <summary>
    ''' No Handles clause here or on the handlers below, so each runs only if attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub K1ImageButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub K1ImageButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub K1TestButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub K1Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub K1Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub K1ImageButton_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub K1TestButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub


#End Region

#Region " Private Methods "

    Private Sub SetImage(ByVal objImage As Drawing.Image)


    End Sub

    Private Sub PaintGradient(ByVal blnValue As Boolean)


    End Sub

    Public Sub PerformClick()


    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Click subscribers are raised by MyBase.OnClick.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)

    End Sub

#End Region

End Class

End Namespace
