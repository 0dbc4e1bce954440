' Shared state: the open document plus the job and drawing fields that the repository loads and
' saves.
Imports Inventor

Friend Module PublicProperties
    Public CurrentDocument As Document
    Public DrawingPath As String
    Public DrawingName As String
    Public DrawingNo As String
    Public DrawingId As Integer
    Public JobId As Integer
    Public JobNo As Integer
    Public JobName As String
End Module
