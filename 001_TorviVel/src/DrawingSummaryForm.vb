' Code side of the drawing summary window; its controls are declared in the designer partial
' class.
Public Class DrawingSummaryForm

End Class
