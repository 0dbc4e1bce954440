''' <summary>
''' Dialog form whose close button ends it with a No result, which the caller can read from
''' ShowDialog.
''' </summary>
Public Class DrawingSummaryForm
    Private Sub cmdExportBom_Click(sender As Object, e As EventArgs) Handles cmdExportBom.Click

    End Sub

    Private Sub cmdSelectJob_Click(sender As Object, e As EventArgs) Handles cmdSelectJob.Click

    End Sub

    Private Sub cmdSelectDrawing_Click(sender As Object, e As EventArgs) Handles cmdSelectDrawing.Click

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' ShowDialog returns this value to the caller after the form closes.
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub
End Class
