' FillData hides the form and sets the public busy flag while it runs; a selected drawing result
' is also exposed.
Imports TorviVel.TorviVel

Public Class ViewDrawingsParts
    Public SelectedDrawing As AddinSearchDrawingResult
    Public IsBusy As Boolean = False

    Public Async Function FillData(jobNo As Integer) As Threading.Tasks.Task
        IsBusy = True
        Me.Hide()


        ' With no Await, the method runs to here at once, and the form stays hidden.
        IsBusy = False
    End Function

End Class
