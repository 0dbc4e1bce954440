' Code half of this message dialog form; its designer half disposes its components.
Public Class BrilelorMessageBox
End Class
