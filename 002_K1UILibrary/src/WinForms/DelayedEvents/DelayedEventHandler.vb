Namespace WinForms.DelayedEvents

    ''' <summary>
    ''' Debounces an event. Each DelayCall restarts the timer, and the handler runs once, Delay
    ''' milliseconds after the last call, with only the last sender and arguments. With Delay 300
    ''' and calls at 0, 100 and 200 ms, it fires once at about 500 ms.
    ''' </summary>
    Friend Class DelayedEventHandler
        Implements IDisposable

        Public Delegate Sub DelayedEvent(ByVal objSender As Object, ByVal objEventArgs As EventArgs)

#Region "Variables"

        ''' <summary>
        ''' Typed as Delegate so subclasses can pass other signatures; GetArguements must return
        ''' values matching that signature for DynamicInvoke.
        ''' </summary>
        Protected m_objEventHandler As System.Delegate
        Protected m_objSender As Object
        Protected m_objEventArgs As EventArgs

#End Region

#Region " Properties "

        ''' <summary>
        ''' A Windows Forms timer ticks through the message loop, so the handler runs only on a
        ''' thread that pumps messages.
        ''' </summary>
        Protected WithEvents m_objTimer As Windows.Forms.Timer

#End Region

#Region " Constructor "

        Public Sub New(ByVal objEventHandler As System.Delegate, ByVal intDelay As Integer)
            ' // Store the event handler
            Debug.Assert(Not objEventHandler Is Nothing)
            m_objEventHandler = objEventHandler

            ' // Initialize the timer event
            m_objTimer = New Windows.Forms.Timer()
            Me.Delay = intDelay

        End Sub

#End Region

#Region " Controls "

        ''' <summary>
        ''' The Windows Forms timer rejects an Interval below 1 with ArgumentOutOfRangeException.
        ''' </summary>
        Public Property Delay() As Integer
            Get
                Return m_objTimer.Interval
            End Get
            Set(ByVal value As Integer)
                m_objTimer.Interval = value
            End Set
        End Property

#End Region

#Region "Event Handlers "

        Public Sub DelayCall(ByVal objSender As Object, ByVal objEventArgs As EventArgs)
            ' // Starts the delay by starting the timer
            m_objSender = objSender
            m_objEventArgs = objEventArgs

            ' // Restart the timer so delay calls are in effect
            m_objTimer.Stop()
            m_objTimer.Start()
        End Sub

        ''' <summary>
        ''' Stopping first makes one call per burst and lets the handler call DelayCall again to
        ''' start a new delay. Exceptions from the handler arrive wrapped in
        ''' TargetInvocationException.
        ''' </summary>
        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objTimer.Tick
            ' // Stop the delay from begin called, we don't want to repeat the event
            m_objTimer.Stop()

            ' // Call the associated event handler with the same arguments
            m_objEventHandler.DynamicInvoke(Me.GetArguements())
        End Sub

#End Region

#Region "Methods"

        Protected Overridable Function GetArguements() As Object()
            ' // Return the arguments if any that would be passed to the event handler

            Return {m_objSender, m_objEventArgs}
        End Function

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' // Free any other managed objects here.
                    If Not m_objTimer Is Nothing Then
                        ' // Dispose of the timer
                        m_objTimer.Dispose()
                        ' After Dispose the timer is Nothing, so Delay and DelayCall must not be
                        ' used afterwards.
                        m_objTimer = Nothing
                    End If

                End If

                ' // Free your own state (unmanaged objects).
                ' // Set large fields to null.
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' // Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
