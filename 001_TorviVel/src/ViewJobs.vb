' Exposes the form's selected job search result and a busy flag as public fields.
Public Class ViewJobs
    Public SelectedItem As TorviVel.AddinSearchJobResult
    Public IsBusy As Boolean

End Class
