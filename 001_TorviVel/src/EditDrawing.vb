' Code half of the EditDrawing form: a public busy flag and an awaitable method taking a drawing's
' id, job number, name, number and file path.
Public Class EditDrawing
    Public IsBusy As Boolean = False
    Public Async Function FillData(id As Integer, _
                    jobNo As Integer, _
                    dwgName As String, _
                    dwgNo As String, _
                    filePath As String) As Threading.Tasks.Task

    End Function

End Class
