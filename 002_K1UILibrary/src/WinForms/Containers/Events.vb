' Declares delegate signatures: two public ones taking a sender and an event-args object, and
' Friend pairs in which each event form passes a sender and its callback form omits it.
Option Explicit On 
Option Strict On
Option Compare Binary
Imports K1UILibrary.WinForms.Wizards

Namespace WinForms.Containers

#Region "Events"
    Public Delegate Sub DirectionChangedEvent(sender As Object, e As ChangeDirectionEventArgs)
    Public Delegate Sub CaptionDraggingEvent(sender As Object, e As CaptionDraggingEventArgs)
#End Region

    Friend Delegate Sub NotifyAnimationEvent(sender As Object, size As Int32)
    Friend Delegate Sub NotifyAnimationCallback(size As Int32)

    ''' <summary>
    ''' Neither delegate in this pair carries any data beyond the sender.
    ''' </summary>
    Friend Delegate Sub NotifyAnimationFinishedEvent(sender As Object)
    Friend Delegate Sub NotifyAnimationFinishedCallback()


End Namespace
