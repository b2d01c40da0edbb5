Namespace WinForms.DelayedEvents

    ''' <summary>
    ''' Collects typed characters and passes the string, not KeyPressEventArgs, to a
    ''' DelayedKeyPressEvent once typing pauses.
    ''' </summary>
    Friend Class DelayKeyPressHandler
        Inherits DelayedEventHandler

        Friend Delegate Sub DelayedKeyPressEvent(ByVal objSender As Object, ByVal strPressedKeys As String)

#Region "Variables"

        Dim m_strInput As String

#End Region

#Region " Constructor "

        Public Sub New(ByVal objEventHandler As DelayedKeyPressEvent, ByVal intDelay As Integer)
            ' // Store the event handler
            MyBase.New(objEventHandler, intDelay)

        End Sub
#End Region

#Region "Event Handlers "

        ''' <summary>
        ''' Throws so that plain EventArgs, which carry no key, never reach the buffer.
        ''' </summary>
        Private Sub DelayCall(ByVal objSender As Object, ByVal objEventArgs As EventArgs)
            Throw New InvalidCastException("Please use DelayCall(Sender As Object, Event As KeyPressEventArgs), User the correct method for this class")
        End Sub

        Public Sub DelayCall(ByVal objSender As Object, ByVal objEventArgs As KeyPressEventArgs)
            ' Control keys such as Backspace are appended as their raw character; a Nothing buffer
            ' concatenates as an empty string. A key that comes after the delayed event has fired
            ' (timer stopped) starts a new burst with an empty buffer.
            If Not m_objTimer.Enabled Then m_strInput = Nothing
            m_strInput += objEventArgs.KeyChar.ToString
            MyBase.DelayCall(objSender, EventArgs.Empty)
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Order and types must match DelayedKeyPressEvent: Object, then String.
        ''' </summary>
        Protected Overrides Function GetArguements() As Object()
            ' // Create the event arguments for our KeyPress Event
            Return {m_objSender, m_strInput}
        End Function
#End Region

    End Class

End Namespace
