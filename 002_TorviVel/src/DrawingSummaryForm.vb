' Holds no members of its own; its designer partial declares all controls.
Public Class DrawingSummaryForm

End Class
