<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewDrawingSummary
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewDrawingSummary))
        GroupBox1 = New GroupBox()
        cmdSelectJob = New Button()
        lblJob = New Label()
        GroupBox2 = New GroupBox()
        cmdSelectDrawing = New Button()
        lblDrawing = New Label()
        cmdClose = New Button()
        cmdExportBom = New Button()
        grdData = New DataGridView()
        lblCount = New Label()
        lblFeedback = New Label()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        CType(grdData, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(cmdSelectJob)
        GroupBox1.Controls.Add(lblJob)
        GroupBox1.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GroupBox1.Location = New Point(16, 15)
        GroupBox1.Margin = New Padding(4)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(4)
        GroupBox1.Size = New Size(907, 79)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Job"
        ' 
        ' cmdSelectJob
        ' 
        cmdSelectJob.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmdSelectJob.Location = New Point(799, 25)
        cmdSelectJob.Margin = New Padding(4)
        cmdSelectJob.Name = "cmdSelectJob"
        cmdSelectJob.Size = New Size(100, 31)
        cmdSelectJob.TabIndex = 3
        cmdSelectJob.Text = "Select"
        cmdSelectJob.UseVisualStyleBackColor = True
        ' 
        ' lblJob
        ' 
        lblJob.AutoSize = True
        lblJob.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblJob.Location = New Point(36, 31)
        lblJob.Margin = New Padding(4, 0, 4, 0)
        lblJob.Name = "lblJob"
        lblJob.Size = New Size(172, 17)
        lblJob.TabIndex = 0
        lblJob.Text = "Job: 0 - [No Job Selected]"
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(cmdSelectDrawing)
        GroupBox2.Controls.Add(lblDrawing)
        GroupBox2.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GroupBox2.Location = New Point(16, 101)
        GroupBox2.Margin = New Padding(4)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New Padding(4)
        GroupBox2.Size = New Size(907, 79)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "Drawing"
        ' 
        ' cmdSelectDrawing
        ' 
        cmdSelectDrawing.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmdSelectDrawing.Location = New Point(799, 25)
        cmdSelectDrawing.Margin = New Padding(4)
        cmdSelectDrawing.Name = "cmdSelectDrawing"
        cmdSelectDrawing.Size = New Size(100, 31)
        cmdSelectDrawing.TabIndex = 4
        cmdSelectDrawing.Text = "Select"
        cmdSelectDrawing.UseVisualStyleBackColor = True
        ' 
        ' lblDrawing
        ' 
        lblDrawing.AutoSize = True
        lblDrawing.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblDrawing.Location = New Point(36, 31)
        lblDrawing.Margin = New Padding(4, 0, 4, 0)
        lblDrawing.Name = "lblDrawing"
        lblDrawing.Size = New Size(244, 17)
        lblDrawing.TabIndex = 0
        lblDrawing.Text = "Drawing: [No Drawing for this Job No]"
        ' 
        ' cmdClose
        ' 
        cmdClose.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmdClose.Location = New Point(828, 532)
        cmdClose.Margin = New Padding(4)
        cmdClose.Name = "cmdClose"
        cmdClose.Size = New Size(100, 31)
        cmdClose.TabIndex = 2
        cmdClose.Text = "Close"
        cmdClose.UseVisualStyleBackColor = True
        ' 
        ' cmdExportBom
        ' 
        cmdExportBom.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cmdExportBom.Location = New Point(13, 532)
        cmdExportBom.Margin = New Padding(4)
        cmdExportBom.Name = "cmdExportBom"
        cmdExportBom.Size = New Size(149, 31)
        cmdExportBom.TabIndex = 3
        cmdExportBom.Text = "Export BOM"
        cmdExportBom.UseVisualStyleBackColor = True
        ' 
        ' grdData
        ' 
        grdData.AllowUserToAddRows = False
        grdData.AllowUserToDeleteRows = False
        grdData.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        grdData.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdData.Location = New Point(16, 188)
        grdData.Margin = New Padding(4)
        grdData.Name = "grdData"
        grdData.ReadOnly = True
        grdData.Size = New Size(907, 336)
        grdData.TabIndex = 4
        ' 
        ' lblCount
        ' 
        lblCount.AutoSize = True
        lblCount.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCount.Location = New Point(759, 539)
        lblCount.Margin = New Padding(4, 0, 4, 0)
        lblCount.Name = "lblCount"
        lblCount.Size = New Size(61, 17)
        lblCount.TabIndex = 5
        lblCount.Text = "Count: 0"
        ' 
        ' lblFeedback
        ' 
        lblFeedback.AutoSize = True
        lblFeedback.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblFeedback.Location = New Point(170, 539)
        lblFeedback.Margin = New Padding(4, 0, 4, 0)
        lblFeedback.Name = "lblFeedback"
        lblFeedback.Size = New Size(88, 17)
        lblFeedback.TabIndex = 6
        lblFeedback.Text = "[Not Started]"
        ' 
        ' ViewDrawingSummary
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(941, 576)
        Controls.Add(lblFeedback)
        Controls.Add(lblCount)
        Controls.Add(grdData)
        Controls.Add(cmdExportBom)
        Controls.Add(cmdClose)
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox1)
        Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        Margin = New Padding(4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "ViewDrawingSummary"
        StartPosition = FormStartPosition.CenterScreen
        Text = "ViewDrawingSummary"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(grdData, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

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
