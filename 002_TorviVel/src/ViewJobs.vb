' Job search dialog: the job number, job name and customer boxes are passed to SearchJobsAsync on
' the Search button or Enter, and the results fill the grid and count label. Select stores the
' grid's current job in SelectedItem and closes with Yes; Close closes with No, so a caller reads
' SelectedItem only after a Yes.
Imports System.Windows.Forms
Imports Microsoft.EntityFrameworkCore
Imports TorviVel.TorviVel

Public Class ViewJobs

    Public SelectedItem As TorviVel.AddinSearchJobResult
    ''' <summary>
    ''' Set while an Enter search is awaited so further Enter presses are ignored; the Search button
    ''' does not check it.
    ''' </summary>
    Public IsBusy As Boolean

    Private Async Function LoadJobs() As Task
        Dim repo As IDataRepository
        Dim lstJobs As List(Of AddinSearchJobResult)
        repo = New DataRepository
        lstJobs = Await repo.SearchJobsAsync(txtJobNo.Text, txtJobName.Text, txtCustomerName.Text)
        grdData.DataSource = lstJobs
        lblCount.CountLabel(lstJobs.Count)
    End Function

    Private Async Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Await LoadJobs()
    End Sub

    Private Sub ViewJobs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the columns defined in the designer are shown, not one per result property.
        grdData.AutoGenerateColumns = False
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        ' Returns without closing when the grid is empty or has no current row, so SelectedItem
        ' keeps its prior value.
        If grdData.RowCount < 1 Then Exit Sub
        If grdData.CurrentRow Is Nothing Then Exit Sub
        Dim rwIndex As Integer
        rwIndex = grdData.CurrentRow.Index
        Dim selectedJob As AddinSearchJobResult

        selectedJob = grdData.Rows.Item(rwIndex).DataBoundItem()
        SelectedItem = selectedJob
        Me.CloseYes()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.CloseNo()
    End Sub

    Private Async Sub txtJobNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtJobNo.KeyDown
        If Me.IsBusy Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            Me.IsBusy = True
            Await LoadJobs()
            Me.IsBusy = False
        End If
    End Sub

    Private Async Sub txtJobName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtJobName.KeyDown
        If Me.IsBusy Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            Me.IsBusy = True
            Await LoadJobs()
            Me.IsBusy = False
        End If
    End Sub

    Private Async Sub txtCustomerName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerName.KeyDown
        If Me.IsBusy Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            Me.IsBusy = True
            Await LoadJobs()
            Me.IsBusy = False
        End If
    End Sub
End Class
