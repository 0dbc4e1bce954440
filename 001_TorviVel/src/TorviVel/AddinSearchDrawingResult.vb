' Row shape that AddinSearchDrawing returns in a list: a narrower drawing record than
' AddinGetDrawingByIdResult, with JobNo added.
Namespace TorviVel
Public Class AddinSearchDrawingResult

    Public Property Id As Integer

    Public Property JobId As Integer

    Public Property DrawnById As Integer?

    Public Property DrawingNo As String

    Public Property DrawingName As String

    Public Property DrawingNotes As String

    Public Property DrawingDate As DateTime

    Public Property DrawingPath As String

    Public Property Revision As Integer

    Public Property Version As Integer

    Public Property Created As DateTime

    Public Property CreatedBy As String

    Public Property Updated As DateTime

    Public Property UpdatedBy As String

    ''' <summary>
    ''' JobNo is a String here, while AddinSearchDrawing takes the job number as Nullable(Of
    ''' Integer).
    ''' </summary>
    Public Property JobNo As String
End Class
End Namespace
