' Carries one drawing row looked up by its id. BRILELORDataModel registers it as a keyless entity
' mapped to no table or view, so EF Core can fill it from query results but never tracks or saves
' them.
Namespace TorviVel
Public Class AddinGetDrawingByIdResult
    Public Property Id As Integer
    Public Property JobId As Integer
    Public Property DrawnById As Integer?
    Public Property WeldTemplateId As Integer?
    Public Property DrawingNo As String
    Public Property DrawingName As String
    Public Property DrawingNotes As String
    Public Property DrawingDate As DateTime
    Public Property DrawingPath As String
    Public Property Revision As Integer
    Public Property DrawingFrom As String
    ''' <summary>
    ''' Being a Byte, this can only hold 0 to 255, so a column value outside that range cannot be
    ''' read into it.
    ''' </summary>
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
