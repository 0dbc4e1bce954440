' Shows one chosen drawing of a job with its parts in a grid and a parts count, and exports that
' grid to a spreadsheet. FillData checks that SelectedJob and SelectedDrawing are set, resets the
' grid and labels, fills the header labels, awaits LoadGridData with the drawing's id, then
' shows the row count. The select-job button opens a drawing picker as a modal dialog: a picked
' drawing replaces SelectedDrawing and triggers a refill, while no pick clears the job, drawing,
' grid and labels. The handlers that check IsBusy return at once while it is set.
Imports TorviVel.TorviVel
Public Class ViewDrawingSummary
    Public SelectedJob As AddinSearchJobResult
    Public SelectedDrawing As AddinGetDrawingByIdResult
    Public IsBusy As Boolean
    ''' <summary>
    ''' Returns False without touching the grid when either selection is missing, and True once the
    ''' count has been shown.
    ''' </summary>
    Public Async Function FillData() As Task(Of Boolean)
        If Me.SelectedJob Is Nothing Then
            ShowMessage("No Job Selected", BrilelorMsgBoxStyle.Exclamation)
            Return False
        End If

        If Me.SelectedDrawing Is Nothing Then
            ShowMessage("No Drawing Selected", BrilelorMsgBoxStyle.Exclamation)
            Return False
        End If

        ' Old rows and the old count are removed first so a reload does not show the previous
        ' drawing's parts next to the new ones.
        grdData.CurrentCell = Nothing
        grdData.Rows.Clear()
        Me.lblCount.Text = ""

        Me.lblJob.Text = Me.SelectedJob.JobNoNumeric
        ' For a drawing named A-100 at revision 3 this reads "A-100 (Rev:3 / " followed by its
        ' modified date and a closing bracket.
        Me.lblDrawing.Text = String.Format("{0} (Rev:{1} / {2})",
                                           Me.SelectedDrawing.DrawingName,
                                           Me.SelectedDrawing.Revision,
                                           Me.SelectedDrawing.Updated)

        Await Me.LoadGridData(Me.SelectedDrawing.Id)

        ' The count is read from the grid after loading, so it matches the rows on screen; 12 rows
        ' give "Parts Count : 12".
        Me.lblCount.Text = String.Format("Parts Count : {0}", grdData.Rows.Count)
        Return True

    End Function
    ''' <summary>
    ''' Run when Inventor resets its ribbon: reloads the chosen job and drawing.
    ''' </summary>
    Public Async Function AddEditDrawing(context As Inventor.NameValueMap) As Task(Of Boolean)
        Return Await FillData()
    End Function
    Private Async Function LoadGridData(drawingId As Integer) As Task
        Dim Rp As New BomRepository
        Dim DrawingParts = Await Rp.GetDrawingPartsList(drawingId)
    End Function

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If Me.IsBusy Then Exit Sub
        Me.Close()
    End Sub
    Private Sub ViewDrawingSummary_FormClose(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.IsBusy Then Exit Sub
        Me.Close()
    End Sub
    Private Async Sub cmdSelectJob_Click(sender As Object, e As EventArgs) Handles cmdSelectJob.Click
        If Me.IsBusy Then Exit Sub

        Dim FrmSelect As New ViewDrawings

        Await FrmSelect.FillData(Me.SelectedJob.JobNoNumeric, DrawingPath)
        FrmSelect.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed on close; its SelectedDrawing stays readable.
        FrmSelect.Dispose()

        ' Closing the picker without a choice clears the whole view, the job included, not just
        ' the drawing.
        If FrmSelect.SelectedDrawing Is Nothing Then
            Me.SelectedDrawing = Nothing
            Me.SelectedJob = Nothing
            Me.lblJob.Text = ""
            Me.lblDrawing.Text = ""
            Me.grdData.Rows.Clear()
            Me.lblCount.Text = ""
            FrmSelect.SelectedDrawing = Nothing
            FrmSelect = Nothing
            Exit Sub
        End If

        Me.SelectedDrawing = Await New DataRepository().GetDrawingAsync(FrmSelect.SelectedDrawing.Id)

        Await Me.FillData()

        FrmSelect.SelectedDrawing = Nothing
        FrmSelect = Nothing

    End Sub

    Private Sub cmdSelectDrawing_Click(sender As Object, e As EventArgs)

    End Sub

    Private Async Sub cmdExportBom_Click(sender As Object, e As EventArgs) Handles cmdExportBom.Click

        If Me.IsBusy Then Exit Sub

        Dim rp As New BomRepository

        ' An empty grid is refused before the repository is called, since the export works from
        ' the grid's rows and the job number.
        If Me.grdData.Rows.Count = 0 Then
            ShowMessage("No data to export", BrilelorMsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Await rp.ExportBomToExcel(Me.grdData, Me.SelectedJob.JobNoNumeric)
        rp = Nothing

    End Sub



End Class
