' Exposes a public selected-drawing result, a busy flag, and an awaitable method taking a job
' number and document path.
Imports TorviVel.TorviVel

Public Class ViewDrawings
    Public SelectedDrawing As AddinSearchDrawingResult
    Public IsBusy As Boolean = False

    Public Async Function FillData(jobNo As Integer, docPath As String) As Threading.Tasks.Task

    End Function


End Class
