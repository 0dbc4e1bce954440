<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewDrawings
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdAddDrawing = New System.Windows.Forms.Button()
        Me.cmdEditDrawing = New System.Windows.Forms.Button()
        Me.cmdSelectDrawing = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.JobNoNumeric = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrawingNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrawingName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCount, Me.cmdSearch, Me.cmdAddDrawing, Me.cmdEditDrawing, Me.cmdSelectDrawing, Me.cmdClose})
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Size = New System.Drawing.Size(684, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(10, 24)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Text = "0"
        Me.cmdSearch.Location = New System.Drawing.Point(120, 19)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(100, 23)
        Me.cmdSearch.Text = "Search"
        Me.cmdAddDrawing.Location = New System.Drawing.Point(230, 19)
        Me.cmdAddDrawing.Name = "cmdAddDrawing"
        Me.cmdAddDrawing.Size = New System.Drawing.Size(100, 23)
        Me.cmdAddDrawing.Text = "Add Drawing"
        Me.cmdEditDrawing.Location = New System.Drawing.Point(340, 19)
        Me.cmdEditDrawing.Name = "cmdEditDrawing"
        Me.cmdEditDrawing.Size = New System.Drawing.Size(100, 23)
        Me.cmdEditDrawing.Text = "Edit Drawing"
        Me.cmdSelectDrawing.Location = New System.Drawing.Point(450, 19)
        Me.cmdSelectDrawing.Name = "cmdSelectDrawing"
        Me.cmdSelectDrawing.Size = New System.Drawing.Size(100, 23)
        Me.cmdSelectDrawing.Text = "Select"
        Me.cmdClose.Location = New System.Drawing.Point(560, 19)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.Text = "Close"
        '
        'grdData
        '
        Me.JobNoNumeric.DataPropertyName = "JobNo"
        Me.JobNoNumeric.HeaderText = "Job No"
        Me.JobNoNumeric.Name = "JobNoNumeric"
        Me.DrawingNo.DataPropertyName = "DrawingNo"
        Me.DrawingNo.HeaderText = "Drawing No"
        Me.DrawingNo.Name = "DrawingNo"
        Me.DrawingName.DataPropertyName = "DrawingName"
        Me.DrawingName.HeaderText = "Drawing Name"
        Me.DrawingName.Name = "DrawingName"
        Me.DrawingName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.grdData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.JobNoNumeric, Me.DrawingNo, Me.DrawingName})
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ViewDrawings
        '
        Me.ClientSize = New System.Drawing.Size(684, 361)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ViewDrawings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Drawing"
    End Sub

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
