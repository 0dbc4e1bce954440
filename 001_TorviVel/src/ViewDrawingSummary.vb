' Exposes the form's selected job, selected drawing and busy flag as public fields.
Public Class ViewDrawingSummary
    Public SelectedJob As TorviVel.AddinSearchJobResult
    Public SelectedDrawing As TorviVel.AddinGetDrawingByIdResult
    Public IsBusy As Boolean

End Class
