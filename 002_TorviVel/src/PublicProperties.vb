' Holds the active Inventor document and the current job and drawing details as module-level
' values shared across the add-in.
Module PublicProperties
    Public CurrentDocument As Inventor.Document

    Public DrawingPath As String
    Public DrawingName As String
    Public DrawingNo As String
    Public DrawingId As Integer

    Public JobId As Integer
    Public JobNo As Integer
    Public JobName As String

End Module
