' Lets the user pick one of a job's drawings from a combo box. A caller awaits FillData with the
' job number, shows the form, then reads SelectedDrawing, which is set only when Select is pressed
' with an item chosen.
Imports TorviVel.TorviVel
Public Class ViewDrawingsParts
    Public SelectedDrawing As AddinSearchDrawingResult
    Public IsBusy As Boolean
    Public Async Function FillData(jobNo As Integer) As Task
        Me.UseWaitCursor = True
        Dim DrawingsQuery As New DataRepository
        Dim Drawings = Await DrawingsQuery.SearchDrawingsAsync(jobNo)

        For Each d In Drawings
            Me.cboDrawing.Items.Add(d)
        Next

        ' Preselecting the first entry lets Select succeed straight away; an empty list leaves the
        ' index at -1, which Select rejects.
        If cboDrawing.Items.Count > 0 Then cboDrawing.SelectedIndex = 0
        Me.UseWaitCursor = False
    End Function

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        If Me.IsBusy Then Exit Sub

        If cboDrawing.SelectedIndex = -1 Then
            ShowMessage("No Drawing Selected")
            Me.cboDrawing.Select()
            Exit Sub
        End If

        Me.SelectedDrawing = cboDrawing.SelectedItem

        Me.Close()
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        If Me.IsBusy Then Exit Sub

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        If Me.IsBusy Then Exit Sub

        Me.Close()
    End Sub


End Class
