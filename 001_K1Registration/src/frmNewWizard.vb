''' <summary>
''' The borderless wizard window: walks its steps, showing each step's control with its heading and message.
''' </summary>
Public Class frmNewWizard

  Private m_colSteps As clsStepCollection
  ''' <summary>
  ''' Index into m_colSteps of the step on show; ShowStep sets it, and Next and Back move it by one.
  ''' </summary>
  Private m_intCurrentStep As Integer

  Public Sub New(ByVal colSteps As clsStepCollection)
    InitializeComponent()
    m_colSteps = colSteps
  End Sub

  Private Sub frmNewWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ucTitle.Title = g_strAppName
    ShowStep(0)
  End Sub

  Private Sub ShowStep(ByVal intStep As Integer)
    Dim objStep As clsStep = m_colSteps(intStep)

    m_intCurrentStep = intStep
    ' Clearing first leaves only the current step's control in the panel, so going Back can add an
    ' earlier step's control again without stacking it on the later one.
    panStep.Controls.Clear()
    objStep.Control.Dock = DockStyle.Fill
    panStep.Controls.Add(objStep.Control)
    lblStep.Text = objStep.Step
    lblMessage.Text = objStep.Message
    btnNext.Text = objStep.NextButtonText
    ' Back is off on the first step, so btnBack_Click never asks for step -1.
    btnBack.Enabled = (intStep > 0)
    ' This runs every time a step is shown, also when Back returns to it, so the step refills its
    ' fields each time.
    objStep.Control.InitializeForm()
  End Sub

  Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
    ' Validation runs on the last step too, so OK only follows a step that passed its check.
    If Not m_colSteps(m_intCurrentStep).Control.ValidateForm() Then Return
    ' Next finishes on the last step: with 3 steps, index 2 closes with OK instead of showing
    ' index 3.
    If m_intCurrentStep = m_colSteps.Count - 1 Then
      Me.DialogResult = DialogResult.OK
      Me.Close()
    Else
      ShowStep(m_intCurrentStep + 1)
    End If
  End Sub

  Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
    ShowStep(m_intCurrentStep - 1)
  End Sub

  Private Sub ucTitle_CloseClicked() Handles ucTitle.CloseClicked
    ' DialogResult is not set to OK here, so a caller that checks for OK sees the wizard as not
    ' finished.
    Me.Close()
  End Sub

End Class
