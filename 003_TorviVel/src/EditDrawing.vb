' Lets the user create or edit a drawing's number and name within a job. Callers run FillData
' first, which loads or builds the drawing record in _data and shows it in the two text boxes.
' SaveData then sends the edited text, with that record's id and revision, to the repository.
' IsBusy blocks closing while a save runs.
Imports System.Windows.Forms
Imports TorviVel.TorviVel

Public Class EditDrawing


    Private _id As Integer
    Private _jobNo As Integer
    Private _dwgName As String
    Private _dwgNo As String
    Private _filePath As String
    Private _repo As DataRepository = New DataRepository
    Private _data As AddinGetDrawingByIdResult
    Private _job As AddinSearchJobResult
    ''' <summary>
    ''' Set True only by SaveData; FormClosing cancels any close while it is True.
    ''' </summary>
    Public IsBusy As Boolean

    Private Sub EditDrawing_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.CloseNo()
    End Sub
    Private Sub EditDrawing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = IsBusy
    End Sub
    Public Async Function FillData(id As Integer, jobNo As Integer, dwgName As String, dwgNo As String, filePath As String) As Task
        Try
            _id = id
            _jobNo = jobNo
            _dwgName = dwgName
            _dwgNo = dwgNo
            _filePath = filePath

            ' An id of 0 means a new drawing: nothing is fetched, and the record is built from the
            ' passed number and name under the current job.
            If id = 0 Then
                ' New Drawing
                _data = New AddinGetDrawingByIdResult With {.DrawingNo = _dwgNo, .DrawingName = dwgName, .JobId = PublicProperties.JobId}
            Else
                ' Existing Drawing
                _data = Await _repo.GetDrawingAsync(id)

                ' Draw Job Data
                _job = Await _repo.GetJobAsync(_jobNo)
                ' Only an existing drawing updates the shared PublicProperties drawing values.
                PublicProperties.DrawingId = _data.Id : PublicProperties.DrawingNo = _data.DrawingNo : PublicProperties.DrawingName = _data.DrawingName
            End If


            ' Draw drawing data
            Me.txtDrawingNo.Text = _data.DrawingNo
            Me.txtDrawingName.Text = _data.DrawingName
        Catch ex As Exception
            Me.CursorDefault() : MessageBox.Show(ex.Message, "Error Filling Job/Drawing Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.CursorDefault()
            IsBusy = False
        End Try


    End Function

    Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' The form closes only when SaveData returns True; after an error it stays open.
        If Await SaveData() Then Me.CloseYes()
    End Sub
    Private Async Function SaveData() As Task(Of Boolean)
        Try
            IsBusy = True : Me.CursorWait()

            ' Save Drawing Data
            Await _repo.AddEditDrawingAsync(PublicProperties.JobId, CStr(_jobNo), _data.Id, txtDrawingNo.Text, txtDrawingName.Text, _data.Revision, PublicProperties.DrawingPath)
            Return True
        Catch ex As Exception
            Me.CursorDefault() : MessageBox.Show(ex.Message, "Error Filling Job/Drawing Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.CursorDefault()
            IsBusy = False
        End Try


    End Function

End Class
