' Loads a job's drawings into a grid with a count, ignoring calls while a load is running.
Imports TorviVel.TorviVel

Public Class ViewDrawings

    Public SelectedDrawing As AddinSearchDrawingResult

    Public IsBusy As Boolean

    ''' <summary>
    ''' Makes the form that Add Drawing and Edit Drawing open; the add-in hands in its own EditDrawing.
    ''' </summary>
    Public EditDrawingForm As Func(Of Form) = Function() New EditDrawing

    Private ReadOnly _repo As New DataRepository
    Private _jobNo As Integer
    Private _docPath As String

    Public Async Function FillData(jobNo As Integer, docPath As String) As Task

        If IsBusy Then Exit Function
        IsBusy = True
        Try
            _jobNo = jobNo : _docPath = docPath
            grdData.AutoGenerateColumns = False
            Dim job = Await _repo.GetJobAsync(jobNo)
            ' Shows the grid's current row count until the new search finishes.
            lblCount.Text = grdData.Rows.Count
            Dim drawings = (Await _repo.SearchDrawingsAsync(jobNo))
            grdData.DataSource = drawings
            lblCount.Text = drawings.Count
            ' Headers resize to fit once the new data is bound.
            grdData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Catch ex As Exception
            ShowMessage(ex.Message, BrilelorMsgBoxStyle.Exclamation)
        Finally
            ' A failed search is shown and ends the load too, so later loads still run.
            IsBusy = False
        End Try
    End Function

    Private Sub SelectDrawing()
        If grdData.CurrentRow Is Nothing Then Exit Sub
        SelectedDrawing = grdData.CurrentRow.DataBoundItem
        Me.CloseYes()
    End Sub

    ''' <summary>
    ''' Opens the drawing editor (id 0 for a new drawing) and lists the drawings again after a save.
    ''' </summary>
    Private Async Function OpenEditDrawing(id As Integer, dwgName As String, dwgNo As String) As Task
        Dim frm As Object = EditDrawingForm()
        Await CType(frm.FillData(id, _jobNo, dwgName, dwgNo, _docPath), Task)
        If frm.ShowDialog(Me) = DialogResult.Yes Then Await FillData(_jobNo, _docPath)
    End Function

    Private Async Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Await FillData(_jobNo, _docPath)
    End Sub

    Private Sub cmdSelectDrawing_Click(sender As Object, e As EventArgs) Handles cmdSelectDrawing.Click, grdData.CellDoubleClick
        SelectDrawing()
    End Sub

    Private Async Sub cmdAddDrawing_Click(sender As Object, e As EventArgs) Handles cmdAddDrawing.Click
        Await OpenEditDrawing(0, "", "")
    End Sub

    Private Async Sub cmdEditDrawing_Click(sender As Object, e As EventArgs) Handles cmdEditDrawing.Click
        If grdData.CurrentRow Is Nothing Then Exit Sub
        Dim drawing As AddinSearchDrawingResult = grdData.CurrentRow.DataBoundItem
        Await OpenEditDrawing(drawing.Id, drawing.DrawingName, drawing.DrawingNo)
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.CloseNo()
    End Sub

End Class
