' Row shape that AddinGetDrawingById returns in a list: one drawing with its job link, revision,
' weld settings, check details and audit fields.
Namespace TorviVel
Public Class AddinGetDrawingByIdResult

    Public Property Id As Integer

    Public Property JobId As Integer

    ''' <summary>
    ''' Nullable properties accept empty columns; non-nullable ones such as Id, JobId, Revision and
    ''' DrawingDate default to 0 or DateTime.MinValue when unset.
    ''' </summary>
    Public Property DrawnById As Integer?

    Public Property WeldTemplateId As Integer?

    Public Property DrawingNo As String

    Public Property DrawingName As String

    Public Property DrawingNotes As String

    Public Property DrawingDate As DateTime

    Public Property DrawingPath As String

    Public Property Revision As Integer

    Public Property DrawingFrom As String

    Public Property WeldTestPercent As Byte

    Public Property IsChecked As Boolean

    Public Property CheckedBy As String

    Public Property CheckedWhen As DateTime?

    Public Property CheckedByUserId As Integer?

    Public Property NextWeldNo As Integer

    Public Property WeldNoPrefix As String

    Public Property WeldProcedureSummary As String

    Public Property IsActive As Boolean

    Public Property Version As Integer

    Public Property Created As DateTime

    Public Property CreatedBy As String

    Public Property Updated As DateTime

    Public Property UpdatedBy As String
End Class
End Namespace
