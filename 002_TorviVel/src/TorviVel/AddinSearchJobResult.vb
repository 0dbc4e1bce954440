' Carries one job row from a search, with customer and status columns flattened in beside the
' job's own fields. Like the other result classes, it is a keyless, untracked entity in
' BRILELORDataModel.
Namespace TorviVel
Public Class AddinSearchJobResult
    Public Property Id As Integer
    Public Property JobNoNumeric As Integer
    Public Property JobName As String
    Public Property JobDescription As String
    Public Property IsParent As Boolean
    Public Property CustomerId As Integer
    Public Property CustomerName As String
    Public Property CustomerCity As String
    Public Property CustomerPostcode As String
    Public Property StatusId As Integer
    Public Property StatusCode As String
    Public Property StatusName As String
    Public Property IsJob As Boolean
    Public Property IsEnquiry As Boolean
    Public Property IsCancelled As Boolean
    Public Property IsQuote As Boolean
    Public Property IsInternal As Boolean
End Class
End Namespace
