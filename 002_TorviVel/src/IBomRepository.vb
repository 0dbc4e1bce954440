' Contract for two asynchronous steps, each reporting success as a Boolean, over Inventor BOM
' rows.
Imports Inventor

Public Interface IBomRepository
    Function InitialiseBom() As Task(Of Boolean)
    Function ProcessBom(rws As BOMRowsEnumerator) As Task(Of Boolean)
End Interface
