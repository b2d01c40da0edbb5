Imports K1Registration

Public Class frmNewWizardTests

  Private Class TestStep
    Inherits clsUserControlBase
    Public Valid As Boolean = True
    Public Shown As Integer

    Public Overrides Sub InitializeForm()
      ' It is counted on each call, so the test can see that going Back runs InitializeForm again.
      Shown += 1
    End Sub

    Public Overrides Function ValidateForm() As Boolean
      Return Valid
    End Function
  End Class

  <Fact>
  Public Sub Wizard_WalksItsStepsAndFinishesOnTheLastNext()
    Dim objOne As New TestStep With {.Valid = False}
    Dim objTwo As New TestStep
    Dim colSteps As New clsStepCollection
    colSteps.Add(New clsStep(objOne, "One", "First step"))
    ' The fourth argument sets the button text while this step shows (checked below); the first
    ' step has none and shows "Next".
    colSteps.Add(New clsStep(objTwo, "Two", "Second step", "Done"))
    ' The wizard reads the global g_strAppName for both its caption and its title bar, so it must
    ' be set before the form is built.
    g_strAppName = "Wizard App"

    Using frmWizard As New frmNewWizard(colSteps)
      frmWizard.Show()
      Application.DoEvents()
      Assert.Equal("Wizard App", frmWizard.Text)
      Assert.Equal("Wizard App", frmWizard.ucTitle.Title)
      Assert.Equal("One", frmWizard.lblStep.Text)
      Assert.Equal("First step", frmWizard.lblMessage.Text)
      Assert.Equal("Next", frmWizard.btnNext.Text)
      Assert.False(frmWizard.btnBack.Enabled)
      Assert.Same(objOne, frmWizard.panStep.Controls(0))

      ' Step One reports invalid, so Next leaves the wizard on One.
      frmWizard.btnNext.PerformClick()
      Assert.Equal("One", frmWizard.lblStep.Text)

      objOne.Valid = True
      frmWizard.btnNext.PerformClick()
      Assert.Equal("Two", frmWizard.lblStep.Text)
      Assert.Equal("Done", frmWizard.btnNext.Text)
      Assert.True(frmWizard.btnBack.Enabled)
      Assert.Same(objTwo, frmWizard.panStep.Controls(0))

      frmWizard.btnBack.PerformClick()
      Assert.Equal("One", frmWizard.lblStep.Text)
      ' 2 = once when the wizard first showed One, plus once on returning to it by Back.
      Assert.Equal(2, objOne.Shown)

      frmWizard.btnNext.PerformClick()
      ' The first Next moves from One to Two. The second is pressed on the last step, so it
      ' finishes with OK and hides the form.
      frmWizard.btnNext.PerformClick()
      Assert.Equal(DialogResult.OK, frmWizard.DialogResult)
      Assert.False(frmWizard.Visible)
    End Using
  End Sub

  <Fact>
  Public Sub Wizard_ClosesFromItsTitleBar()
    Dim colSteps As New clsStepCollection
    colSteps.Add(New clsStep(New TestStep, "One", "First step"))

    Using frmWizard As New frmNewWizard(colSteps)
      frmWizard.Show()
      Application.DoEvents()
      ' Raise calls the protected OnClick through reflection, as a user's click on the title bar's
      ' close picture would. The wizard closes, but not with OK.
      Raise(frmWizard.ucTitle.picClose, "OnClick", EventArgs.Empty)
      Assert.False(frmWizard.Visible)
      Assert.NotEqual(DialogResult.OK, frmWizard.DialogResult)
    End Using
  End Sub

End Class
