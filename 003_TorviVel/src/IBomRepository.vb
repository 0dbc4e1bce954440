' Asynchronous contract for preparing a bill of materials and processing its rows.
Imports Inventor

Public Interface IBomRepository
    Function InitialiseBom() As Task(Of Boolean)
    Function ProcessBom(rws As BOMRowsEnumerator) As Task(Of Boolean)
End Interface
