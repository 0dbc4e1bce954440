' Row shape shared by AddinSearchJob and AddinGetJobByNo: one job with its customer, status and
' type flags.
Namespace TorviVel
Public Class AddinSearchJobResult

    Public Property Id As Integer

    ''' <summary>
    ''' An Integer, matching the Nullable(Of Integer) job number that AddinGetJobByNo takes, whereas
    ''' AddinSearchJob takes JobNo as a String.
    ''' </summary>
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
