' Contract for looking up jobs, drawings and parts and for adding or editing drawing and
' drawing-part records. Each blocking method has a Task-returning counterpart that can run off the
' UI thread. Jobs are found by number or by text filters, drawings by job number or id, and parts
' by job number together with drawing id.
Imports System.Threading.Tasks
Imports System.Xml.XPath
Imports TorviVel.TorviVel

Public Interface IDataRepository
    Function GetJob(jobNo As Integer) As AddinSearchJobResult
    ''' <summary>
    ''' The job number is a String here, unlike the Integer taken by GetJob.
    ''' </summary>
    Function SearchJobs(jobNo As String, jobName As String, customerName As String) As List(Of AddinSearchJobResult)
    ''' <summary>
    ''' A drawing is identified by both its id and its number, and the job number is passed as a
    ''' String.
    ''' </summary>
    Sub AddEditDrawing(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revisionNo As Integer, folderPath As String)
    ''' <summary>
    ''' Takes every field of one part line. itemNo is an Integer here but a String in the async
    ''' form.
    ''' </summary>
    Sub AddEditDrawingPart(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revNo As Integer, handle As String, status As String, layer As String, itemNo As Integer, tagNo As String, size As String, sizeDn As String, description As String, qty As Decimal, flangeFace As String, schedule As String, rating As String, material As String, costCode As String, unitPrice As Decimal, partNo As String)
    Function GetDrawing(drawingId As Integer) As AddinGetDrawingByIdResult
    Function SearchDrawings(jobNo As Integer) As List(Of AddinSearchDrawingResult)
    ''' <summary>
    ''' Parts are scoped by both the job number and the drawing id.
    ''' </summary>
    Function SearchParts(jobNo As Integer, drawingId As Integer) As List(Of AddinSearchPartResult)

    'All the methods above reimagined as Async Tasks to allow them to run off the UI Thread
    Function GetJobAsync(jobNo As Integer) As Task(Of AddinSearchJobResult)
    Function SearchJobsAsync(jobNo As String, jobName As String, customerName As String) As Task(Of List(Of AddinSearchJobResult))
    ''' <summary>
    ''' Same inputs as AddEditDrawing, with the last one named drawingPath rather than folderPath.
    ''' It returns a Task with no result.
    ''' </summary>
    Function AddEditDrawingAsync(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revisionNo As Integer, drawingPath As String) As Task
    ''' <summary>
    ''' Here itemNo is a String, so callers moving from the blocking form must convert it.
    ''' </summary>
    Function AddEditDrawingPartAsync(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revNo As Integer, handle As String, status As String, layer As String, itemNo As String, tagNo As String, size As String, sizeDn As String, description As String, qty As Decimal, flangeFace As String, schedule As String, rating As String, material As String, costCode As String, unitPrice As Decimal, partNo As String) As Task
    Function SearchDrawingsAsync(jobNo As Integer) As Task(Of List(Of AddinSearchDrawingResult))
    Function GetDrawingAsync(drawingId As Integer) As Task(Of AddinGetDrawingByIdResult)
    Function SearchPartsAsync(jobNo As Integer, drawingId As Integer) As Task(Of List(Of AddinSearchPartResult))
End Interface
