''' <summary>
''' Holds one wizard step's texts, tree node and user control, plus forward and back step counts
''' that each default to one.
''' </summary>
Public Class WizardStep
  Public Name As String
  Public StepTitle As String
  Public Question As String
  Public Description As String
  Public Node As TreeNode
  Public ctrl As UserControl
  Public NextSteps As Int32 = 1
  Public BackSteps As Int32 = 1
End Class
