' Shows the parts recorded against the job and drawing linked to the active Inventor document, and
' lets the user change that job or drawing or export the parts list. The constructor reads the
' active document, loads its stored job and drawing values through the drawing repository, and
' fills the parts grid. Choosing a job or drawing opens a list form. When that form closes with
' Yes, its handler writes the choice into the unqualified JobId, JobNo, DrawingId and related
' values, calls SaveData, and then runs FillData to refresh the labels and grid. A BOM export
' processes the document's BOM rows and then reloads the parts.
Imports TorviVel.TorviVel
Public Class ViewDrawingSummary
    Private ReadOnly _repo As New DataRepository
    Private ReadOnly _dwgRepo As BrilelorDrawingRepository
    Public SelectedJob As AddinSearchJobResult
    Public SelectedDrawing As AddinGetDrawingByIdResult
    Private _parts As List(Of AddinSearchPartResult)
    ''' <summary>
    ''' Set to True while FillData or NewDrawing is running, and reset in their Finally blocks.
    ''' </summary>
    Public IsBusy As Boolean

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _dwgRepo = New BrilelorDrawingRepository()
        ' GetDocInstance is an Async Sub, so it runs synchronously up to its first Await.
        ' DrawingPath is therefore already set when the caption is built on the next line,
        ' although the parts may still be loading.
        GetDocInstance()
        Text = "Path: " & DrawingPath
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        CloseNo()
    End Sub

    Private Sub ViewDrawingSummary_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdSelectJob_Click(sender As Object, e As EventArgs) Handles cmdSelectJob.Click
        ' A positive JobId means a job is already linked, so replacing it needs confirmation.
        If JobId > 0 Then
            If MessageBox.Show("Change Job (Yes/No)?", "Change Job (Yes/No)?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If
        Dim view As New ViewJobs()
        ' The choice is read in the FormClosed handler, because the list form is shown modelessly
        ' rather than with ShowDialog.
        AddHandler view.FormClosed, AddressOf ViewJobsFormClosed
        view.Show(Me)
        view.BringToFront()
        view.TopMost = True
    End Sub

    Private Sub UpdateFeedBackStatus(displayText As String, incrStep As Integer, incrTotal As Integer)
        lblFeedback.Text = displayText
        ' Pumps pending messages so the label repaints during long synchronous work.
        Application.DoEvents()
    End Sub

    Private Sub cmdNewDocument_Click(sender As Object, e As EventArgs) 
    End Sub

    Private Async Sub GetDocInstance()
        Try
            CursorWait()
            Dim app = StandardAddInServer.g_inventorApplication
            If app Is Nothing Then
                ' Errors thrown here end up in the Catch below, because an Async Sub has no caller
                ' that could observe them.
                Throw New Exception("Cannot access the Inventor Session")
            End If
            CurrentDocument = app.ActiveDocument
            If CurrentDocument Is Nothing Then
                Throw New Exception("Cannot access the Inventor Document")
            End If
            DrawingPath = CurrentDocument.FullFileName
            DrawingName = CurrentDocument.DisplayName
            Debug.WriteLine(DrawingPath)
            ' Uses the JobNo and DrawingId stored on the document, before any job or drawing is
            ' picked here.
            _dwgRepo.LoadData()
            Await FillParts()
        Catch appEx As Exception
            ' The cursor is restored before the modal message box appears; Finally restores it
            ' again on every path.
            CursorDefault()
            MessageBox.Show(appEx.Message, "Error retrieving Inventor Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            CursorDefault()
        End Try
    End Sub

    Private Async Function FillParts() As Task
        ' Exceptions are not caught here; each caller wraps this call in its own handler.
        Me._parts = Await _repo.SearchPartsAsync(JobNo, DrawingId)
        Me.grdData.DataSource = _parts
        Me.lblCount.Text = "Count: " & _parts.Count
    End Function

    Public Async Function FillData() As Task(Of Boolean)
        Try
            Me.IsBusy = True
            CursorWait()
            Me.SelectedJob = Await _repo.GetJobAsync(JobNo)
            If Me.SelectedJob Is Nothing Then
                Me.lblJob.Text = "Job: [No Job Selected]"
            Else
                ' The label uses the stored JobNo and JobName, not fields of SelectedJob;
                ' SelectedJob only decides which text is shown.
                Me.lblJob.Text = "Job: " & JobNo.ToString & " - " & JobName
            End If
            ' A missing drawing only changes the label, and parts are still searched with the
            ' current DrawingId.
            Me.SelectedDrawing = Await _repo.GetDrawingAsync(DrawingId)
            If Me.SelectedDrawing Is Nothing Then
                Me.lblDrawing.Text = "Drawing: [No Drawing Selected]"
            Else
                Me.lblDrawing.Text = "Drawing: " & SelectedDrawing.DrawingNo & " - " & SelectedDrawing.DrawingName
            End If
            Await FillParts()
            Return True
        Catch ex As Exception
            CursorDefault()
            MessageBox.Show(ex.Message, "Error Filling Job/Drawing Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            CursorDefault()
            Me.IsBusy = False
        End Try
    End Function

    Private Async Sub ViewJobsFormClosed(sender As Object, e As FormClosedEventArgs)
        If sender Is Nothing Then Exit Sub
        Dim view = CType(sender, ViewJobs)
        If view Is Nothing Then Exit Sub
        ' Any result other than Yes leaves the current job and its data unchanged.
        If view.DialogResult = DialogResult.Yes Then
            Dim job = view.SelectedItem
            With _dwgRepo
                JobId = job.Id
                JobNo = job.JobNoNumeric
                JobName = job.JobName
                ' The new job values are assigned before saving, so the saved state and the
                ' FillData reload both reflect the new job.
                .SaveData()
            End With
            Await FillData()

        End If
    End Sub

    Private Async Sub cmdSelectDrawing_Click(sender As Object, e As EventArgs) Handles cmdSelectDrawing.Click
        ' A JobId of 0 means no job is linked, and the drawing list is loaded per JobNo.
        If JobId = 0 Then
            MessageBox.Show("Please select a Job before a Drawing")
            Exit Sub
        End If
        Dim view As New ViewDrawings()
        ' Supplies a factory so the list form can create a fresh EditDrawing each time it needs
        ' one.
        view.EditDrawingForm = Function() New EditDrawing
        ' The list is filled before the form is shown, using the current job number and document
        ' path.
        Await view.FillData(JobNo, DrawingPath)
        AddHandler view.FormClosed, AddressOf ViewDrawingsFormClosed
        view.Show(Me)
        view.BringToFront()
        view.TopMost = True
    End Sub

    Private Async Sub ViewDrawingsFormClosed(sender As Object, e As FormClosedEventArgs)
        If sender Is Nothing Then Exit Sub
        Dim view = CType(sender, ViewDrawings)
        If view Is Nothing Then Exit Sub
        If view.DialogResult = DialogResult.Yes Then
            With view
                DrawingId = view.SelectedDrawing.Id
                DrawingNo = view.SelectedDrawing.DrawingNo
                DrawingName = view.SelectedDrawing.DrawingName
            End With
            ' DrawingId is saved before FillData runs, so the drawing lookup and part search use
            ' the new drawing.
            _dwgRepo.SaveData()
            Await FillData()
        End If
    End Sub

    Private Async Sub cmdExportBom_Click(sender As Object, e As EventArgs) Handles cmdExportBom.Click
        If MessageBox.Show("Export Parts List (Yes/No)?", "Export Parts List (Yes/No)?", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If
        Dim r = New BomRepository()
        ' Each stage must succeed before the next runs; if one fails, nothing is shown to the
        ' user.
        If Await r.InitialiseBom() Then
            If r.BomView IsNot Nothing Then
                If r.BomView.BOMRows IsNot Nothing Then
                    If Await r.ProcessBom(r.BomView.BOMRows) Then
                        Try
                            ' A failure to refresh the grid is reported, but the completion
                            ' message still follows, because the export itself has already
                            ' finished.
                            Await FillParts()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "Error Filling Parts", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        MessageBox.Show("Bom Export Complete", "Bom Export Complete")
                    End If
                End If
            End If
        End If
    End Sub

    Private Async Function NewDrawing() As Task
        Try
            IsBusy = True
            CursorWait()
        Catch ex As Exception
            CursorDefault()
            MessageBox.Show("Error Creating New Drawing", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            CursorDefault()
            IsBusy = False
        End Try
    End Function

End Class
