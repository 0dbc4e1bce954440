' Defines the Entity Framework Core context for the job database. OnConfiguring points it at SQL
' Server with Windows sign-in and a five-minute command timeout, and OnModelCreating adds nothing
' to the model. Each Addin* method takes the inputs of one job, drawing or part operation and
' turns every Nothing argument into DBNull.Value, the ADO.NET marker for a SQL NULL parameter.
' HasChanges reports whether tracked entities hold unsaved edits.
Imports Microsoft.EntityFrameworkCore

Namespace TorviVel
Public Class BRILELORDataModel
    Inherits DbContext

    Protected Overrides Sub OnConfiguring(optionsBuilder As DbContextOptionsBuilder)

        ' Trusted_Connection=True signs in as the Windows account running Inventor, so the string
        ' carries no user name or password.
        Dim connectionString As String = "Server=sqlserver.example,49170;Database=brilelor;Trusted_Connection=True;TrustServerCertificate=True;"


        ' CommandTimeout takes seconds: TimeSpan.FromMinutes(5).TotalSeconds is 300.0 and CInt
        ' makes it 300, so each command may run five minutes before it times out.
        optionsBuilder.UseSqlServer(connectionString, Sub(options) options.CommandTimeout(
                CInt(TimeSpan.FromMinutes(5).TotalSeconds)))

    End Sub


    Public Overridable Sub AddinAddEditDrawing(ByVal DrawingJobId As Nullable(Of Integer), ByVal JobNo As String, ByVal DwgId As Nullable(Of Integer), ByVal DrawingNo As String, ByVal DrawingName As String, ByVal DrawingRevNo As Nullable(Of Integer), ByVal FolderPath As String)

        ' If(x, CType(DBNull.Value, Object)) yields x when it has a value and DBNull.Value
        ' otherwise, typed as Object; for example, DrawingJobId 42 becomes a boxed 42, while
        ' Nothing becomes DBNull.Value.
        Dim paramDwgJobId = If(DrawingJobId, CType(DBNull.Value, Object))
        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Dim paramDwgId = If(DwgId, CType(DBNull.Value, Object))
        ' For strings only Nothing maps to DBNull.Value; an empty string stays an empty string.
        Dim paramDrawingNo = If(DrawingNo, CType(DBNull.Value, Object))
        Dim paramDrawingName = If(DrawingName, CType(DBNull.Value, Object))
        Dim paramDrawingRevNo = If(DrawingRevNo, CType(DBNull.Value, Object))
        Dim paramFolderPath = If(FolderPath, CType(DBNull.Value, Object))

    End Sub

    Public Overridable Function AddinSearchPart(ByVal JobNo As Nullable(Of Integer), ByVal DrawingId As Nullable(Of Integer)) As List(Of AddinSearchPartResult)

        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Dim paramDrawingId = If(DrawingId, CType(DBNull.Value, Object))
        ' Returns Nothing rather than an empty list, so callers must check for Nothing before
        ' looping over the result.
        Return Nothing

    End Function

    Public Overridable Function AddinSearchJob(ByVal JobNo As String, ByVal JobName As String, ByVal CustomerName As String) As List(Of AddinSearchJobResult)

        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Dim paramJobName = If(JobName, CType(DBNull.Value, Object))
        Dim paramCustomerName = If(CustomerName, CType(DBNull.Value, Object))
        Return Nothing

    End Function

    Public Overridable Function AddinSearchDrawing(ByVal JobNo As Nullable(Of Integer)) As List(Of AddinSearchDrawingResult)

        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Return Nothing

    End Function

    ''' <summary>
    ''' Qty and UnitPrice come out as boxed Decimal values, while ItemNo, Size and the other
    ''' descriptive fields stay strings.
    ''' </summary>
    Public Overridable Sub AddinAddEditDrawingPart(ByVal DrawingJobId As Nullable(Of Integer), ByVal JobNo As String, ByVal DwgId As Nullable(Of Integer), ByVal DrawingNo As String, ByVal DrawingName As String, ByVal DrawingRevNo As Nullable(Of Integer), ByVal Handle As String, ByVal Status As String, ByVal Layer As String, ByVal ItemNo As String, ByVal TagNo As String, ByVal Size As String, ByVal SizeDN As String, ByVal Description As String, ByVal Qty As Nullable(Of Decimal), ByVal FlangeFace As String, ByVal Schedule As String, ByVal Rating As String, ByVal Material As String, ByVal CostCode As String, ByVal UnitPrice As Nullable(Of Decimal), ByVal PartNo As String)

        Dim paramDwgJobId = If(DrawingJobId, CType(DBNull.Value, Object))
        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Dim paramDwgId = If(DwgId, CType(DBNull.Value, Object))
        Dim paramDrawingNo = If(DrawingNo, CType(DBNull.Value, Object))
        Dim paramDrawingName = If(DrawingName, CType(DBNull.Value, Object))
        Dim paramDrawingRevNo = If(DrawingRevNo, CType(DBNull.Value, Object))
        Dim paramHandle = If(Handle, CType(DBNull.Value, Object))
        Dim paramStatus = If(Status, CType(DBNull.Value, Object))
        Dim paramLayer = If(Layer, CType(DBNull.Value, Object))
        Dim paramItemNo = If(ItemNo, CType(DBNull.Value, Object))
        Dim paramTagNo = If(TagNo, CType(DBNull.Value, Object))
        Dim paramSize = If(Size, CType(DBNull.Value, Object))
        Dim paramSizeDN = If(SizeDN, CType(DBNull.Value, Object))
        Dim paramDescription = If(Description, CType(DBNull.Value, Object))
        Dim paramQty = If(Qty, CType(DBNull.Value, Object))
        Dim paramFlangeFace = If(FlangeFace, CType(DBNull.Value, Object))
        Dim paramSchedule = If(Schedule, CType(DBNull.Value, Object))
        Dim paramRating = If(Rating, CType(DBNull.Value, Object))
        Dim paramMaterial = If(Material, CType(DBNull.Value, Object))
        Dim paramCostCode = If(CostCode, CType(DBNull.Value, Object))
        Dim paramUnitPrice = If(UnitPrice, CType(DBNull.Value, Object))
        Dim paramPartNo = If(PartNo, CType(DBNull.Value, Object))

    End Sub

    Public Overridable Function AddinGetDrawingById(ByVal id As Nullable(Of Integer)) As List(Of AddinGetDrawingByIdResult)

        Dim paramId = If(id, CType(DBNull.Value, Object))
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the same row shape as AddinSearchJob, so one job record type serves both the lookup
    ''' by number and the search.
    ''' </summary>
    Public Overridable Function AddinGetJobByNo(ByVal JobNo As Nullable(Of Integer)) As List(Of AddinSearchJobResult)

        Dim paramJobNo = If(JobNo, CType(DBNull.Value, Object))
        Return Nothing

    End Function

    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)

    End Sub

    ''' <summary>
    ''' ChangeTracker.HasChanges runs change detection first, so edits made to tracked entities
    ''' since the last save count; a context tracking nothing returns False.
    ''' </summary>
    Public Function HasChanges() As Boolean

        If Me.ChangeTracker.HasChanges Then

            Return True
        Else

            Return False
        End If
    End Function
End Class

End Namespace
