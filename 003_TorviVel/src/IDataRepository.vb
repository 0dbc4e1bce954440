' Contract for the job, drawing and part store behind the add-in. Jobs are fetched by number or
' searched by number, name and customer. Drawings and their parts are added or updated with both
' job and drawing ids and numbers, and they are listed per job. Each operation has a blocking form
' and a Task-returning Async form.
Imports TorviVel.TorviVel

Public Interface IDataRepository
    Function GetJob(jobNo As Integer) As AddinSearchJobResult
    Function SearchJobs(jobNo As String, jobName As String, customerName As String) As List(Of AddinSearchJobResult)
    ''' <summary>
    ''' One call covers both adding and editing. Its last parameter is named folderPath, while the
    ''' Async form calls it drawingPath.
    ''' </summary>
    Sub AddEditDrawing(
        jobId As Integer,
        jobNo As String,
        drawingId As Integer,
        drawingNo As String,
        drawingName As String,
        revisionNo As Integer,
        folderPath As String)

    ''' <summary>
    ''' itemNo is Integer here but String in AddEditDrawingPartAsync, so a caller switching between
    ''' the two forms must convert it.
    ''' </summary>
    Sub AddEditDrawingPart(
        jobId As Integer,
        jobNo As String,
        drawingId As Integer,
        drawingNo As String,
        drawingName As String,
        revNo As Integer,
        handle As String,
        status As String,
        layer As String,
        itemNo As Integer,
        tagNo As String,
        size As String,
        sizeDn As String,
        description As String,
        qty As Decimal,
        flangeFace As String,
        schedule As String,
        rating As String,
        material As String,
        costCode As String,
        unitPrice As Decimal,
        partNo As String
        )
    Function GetDrawing(drawingId As Integer) As AddinGetDrawingByIdResult

    ''' <summary>
    ''' jobNo is an Integer here, while SearchJobs takes it as free String text.
    ''' </summary>
    Function SearchDrawings(jobNo As Integer) As List(Of AddinSearchDrawingResult)

    ''' <summary>
    ''' Parts are narrowed by both the job number and the drawing id.
    ''' </summary>
    Function SearchParts(jobNo As Integer, drawingId As Integer) As List(Of AddinSearchPartResult)

    Function GetJobAsync(jobNo As Integer) As Task(Of AddinSearchJobResult)
    Function SearchJobsAsync(jobNo As String, jobName As String, customerName As String) As Task(Of List(Of AddinSearchJobResult))

    Function AddEditDrawingAsync(
        jobId As Integer,
        jobNo As String,
        drawingId As Integer,
        drawingNo As String,
        drawingName As String,
        revisionNo As Integer,
        drawingPath As String) As Task

    Function AddEditDrawingPartAsync(
        jobId As Integer,
        jobNo As String,
        drawingId As Integer,
        drawingNo As String,
        drawingName As String,
        revNo As Integer,
        handle As String,
        status As String,
        layer As String,
        itemNo As String,
        tagNo As String,
        size As String,
        sizeDn As String,
        description As String,
        qty As Decimal,
        flangeFace As String,
        schedule As String,
        rating As String,
        material As String,
        costCode As String,
        unitPrice As Decimal,
        partNo As String
        ) As Task

    Function SearchDrawingsAsync(jobNo As Integer) As Task(Of List(Of AddinSearchDrawingResult))

    Function GetDrawingAsync(drawingId As Integer) As Task(Of AddinGetDrawingByIdResult)

    Function SearchPartsAsync(jobNo As Integer, drawingId As Integer) As Task(Of List(Of AddinSearchPartResult))

End Interface
