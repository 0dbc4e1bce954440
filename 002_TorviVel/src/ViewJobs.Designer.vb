<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ViewJobs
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
    Friend WithEvents lblCount As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents cmdSelect As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents grdData As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtJobNo As TextBox
    Friend WithEvents txtCustomerName As TextBox
    Friend WithEvents txtJobName As TextBox
    Friend WithEvents JobNoNumeric As DataGridViewTextBoxColumn
    Friend WithEvents JobName As DataGridViewTextBoxColumn
    Friend WithEvents CustomerName As DataGridViewTextBoxColumn
    Friend WithEvents JobStatus As DataGridViewTextBoxColumn
End Class
