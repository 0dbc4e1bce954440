' Declares load and save functions that each return False, the Boolean default.
Public Class BrilelorDrawingRepository

    Public Function LoadData() As Boolean

    End Function

    Public Function SaveData() As Boolean

    End Function


End Class
