Option Explicit On 
Option Strict On
Option Compare Binary
Imports System

Namespace WinForms.Wizards
    ''' <summary>
    ''' Represents a bookmark 
    ''' </summary>
    ''' <remarks>
    ''' While the WizardControl displays the WizardSteps in order, it is possible to add Bookmarks that
    ''' can direct the flow of control differently if the workflow calls for it.  For example, 
    ''' Step 4 (E-mail) needs to be skipped if a client selects "Do Not Send" in Step 2 (Notification
    ''' Type).
    ''' </remarks>
    Public Class WizardBookmark

        ''' <summary>
        ''' Both fields are assigned only in the constructor and exposed read-only, so a bookmark
        ''' never changes after it is created.
        ''' </summary>
        Private m_strTitleText As String
        Private m_intStep As Integer

        ''' <summary>
        ''' Initializes a new instance of the WizardBookmark class
        ''' </summary>
        ''' <param name="intStep">The zero-based index of the wizard step to which the bookmark is an alias.</param>
        ''' <param name="strTitleText">The title text to display in the caption bar at the top of the wizard control's user interface</param>
        Public Sub New(intStep As Integer, strTitleText As String)
            ' The index is not range-checked here, so a negative or too-large value is stored as
            ' given, and callers must pass a valid zero-based step index.
            m_intStep = intStep
            m_strTitleText = strTitleText
        End Sub

        Public ReadOnly Property TitleText As String
            Get
                ' Returns Nothing if the constructor received Nothing.
                Return m_strTitleText
            End Get
        End Property

        Public ReadOnly Property StepIndex As Integer
            Get
                Return m_intStep
            End Get
        End Property

    End Class
End Namespace
