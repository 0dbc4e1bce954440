<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ViewDrawingSummary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblJob As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblDrawing As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSelectJob As Button
    Friend WithEvents cmdSelectDrawing As Button
    Friend WithEvents cmdExportBom As Button
    Friend WithEvents grdData As DataGridView
    Friend WithEvents lblCount As Label
    Friend WithEvents lblFeedback As Label
End Class
