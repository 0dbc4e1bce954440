' Loads a job's drawings into a grid with a count, ignoring calls while a load is running.
Imports TorviVel.TorviVel

Public Class ViewDrawings

    Public SelectedDrawing As AddinSearchDrawingResult

    Public IsBusy As Boolean

    Public Async Function FillData(jobNo As Integer, docPath As String) As Task

        If IsBusy Then Exit Function
        IsBusy = True
        Dim job = Await AddinClient.SearchJob(AddinGlobal.LSession, jobNo)
        ' Shows the grid's current row count until the new search finishes.
        lblCount.Text = grdData.Rows.Count
        Dim drawings = (Await AddinClient.SearchDrawing(AddinGlobal.LSession, 0, jobNo, docPath, ""))
        grdData.DataSource = drawings
        lblCount.Text = drawings.Count
        ' Headers resize to fit once the new data is bound.
        grdData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        IsBusy = False
    End Function

End Class
