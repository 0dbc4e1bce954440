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
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents lblJob As Windows.Forms.Label
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents lblDrawing As Windows.Forms.Label
    Friend WithEvents cmdClose As Windows.Forms.Button
    Friend WithEvents cmdSelectJob As Windows.Forms.Button
    Friend WithEvents cmdSelectDrawing As Windows.Forms.Button
    Friend WithEvents cmdExportBom As Windows.Forms.Button
    Friend WithEvents grdData As Windows.Forms.DataGridView
    Friend WithEvents lblCount As Windows.Forms.Label
    Friend WithEvents lblFeedback As Windows.Forms.Label


End Class
