' Empty code half of this form; disposal comes from its designer partial.
Public Class Form1

End Class
