' Code half of Form1; its designer half disposes the form's components.
Public Class Form1

End Class
