' Has no members here; its designer partial holds only disposal.
Public Class BrilelorMessageBox

End Class
