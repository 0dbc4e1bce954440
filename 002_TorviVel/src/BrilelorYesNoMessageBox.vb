' Code half with no members; its designer partial provides disposal.
Public Class BrilelorYesNoMessageBox

End Class
