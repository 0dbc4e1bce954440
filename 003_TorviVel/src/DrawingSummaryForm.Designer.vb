<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DrawingSummaryForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblFeedback = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.grdData = New System.Windows.Forms.DataGridView()
        Me.cmdExportBom = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdSelectDrawing = New System.Windows.Forms.Button()
        Me.lblDrawing = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdSelectJob = New System.Windows.Forms.Button()
        Me.lblJob = New System.Windows.Forms.Label()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFeedback
        '
        Me.lblFeedback.AutoSize = True
        Me.lblFeedback.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedback.Location = New System.Drawing.Point(167, 537)
        Me.lblFeedback.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFeedback.Name = "lblFeedback"
        Me.lblFeedback.Size = New System.Drawing.Size(88, 17)
        Me.lblFeedback.TabIndex = 13
        Me.lblFeedback.Text = "[Not Started]"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(756, 537)
        Me.lblCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(61, 17)
        Me.lblCount.TabIndex = 12
        Me.lblCount.Text = "Count: 0"
        '
        'grdData
        '
        Me.grdData.AllowUserToAddRows = False
        Me.grdData.AllowUserToDeleteRows = False
        Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdData.Location = New System.Drawing.Point(13, 186)
        Me.grdData.Margin = New System.Windows.Forms.Padding(4)
        Me.grdData.Name = "grdData"
        Me.grdData.ReadOnly = True
        Me.grdData.Size = New System.Drawing.Size(907, 336)
        Me.grdData.TabIndex = 11
        '
        'cmdExportBom
        '
        Me.cmdExportBom.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportBom.Location = New System.Drawing.Point(10, 530)
        Me.cmdExportBom.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExportBom.Name = "cmdExportBom"
        Me.cmdExportBom.Size = New System.Drawing.Size(149, 31)
        Me.cmdExportBom.TabIndex = 10
        Me.cmdExportBom.Text = "Export BOM"
        Me.cmdExportBom.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(825, 530)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 31)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdSelectDrawing)
        Me.GroupBox2.Controls.Add(Me.lblDrawing)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 99)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(907, 79)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Drawing"
        '
        'cmdSelectDrawing
        '
        Me.cmdSelectDrawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectDrawing.Location = New System.Drawing.Point(799, 25)
        Me.cmdSelectDrawing.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSelectDrawing.Name = "cmdSelectDrawing"
        Me.cmdSelectDrawing.Size = New System.Drawing.Size(100, 31)
        Me.cmdSelectDrawing.TabIndex = 4
        Me.cmdSelectDrawing.Text = "Select"
        Me.cmdSelectDrawing.UseVisualStyleBackColor = True
        '
        'lblDrawing
        '
        Me.lblDrawing.AutoSize = True
        Me.lblDrawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrawing.Location = New System.Drawing.Point(37, 32)
        Me.lblDrawing.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDrawing.Name = "lblDrawing"
        Me.lblDrawing.Size = New System.Drawing.Size(244, 17)
        Me.lblDrawing.TabIndex = 0
        Me.lblDrawing.Text = "Drawing: [No Drawing for this Job No]"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdSelectJob)
        Me.GroupBox1.Controls.Add(Me.lblJob)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(907, 79)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Job"
        '
        'cmdSelectJob
        '
        Me.cmdSelectJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectJob.Location = New System.Drawing.Point(799, 25)
        Me.cmdSelectJob.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSelectJob.Name = "cmdSelectJob"
        Me.cmdSelectJob.Size = New System.Drawing.Size(100, 31)
        Me.cmdSelectJob.TabIndex = 3
        Me.cmdSelectJob.Text = "Select"
        Me.cmdSelectJob.UseVisualStyleBackColor = True
        '
        'lblJob
        '
        Me.lblJob.AutoSize = True
        Me.lblJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJob.Location = New System.Drawing.Point(37, 32)
        Me.lblJob.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(172, 17)
        Me.lblJob.TabIndex = 0
        Me.lblJob.Text = "Job: 0 - [No Job Selected]"
        '
        'DrawingSummaryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 564)
        Me.Controls.Add(Me.lblFeedback)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.cmdExportBom)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "DrawingSummaryForm"
        Me.Text = "DrawingSummaryForm"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
