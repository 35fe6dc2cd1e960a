Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Clean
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
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Clean))
Me.grpPartialClean = New System.Windows.Forms.GroupBox()
Me.cmdPerformPartialClean = New System.Windows.Forms.Button()
Me.Label1 = New System.Windows.Forms.Label()
Me.grpFullClean = New System.Windows.Forms.GroupBox()
Me.Label2 = New System.Windows.Forms.Label()
Me.cmdPerformFullClean = New System.Windows.Forms.Button()
Me.prgProgress = New System.Windows.Forms.ProgressBar()
Me.ctxPartialClean = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.ctxPartialClean_Quarter = New System.Windows.Forms.ToolStripMenuItem()
Me.ctxPartialClean_Third = New System.Windows.Forms.ToolStripMenuItem()
Me.ctxPartialClean_Half = New System.Windows.Forms.ToolStripMenuItem()
Me.grpPartialClean.SuspendLayout
Me.grpFullClean.SuspendLayout
Me.ctxPartialClean.SuspendLayout
Me.SuspendLayout
'
'grpPartialClean
'
Me.grpPartialClean.Controls.Add(Me.cmdPerformPartialClean)
Me.grpPartialClean.Controls.Add(Me.Label1)
Me.grpPartialClean.Location = New System.Drawing.Point(12, 12)
Me.grpPartialClean.Name = "grpPartialClean"
Me.grpPartialClean.Size = New System.Drawing.Size(323, 100)
Me.grpPartialClean.TabIndex = 0
Me.grpPartialClean.TabStop = false
Me.grpPartialClean.Text = "Partial Clean"
'
'cmdPerformPartialClean
'
Me.cmdPerformPartialClean.Location = New System.Drawing.Point(181, 73)
Me.cmdPerformPartialClean.Name = "cmdPerformPartialClean"
Me.cmdPerformPartialClean.Size = New System.Drawing.Size(137, 21)
Me.cmdPerformPartialClean.TabIndex = 1
Me.cmdPerformPartialClean.Text = "Perform Partial Clean"
Me.cmdPerformPartialClean.UseVisualStyleBackColor = true
'
'Label1
'
Me.Label1.Location = New System.Drawing.Point(10, 17)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(309, 54)
Me.Label1.TabIndex = 0
Me.Label1.Text = "To help in making fragmentation worse, it is recommended that a partial clean is "& _ 
    "performed occasionally during fragmentation runs. This creates spaces that can b"& _ 
    "e filled with more fragmented files."
'
'grpFullClean
'
Me.grpFullClean.Controls.Add(Me.Label2)
Me.grpFullClean.Controls.Add(Me.cmdPerformFullClean)
Me.grpFullClean.Location = New System.Drawing.Point(12, 118)
Me.grpFullClean.Name = "grpFullClean"
Me.grpFullClean.Size = New System.Drawing.Size(323, 100)
Me.grpFullClean.TabIndex = 1
Me.grpFullClean.TabStop = false
Me.grpFullClean.Text = "Full Clean"
'
'Label2
'
Me.Label2.Location = New System.Drawing.Point(10, 17)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(308, 54)
Me.Label2.TabIndex = 3
Me.Label2.Text = resources.GetString("Label2.Text")
'
'cmdPerformFullClean
'
Me.cmdPerformFullClean.Location = New System.Drawing.Point(181, 73)
Me.cmdPerformFullClean.Name = "cmdPerformFullClean"
Me.cmdPerformFullClean.Size = New System.Drawing.Size(137, 21)
Me.cmdPerformFullClean.TabIndex = 2
Me.cmdPerformFullClean.Text = "Perform Full Clean"
Me.cmdPerformFullClean.UseVisualStyleBackColor = true
'
'prgProgress
'
Me.prgProgress.Location = New System.Drawing.Point(12, 224)
Me.prgProgress.Name = "prgProgress"
Me.prgProgress.Size = New System.Drawing.Size(323, 23)
Me.prgProgress.TabIndex = 2
'
'ctxPartialClean
'
Me.ctxPartialClean.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxPartialClean_Quarter, Me.ctxPartialClean_Third, Me.ctxPartialClean_Half})
Me.ctxPartialClean.Name = "ctxPartialClean"
Me.ctxPartialClean.Size = New System.Drawing.Size(194, 70)
'
'ctxPartialClean_Quarter
'
Me.ctxPartialClean_Quarter.Name = "ctxPartialClean_Quarter"
Me.ctxPartialClean_Quarter.Size = New System.Drawing.Size(193, 22)
Me.ctxPartialClean_Quarter.Text = "1/4 (quarter) of all files"
'
'ctxPartialClean_Third
'
Me.ctxPartialClean_Third.Name = "ctxPartialClean_Third"
Me.ctxPartialClean_Third.Size = New System.Drawing.Size(193, 22)
Me.ctxPartialClean_Third.Text = "3/4 (third) of all files"
'
'ctxPartialClean_Half
'
Me.ctxPartialClean_Half.Name = "ctxPartialClean_Half"
Me.ctxPartialClean_Half.Size = New System.Drawing.Size(193, 22)
Me.ctxPartialClean_Half.Text = "2/4 (half) of all files"
'
'Clean
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(347, 254)
Me.Controls.Add(Me.prgProgress)
Me.Controls.Add(Me.grpFullClean)
Me.Controls.Add(Me.grpPartialClean)
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.MaximizeBox = false
Me.MinimizeBox = false
Me.Name = "Clean"
Me.ShowInTaskbar = false
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Clean"
Me.grpPartialClean.ResumeLayout(false)
Me.grpFullClean.ResumeLayout(false)
Me.ctxPartialClean.ResumeLayout(false)
Me.ResumeLayout(false)

End Sub
    Friend WithEvents grpPartialClean As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpFullClean As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPerformPartialClean As System.Windows.Forms.Button
    Friend WithEvents cmdPerformFullClean As System.Windows.Forms.Button
    Friend WithEvents prgProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents ctxPartialClean As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxPartialClean_Quarter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxPartialClean_Half As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxPartialClean_Third As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace
