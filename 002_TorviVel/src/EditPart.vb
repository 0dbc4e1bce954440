' Empty code half; its designer partial supplies only disposal.
Public Class EditPart

End Class
