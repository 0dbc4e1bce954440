' Reads and writes jobs, drawings and parts in BRILELOR.db (tables in BRILELOR.sql) through a new
' BRILELORDataModel per call. Rows are read with FromSqlRaw into the keyless result classes and
' written with ExecuteSqlRaw; every value goes in as a SqliteParameter. The Async forms run the
' blocking ones on the thread pool.
Imports Microsoft.Data.Sqlite
Imports Microsoft.EntityFrameworkCore
Imports TorviVel.TorviVel

Public Class DataRepository
    Implements IDataRepository

    ''' <summary>
    ''' Nothing becomes DBNull, which SQLite stores as NULL.
    ''' </summary>
    Private Shared Function P(name As String, value As Object) As SqliteParameter
        ' Only reference values can be Nothing here: an Integer or Decimal argument arrives boxed
        ' and is never Nothing, and an empty string stays '' rather than NULL. For example,
        ' P("@tagNo", "") stores '' while P("@tagNo", Nothing) stores NULL.
        Return New SqliteParameter(name, If(value, DBNull.Value))
    End Function

    ''' <summary>
    ''' T must be one of the keyless result classes that BRILELORDataModel maps. FromSqlRaw fills
    ''' T's properties from columns of the same name, so each SELECT must return every column T
    ''' maps. Each placeholder name in the SQL must match one of the SqliteParameter objects passed
    ''' in.
    ''' </summary>
    Private Shared Function Query(Of T As Class)(sql As String, ParamArray parameters() As Object) As List(Of T)
        Using context As New BRILELORDataModel
            ' ToList runs the query while the context is still open; a deferred query returned
            ' from here would run only after the Using block had disposed the context.
            Return context.Set(Of T)().FromSqlRaw(sql, parameters).ToList()
        End Using
    End Function

    Private Shared Function Execute(sql As String, ParamArray parameters() As Object) As Integer
        Using context As New BRILELORDataModel
            ' ExecuteSqlRaw returns the number of rows changed. AddEditDrawing discards that
            ' count, so an UPDATE whose Id matches no row is silent.
            Return context.Database.ExecuteSqlRaw(sql, parameters)
        End Using
    End Function

    Public Function GetJob(jobNo As Integer) As AddinSearchJobResult Implements IDataRepository.GetJob
        ' FirstOrDefault gives Nothing when no job has that number.
        Return Query(Of AddinSearchJobResult)("SELECT * FROM Jobs WHERE JobNoNumeric = @jobNo", P("@jobNo", jobNo)).FirstOrDefault()
    End Function

    ''' <summary>
    ''' A blank box matches every job. The job number matches as a prefix of JobNoNumeric (a % or _
    ''' typed in acts as a LIKE wildcard); name and customer match anywhere, ignoring case.
    ''' </summary>
    Public Function SearchJobs(jobNo As String, jobName As String, customerName As String) As List(Of AddinSearchJobResult) Implements IDataRepository.SearchJobs
        ' Each filter is skipped when its text is empty after Trim, so Nothing, "" and spaces all
        ' mean "any". The job number is compared as text by prefix: "50" matches 5001 and 5002,
        ' while "01" matches neither. SQLite's LIKE ignores case only for ASCII letters.
        Return Query(Of AddinSearchJobResult)(
            "SELECT * FROM Jobs " &
            "WHERE (@jobNo = '' OR CAST(JobNoNumeric AS TEXT) LIKE @jobNo || '%') " &
            "AND (@jobName = '' OR JobName LIKE '%' || @jobName || '%') " &
            "AND (@customerName = '' OR CustomerName LIKE '%' || @customerName || '%') " &
            "ORDER BY JobNoNumeric",
            P("@jobNo", If(jobNo, "").Trim()), P("@jobName", If(jobName, "").Trim()), P("@customerName", If(customerName, "").Trim()))
    End Function

    ''' <summary>
    ''' drawingId 0 adds a drawing to the job; any other id edits that drawing. jobNo is not stored:
    ''' a drawing reaches its job number through JobId.
    ''' </summary>
    Public Sub AddEditDrawing(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revisionNo As Integer, folderPath As String) Implements IDataRepository.AddEditDrawing
        ' Only 0 means "add". Any other value, including a negative one, goes to the UPDATE and
        ' changes nothing when no drawing has that Id.
        If drawingId = 0 Then
            ' The single @now parameter is used three times, so DrawingDate, Created and Updated
            ' all get the same local time.
            Execute("INSERT INTO Drawings (JobId, DrawingNo, DrawingName, DrawingPath, Revision, DrawingDate, Created, Updated) " &
                    "VALUES (@jobId, @drawingNo, @drawingName, @drawingPath, @revision, @now, @now, @now)",
                    P("@jobId", jobId), P("@drawingNo", drawingNo), P("@drawingName", drawingName), P("@drawingPath", folderPath), P("@revision", revisionNo), P("@now", DateTime.Now))
        Else
            ' JobId, Created and DrawingDate are left as they were; only the fields listed here
            ' and Updated change.
            Execute("UPDATE Drawings SET DrawingNo = @drawingNo, DrawingName = @drawingName, Revision = @revision, DrawingPath = @drawingPath, Updated = @now " &
                    "WHERE Id = @drawingId",
                    P("@drawingNo", drawingNo), P("@drawingName", drawingName), P("@revision", revisionNo), P("@drawingPath", folderPath), P("@now", DateTime.Now), P("@drawingId", drawingId))
        End If
    End Sub

    ''' <summary>
    ''' Updates the drawing's part with the same Handle, or inserts one when there is none (a
    ''' Nothing handle never matches, so it always inserts). revNo is not stored.
    ''' </summary>
    Public Sub AddEditDrawingPart(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revNo As Integer, handle As String, status As String, layer As String, itemNo As Integer, tagNo As String, size As String, sizeDn As String, description As String, qty As Decimal, flangeFace As String, schedule As String, rating As String, material As String, costCode As String, unitPrice As Decimal, partNo As String) Implements IDataRepository.AddEditDrawingPart
        ' The same 21 parameters feed both the UPDATE and the INSERT below, so a placeholder added
        ' to either statement needs its entry in this array.
        Dim parameters() As Object = {
            P("@jobId", jobId), P("@jobNo", jobNo), P("@drawingId", drawingId), P("@drawingNo", drawingNo), P("@drawingName", drawingName),
            P("@handle", handle), P("@status", status), P("@layer", layer), P("@itemNo", itemNo), P("@tagNo", tagNo), P("@size", size),
            P("@sizeDn", sizeDn), P("@description", description), P("@qty", qty), P("@flangeFace", flangeFace), P("@schedule", schedule),
            P("@rating", rating), P("@material", material), P("@costCode", costCode), P("@unitPrice", unitPrice), P("@partNo", partNo)}

        Using context As New BRILELORDataModel
            ' A part is identified by DrawingId plus Handle. Every other column is overwritten,
            ' including JobId and JobNo. partNo is written to PartsTitle and description to
            ' PartsDescription.
            Dim updated = context.Database.ExecuteSqlRaw(
                "UPDATE Parts SET JobId = @jobId, JobNo = @jobNo, DrawingNo = @drawingNo, DrawingName = @drawingName, Status = @status, " &
                "Layer = @layer, ItemNo = @itemNo, TagNo = @tagNo, Size = @size, SizeDN = @sizeDn, PartsDescription = @description, " &
                "ItemQty = @qty, FlangeFace = @flangeFace, Schedule = @schedule, Rating = @rating, Material = @material, " &
                "CostCode = @costCode, UnitPrice = @unitPrice, PartsTitle = @partNo " &
                "WHERE DrawingId = @drawingId AND Handle = @handle", parameters)
            ' The INSERT runs only when the UPDATE changed no row. For example, saving handle "h1"
            ' twice on one drawing inserts it the first time; the second save updates 1 row,
            ' leaving a single part. If several rows already share the drawing and handle, all of
            ' them are updated.
            If updated = 0 Then
                context.Database.ExecuteSqlRaw(
                    "INSERT INTO Parts (JobId, JobNo, DrawingId, DrawingNo, DrawingName, Handle, Status, Layer, ItemNo, TagNo, Size, SizeDN, " &
                    "PartsDescription, ItemQty, FlangeFace, Schedule, Rating, Material, CostCode, UnitPrice, PartsTitle) " &
                    "VALUES (@jobId, @jobNo, @drawingId, @drawingNo, @drawingName, @handle, @status, @layer, @itemNo, @tagNo, @size, @sizeDn, " &
                    "@description, @qty, @flangeFace, @schedule, @rating, @material, @costCode, @unitPrice, @partNo)", parameters)
            End If
        End Using
    End Sub

    Public Function GetDrawing(drawingId As Integer) As AddinGetDrawingByIdResult Implements IDataRepository.GetDrawing
        Return Query(Of AddinGetDrawingByIdResult)("SELECT * FROM Drawings WHERE Id = @drawingId", P("@drawingId", drawingId)).FirstOrDefault()
    End Function

    Public Function SearchDrawings(jobNo As Integer) As List(Of AddinSearchDrawingResult) Implements IDataRepository.SearchDrawings
        ' The inner join lists only drawings whose JobId has a row in Jobs. JobNo is produced as
        ' text from the job, and ordering by d.Id returns drawings in the order they were added.
        Return Query(Of AddinSearchDrawingResult)(
            "SELECT d.*, CAST(j.JobNoNumeric AS TEXT) AS JobNo FROM Drawings d JOIN Jobs j ON j.Id = d.JobId " &
            "WHERE j.JobNoNumeric = @jobNo ORDER BY d.Id", P("@jobNo", jobNo))
    End Function

    Public Function SearchParts(jobNo As Integer, drawingId As Integer) As List(Of AddinSearchPartResult) Implements IDataRepository.SearchParts
        ' Parts.JobNo is compared as text with jobNo.ToString(). A part saved by
        ' AddEditDrawingPart with jobNo "05001" is therefore never found by SearchParts(5001, …).
        Return Query(Of AddinSearchPartResult)(
            "SELECT * FROM Parts WHERE DrawingId = @drawingId AND JobNo = @jobNo ORDER BY Id",
            P("@drawingId", drawingId), P("@jobNo", jobNo.ToString()))
    End Function

    ''' <summary>
    ''' Each Async form only wraps its blocking twin in Task.Run. Any exception, such as a failing
    ''' query, surfaces when the returned task is awaited, not at the call.
    ''' </summary>
    Public Function GetJobAsync(jobNo As Integer) As Task(Of AddinSearchJobResult) Implements IDataRepository.GetJobAsync
        Return Task.Run(Function() GetJob(jobNo))
    End Function

    Public Function SearchJobsAsync(jobNo As String, jobName As String, customerName As String) As Task(Of List(Of AddinSearchJobResult)) Implements IDataRepository.SearchJobsAsync
        Return Task.Run(Function() SearchJobs(jobNo, jobName, customerName))
    End Function

    Public Function AddEditDrawingAsync(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revisionNo As Integer, drawingPath As String) As Task Implements IDataRepository.AddEditDrawingAsync
        Return Task.Run(Sub() AddEditDrawing(jobId, jobNo, drawingId, drawingNo, drawingName, revisionNo, drawingPath))
    End Function

    ''' <summary>
    ''' itemNo arrives as text; anything that is not a whole number is saved as 0.
    ''' </summary>
    Public Function AddEditDrawingPartAsync(jobId As Integer, jobNo As String, drawingId As Integer, drawingNo As String, drawingName As String, revNo As Integer, handle As String, status As String, layer As String, itemNo As String, tagNo As String, size As String, sizeDn As String, description As String, qty As Decimal, flangeFace As String, schedule As String, rating As String, material As String, costCode As String, unitPrice As Decimal, partNo As String) As Task Implements IDataRepository.AddEditDrawingPartAsync
        Dim intItemNo As Integer
        ' When parsing fails, intItemNo is left at 0. Examples: "12A" and "3.0" give 0, while " 7
        ' " gives 7 because surrounding spaces are allowed. Parsing happens on the caller's
        ' thread, before the work moves to the thread pool.
        Integer.TryParse(itemNo, intItemNo)
        Return Task.Run(Sub() AddEditDrawingPart(jobId, jobNo, drawingId, drawingNo, drawingName, revNo, handle, status, layer, intItemNo, tagNo, size, sizeDn, description, qty, flangeFace, schedule, rating, material, costCode, unitPrice, partNo))
    End Function

    Public Function SearchDrawingsAsync(jobNo As Integer) As Task(Of List(Of AddinSearchDrawingResult)) Implements IDataRepository.SearchDrawingsAsync
        Return Task.Run(Function() SearchDrawings(jobNo))
    End Function

    Public Function GetDrawingAsync(drawingId As Integer) As Task(Of AddinGetDrawingByIdResult) Implements IDataRepository.GetDrawingAsync
        Return Task.Run(Function() GetDrawing(drawingId))
    End Function

    Public Function SearchPartsAsync(jobNo As Integer, drawingId As Integer) As Task(Of List(Of AddinSearchPartResult)) Implements IDataRepository.SearchPartsAsync
        Return Task.Run(Function() SearchParts(jobNo, drawingId))
    End Function

End Class
