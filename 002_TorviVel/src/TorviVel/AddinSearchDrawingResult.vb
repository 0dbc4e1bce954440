' Carries one drawing row from a search: a subset of the by-id result's fields plus the owning
' job's JobNo. Like the other result classes, it is a keyless, untracked entity in
' BRILELORDataModel.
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
    Public Property JobNo As String
End Class
End Namespace
