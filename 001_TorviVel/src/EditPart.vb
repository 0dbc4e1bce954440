' Code half of the EditPart form; its designer half disposes the form's components.
Public Class EditPart

End Class
