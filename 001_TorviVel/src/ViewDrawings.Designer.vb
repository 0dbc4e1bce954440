<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ViewDrawings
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdData As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblCount As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents cmdAddDrawing As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdEditDrawing As Button
    Friend WithEvents cmdSelectDrawing As Button
    Friend WithEvents JobNoNumeric As DataGridViewTextBoxColumn
    Friend WithEvents DrawingNo As DataGridViewTextBoxColumn
    Friend WithEvents DrawingName As DataGridViewTextBoxColumn
End Class
