' Code half of this yes/no dialog form; its designer half disposes its components.
Public Class BrilelorYesNoMessageBox
End Class
