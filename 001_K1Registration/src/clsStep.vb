''' <summary>
''' Pairs a wizard page control with its step text, message and Next-button caption; all four are
''' fixed at construction and only read afterwards. The three-argument constructor takes the caption
''' from the Maintenance_Next resource, the four-argument one from the caller. The control is a
''' clsUserControlBase, whose MainForm is a frmNewWizard.
''' </summary>
Public Class clsStep
    Private m_objControl As clsUserControlBase
    Private m_strStep As String
    Private m_strMessage As String
    Private m_strNextButtonText As String

    Sub New(ByVal objControl As clsUserControlBase, _
                ByVal strStep As String, _
                ByVal strMessage As String)

        m_objControl = objControl
        m_strStep = strStep
        m_strMessage = strMessage
        m_strNextButtonText = My.Resources.Maintenance_Next
    End Sub

    Sub New(ByVal objControl As clsUserControlBase, _
                      ByVal strStep As String, _
                      ByVal strMessage As String, _
                      ByVal strNextButtonText As String)

        m_objControl = objControl
        m_strStep = strStep
        m_strMessage = strMessage
        m_strNextButtonText = strNextButtonText

    End Sub

    Public ReadOnly Property Control() As clsUserControlBase
        Get
            Return m_objControl
        End Get
    End Property

    Public ReadOnly Property [Step]() As String
        Get
            Return m_strStep
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return m_strMessage
        End Get
    End Property

    Public ReadOnly Property NextButtonText() As String
        Get
            Return m_strNextButtonText
        End Get
    End Property


End Class
