' Holds a BOM view and the job and drawing identifiers and names in public fields, and implements
' IBomRepository with two async methods that each return True.
Public Class BomRepository
    Implements IBomRepository

    Public BomView As Inventor.BOMView
    Public JobId As Integer
    Public JobNo As Integer
    Public JobName As String
    Public DrawingId As Integer
    Public DrawingNo As String
    Public DrawingName As String

    ''' <summary>
    ''' With no Await in the body, this completes synchronously.
    ''' </summary>
    Public Async Function InitialiseBom() As Threading.Tasks.Task(Of Boolean) Implements IBomRepository.InitialiseBom
        Return True
    End Function

    Public Async Function ProcessBom(rws As Inventor.BOMRowsEnumerator) As Task(Of Boolean) Implements IBomRepository.ProcessBom

        Return True
    End Function

End Class
