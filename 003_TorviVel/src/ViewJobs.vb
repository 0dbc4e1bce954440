' Lets the user search for jobs by number, name and customer name, show the matches in a grid, and
' pick one to return to the caller. The Search button and Enter in any of the three text boxes run
' the same search, which fills the grid and count label. A double-click or the Select button
' stores the chosen row in SelectedItem and closes the form. IsBusy is shared by the search and
' closing logic.
Imports System.ComponentModel
Imports TorviVel.TorviVel

Public Class ViewJobs

    Private ReadOnly _repo As New DataRepository
    Private _data As List(Of AddinSearchJobResult)

    ''' <summary>
    ''' Set only by SelectJob right before CloseYes, so the caller reads it after the form closes.
    ''' </summary>
    Public SelectedItem As AddinSearchJobResult
    ''' <summary>
    ''' Stays True from before the first Await until the Finally block, so both new searches and
    ''' closing are blocked for the whole fetch.
    ''' </summary>
    Public IsBusy As Boolean

    Private Sub ViewJobs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Columns must already be defined on the grid; binding adds none for other properties.
        grdData.AutoGenerateColumns = False
        ' Needed because SelectJob reads SelectedRows, which plain cell selection leaves empty.
        grdData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub

    Private Sub SelectJob()

        ' With no row selected, or a row with no bound item, the form stays open and SelectedItem
        ' is unchanged.
        If grdData.SelectedRows.Count.Equals(0) Then Exit Sub
        Dim item As AddinSearchJobResult = CType(grdData.SelectedRows(0).DataBoundItem, AddinSearchJobResult)
        If item Is Nothing Then Exit Sub

        SelectedItem = item
        Me.CloseYes()

    End Sub

    Private Sub ViewJobs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'If busy fetching data then don't close
        If IsBusy Then e.Cancel = IsBusy

    End Sub

    Private Async Function SearchJobs() As Task

        ' A search started while another runs is ignored, so older results cannot replace newer ones.
        If Me.IsBusy Then Exit Function

        Try

            ' Set before the first Await on the UI thread, so a second Enter press during the
            ' fetch sees it and returns.
            Me.IsBusy = True

            Me.CursorWait

            'Perform Search
            _data = Await _repo.SearchJobsAsync(txtJobNo.Text, txtJobName.Text, txtCustomerName.Text)

            ' Clearing first makes the grid rebind from scratch instead of keeping state from the
            ' previous list.
            grdData.DataSource = Nothing
            grdData.DataSource = _data
            grdData.Refresh()

            lblCount.CountLabel(_data.Count)

        Catch ex As Exception
            ' If the fetch throws, _data and the grid keep the previous results.
            MessageBox.Show(ex.Message, "Error Filling Job Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.CursorDefault
        Finally
            Me.CursorDefault
            Me.IsBusy = False
        End Try

    End Function

    Private Sub grdData_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdData.CellDoubleClick
        SelectJob()
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        SelectJob()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.CloseNo()
    End Sub

    Private Async Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Await SearchJobs()
    End Sub

    Private Sub lblCount_Click(sender As Object, e As EventArgs) Handles lblCount.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub txtJobNo_TextChanged(sender As Object, e As EventArgs) Handles txtJobNo.TextChanged

    End Sub


    Private Sub ViewJobs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub ViewJobs_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    ''' <summary>
    ''' Only Enter starts a search; other keys pass through unchanged.
    ''' </summary>
    Private Async Sub txtJobNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtJobNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Await SearchJobs()
        End If
    End Sub

    Private Async Sub txtJobName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtJobName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Await SearchJobs()
        End If
    End Sub

    Private Async Sub txtCustomerName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCustomerName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Await SearchJobs()
        End If
    End Sub
End Class
