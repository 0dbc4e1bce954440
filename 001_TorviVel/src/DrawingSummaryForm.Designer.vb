<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrawingSummaryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents lblFeedback As Label
    Friend WithEvents lblCount As Label
    Friend WithEvents grdData As DataGridView
    Friend WithEvents cmdExportBom As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmdSelectDrawing As Button
    Friend WithEvents lblDrawing As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdSelectJob As Button
    Friend WithEvents lblJob As Label
End Class
