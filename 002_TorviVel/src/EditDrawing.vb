' Shows a drawing's name and number for editing, then loads the drawing and its job.
Imports TorviVel.TorviVel

Public Class EditDrawing
    Public IsBusy As Boolean

    Public Async Function FillData(id As Integer, jobNo As Integer, dwgName As String, dwgNo As String, filePath As String) As Task
        txtDrawingName.Text = dwgName
        txtDrawingNo.Text = dwgNo
        Dim repo As New DataRepository
        Dim dwg = Await repo.GetDrawingAsync(id)
        Dim job = Await repo.GetJobAsync(jobNo)
        ' Ties the fetched drawing to the job found by number.
        dwg.JobId = job.Id

    End Function

End Class
