Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.cmdStartStop = New System.Windows.Forms.Button
        Me.txtBasicSettings_Path = New System.Windows.Forms.TextBox
        Me.labBasicSettings_Drive = New System.Windows.Forms.Label
        Me.grpStatistics = New System.Windows.Forms.GroupBox
        Me.labFilesCreated = New System.Windows.Forms.Label
        Me.labHFilesCreated = New System.Windows.Forms.Label
        Me.labDataWritten = New System.Windows.Forms.Label
        Me.labHDataWritten = New System.Windows.Forms.Label
        Me.tmrStatistics = New System.Windows.Forms.Timer(Me.components)
        Me.labFileDataType = New System.Windows.Forms.Label
        Me.cboFileDataType = New System.Windows.Forms.ComboBox
        Me.Seperator1 = New BiQubic.Suite.Controls.Seperator
        Me.lnkAbout = New System.Windows.Forms.LinkLabel
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.cmdBasicSettings_Drive = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClean = New System.Windows.Forms.Button
        Me.picAbout = New System.Windows.Forms.PictureBox
        Me.Seperator2 = New BiQubic.Suite.Controls.Seperator
        Me.graTop = New BiQubic.Suite.Controls.GradientPanel
        Me.labGeneratingFilenames = New System.Windows.Forms.Label
        Me.grpStatistics.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        CType(Me.picAbout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdStartStop
        '
        Me.cmdStartStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStartStop.Location = New System.Drawing.Point(329, 222)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.Size = New System.Drawing.Size(81, 23)
        Me.cmdStartStop.TabIndex = 2
        Me.cmdStartStop.Text = "Start"
        Me.ToolTip.SetToolTip(Me.cmdStartStop, "Start or stop the fragmentation process")
        Me.cmdStartStop.UseVisualStyleBackColor = True
        '
        'txtBasicSettings_Path
        '
        Me.txtBasicSettings_Path.Location = New System.Drawing.Point(114, 20)
        Me.txtBasicSettings_Path.Name = "txtBasicSettings_Path"
        Me.txtBasicSettings_Path.ReadOnly = True
        Me.txtBasicSettings_Path.Size = New System.Drawing.Size(241, 21)
        Me.txtBasicSettings_Path.TabIndex = 5
        '
        'labBasicSettings_Drive
        '
        Me.labBasicSettings_Drive.AutoSize = True
        Me.labBasicSettings_Drive.Location = New System.Drawing.Point(14, 23)
        Me.labBasicSettings_Drive.Name = "labBasicSettings_Drive"
        Me.labBasicSettings_Drive.Size = New System.Drawing.Size(94, 13)
        Me.labBasicSettings_Drive.TabIndex = 4
        Me.labBasicSettings_Drive.Text = "Drive to Fragment"
        '
        'grpStatistics
        '
        Me.grpStatistics.Controls.Add(Me.labFilesCreated)
        Me.grpStatistics.Controls.Add(Me.labHFilesCreated)
        Me.grpStatistics.Controls.Add(Me.labDataWritten)
        Me.grpStatistics.Controls.Add(Me.labHDataWritten)
        Me.grpStatistics.Location = New System.Drawing.Point(8, 162)
        Me.grpStatistics.Name = "grpStatistics"
        Me.grpStatistics.Size = New System.Drawing.Size(400, 45)
        Me.grpStatistics.TabIndex = 7
        Me.grpStatistics.TabStop = False
        Me.grpStatistics.Text = "Statistics"
        '
        'labFilesCreated
        '
        Me.labFilesCreated.AutoSize = True
        Me.labFilesCreated.Location = New System.Drawing.Point(114, 20)
        Me.labFilesCreated.Name = "labFilesCreated"
        Me.labFilesCreated.Size = New System.Drawing.Size(11, 13)
        Me.labFilesCreated.TabIndex = 3
        Me.labFilesCreated.Text = "-"
        '
        'labHFilesCreated
        '
        Me.labHFilesCreated.AutoSize = True
        Me.labHFilesCreated.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHFilesCreated.Location = New System.Drawing.Point(18, 20)
        Me.labHFilesCreated.Name = "labHFilesCreated"
        Me.labHFilesCreated.Size = New System.Drawing.Size(91, 13)
        Me.labHFilesCreated.TabIndex = 2
        Me.labHFilesCreated.Text = "File Operations"
        '
        'labDataWritten
        '
        Me.labDataWritten.AutoSize = True
        Me.labDataWritten.Location = New System.Drawing.Point(336, 20)
        Me.labDataWritten.Name = "labDataWritten"
        Me.labDataWritten.Size = New System.Drawing.Size(11, 13)
        Me.labDataWritten.TabIndex = 1
        Me.labDataWritten.Text = "-"
        '
        'labHDataWritten
        '
        Me.labHDataWritten.AutoSize = True
        Me.labHDataWritten.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHDataWritten.Location = New System.Drawing.Point(250, 20)
        Me.labHDataWritten.Name = "labHDataWritten"
        Me.labHDataWritten.Size = New System.Drawing.Size(80, 13)
        Me.labHDataWritten.TabIndex = 0
        Me.labHDataWritten.Text = "Data Written"
        '
        'tmrStatistics
        '
        Me.tmrStatistics.Interval = 75
        '
        'labFileDataType
        '
        Me.labFileDataType.AutoSize = True
        Me.labFileDataType.Location = New System.Drawing.Point(32, 49)
        Me.labFileDataType.Name = "labFileDataType"
        Me.labFileDataType.Size = New System.Drawing.Size(76, 13)
        Me.labFileDataType.TabIndex = 8
        Me.labFileDataType.Text = "File Data Type"
        '
        'cboFileDataType
        '
        Me.cboFileDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFileDataType.FormattingEnabled = True
        Me.cboFileDataType.Location = New System.Drawing.Point(114, 46)
        Me.cboFileDataType.Name = "cboFileDataType"
        Me.cboFileDataType.Size = New System.Drawing.Size(241, 21)
        Me.cboFileDataType.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.cboFileDataType, "Select the type of file data you would like the fragmented files to contain")
        '
        'Seperator1
        '
        Me.Seperator1.Alignment = BiQubic.Suite.Controls.Seperator.AlignmentFlag.Forward
        Me.Seperator1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Seperator1.BackColor = System.Drawing.SystemColors.Control
        Me.Seperator1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Seperator1.Location = New System.Drawing.Point(-24, 207)
        Me.Seperator1.Name = "Seperator1"
        Me.Seperator1.SeperatorStyle = BiQubic.Suite.Controls.Seperator.StyleFlag.ToneAlternate
        Me.Seperator1.Size = New System.Drawing.Size(465, 14)
        Me.Seperator1.TabIndex = 10
        Me.Seperator1.TextString = Nothing
        '
        'lnkAbout
        '
        Me.lnkAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkAbout.AutoSize = True
        Me.lnkAbout.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAbout.Location = New System.Drawing.Point(26, 227)
        Me.lnkAbout.Name = "lnkAbout"
        Me.lnkAbout.Size = New System.Drawing.Size(36, 13)
        Me.lnkAbout.TabIndex = 12
        Me.lnkAbout.TabStop = True
        Me.lnkAbout.Text = "About"
        Me.ToolTip.SetToolTip(Me.lnkAbout, "Display application information ...")
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.cboFileDataType)
        Me.grpOptions.Controls.Add(Me.labBasicSettings_Drive)
        Me.grpOptions.Controls.Add(Me.txtBasicSettings_Path)
        Me.grpOptions.Controls.Add(Me.cmdBasicSettings_Drive)
        Me.grpOptions.Controls.Add(Me.labFileDataType)
        Me.grpOptions.Location = New System.Drawing.Point(8, 75)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(400, 79)
        Me.grpOptions.TabIndex = 13
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'cmdBasicSettings_Drive
        '
        Me.cmdBasicSettings_Drive.Image = My.Resources.Resources.hard_drive
        Me.cmdBasicSettings_Drive.Location = New System.Drawing.Point(358, 19)
        Me.cmdBasicSettings_Drive.Name = "cmdBasicSettings_Drive"
        Me.cmdBasicSettings_Drive.Size = New System.Drawing.Size(31, 23)
        Me.cmdBasicSettings_Drive.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.cmdBasicSettings_Drive, "Select the drive to fragment")
        Me.cmdBasicSettings_Drive.UseVisualStyleBackColor = True
        '
        'cmdClean
        '
        Me.cmdClean.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClean.Location = New System.Drawing.Point(233, 222)
        Me.cmdClean.Name = "cmdClean"
        Me.cmdClean.Size = New System.Drawing.Size(81, 23)
        Me.cmdClean.TabIndex = 14
        Me.cmdClean.Text = "Clean"
        Me.ToolTip.SetToolTip(Me.cmdClean, "Clean any Fragger fragmented files from the disk")
        Me.cmdClean.UseVisualStyleBackColor = True
        '
        'picAbout
        '
        Me.picAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picAbout.Image = My.Resources.Resources.about1
        Me.picAbout.Location = New System.Drawing.Point(8, 226)
        Me.picAbout.Name = "picAbout"
        Me.picAbout.Size = New System.Drawing.Size(16, 16)
        Me.picAbout.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picAbout.TabIndex = 11
        Me.picAbout.TabStop = False
        Me.ToolTip.SetToolTip(Me.picAbout, "Display application information ...")
        '
        'Seperator2
        '
        Me.Seperator2.Alignment = BiQubic.Suite.Controls.Seperator.AlignmentFlag.Reverse
        Me.Seperator2.BackColor = System.Drawing.SystemColors.Control
        Me.Seperator2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Seperator2.Location = New System.Drawing.Point(321, 224)
        Me.Seperator2.Name = "Seperator2"
        Me.Seperator2.SeperatorStyle = BiQubic.Suite.Controls.Seperator.StyleFlag.ToneAlternate
        Me.Seperator2.Size = New System.Drawing.Size(4, 19)
        Me.Seperator2.TabIndex = 15
        Me.Seperator2.TextString = Nothing
        '
        'graTop
        '
        Me.graTop.Body = "Fragger simulates major file fragmentation on the selected drive below. Even thou" & _
            "gh existing files are not touched, you should never do this on a system drive du" & _
            "e to the extreme fragmentation!"
        Me.graTop.BorderColor = System.Drawing.Color.Black
        Me.graTop.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graTop.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graTop.BorderStyle = BiQubic.Suite.Controls.GradientPanel.BorderFlags.None
        Me.graTop.DisplayBottomBorder = True
        Me.graTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.graTop.HorizontalAlignment = System.Drawing.StringAlignment.Center
        Me.graTop.Image = My.Resources.Resources.registry
        Me.graTop.ImageOffsetX = 10
        Me.graTop.ImageOffsetY = 11
        Me.graTop.LeftColor = System.Drawing.SystemColors.Control
        Me.graTop.Location = New System.Drawing.Point(-1, 0)
        Me.graTop.MiddleColor = System.Drawing.SystemColors.AppWorkspace
        Me.graTop.Name = "graTop"
        Me.graTop.PanelStyle = BiQubic.Suite.Controls.GradientPanel.GradientStyle.SimpleGradient
        Me.graTop.RightColor = System.Drawing.SystemColors.Control
        Me.graTop.Size = New System.Drawing.Size(420, 70)
        Me.graTop.TabIndex = 3
        Me.graTop.Text3D = False
        Me.graTop.TextColor = System.Drawing.Color.Black
        Me.graTop.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.graTop.TextString = ""
        Me.graTop.Title = "Welcome to Fragger"
        Me.graTop.TitleBodyOffsetX = 64
        Me.graTop.TitleBodyOffsetY = 5
        Me.graTop.TitleFont = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graTop.VerticalAlignment = System.Drawing.StringAlignment.Center
        '
        'labGeneratingFilenames
        '
        Me.labGeneratingFilenames.AutoSize = True
        Me.labGeneratingFilenames.ForeColor = System.Drawing.Color.Green
        Me.labGeneratingFilenames.Location = New System.Drawing.Point(117, 227)
        Me.labGeneratingFilenames.Name = "labGeneratingFilenames"
        Me.labGeneratingFilenames.Size = New System.Drawing.Size(110, 13)
        Me.labGeneratingFilenames.TabIndex = 16
        Me.labGeneratingFilenames.Text = "Generating Filenames"
        Me.labGeneratingFilenames.Visible = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 250)
        Me.Controls.Add(Me.labGeneratingFilenames)
        Me.Controls.Add(Me.Seperator2)
        Me.Controls.Add(Me.cmdClean)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.picAbout)
        Me.Controls.Add(Me.grpStatistics)
        Me.Controls.Add(Me.graTop)
        Me.Controls.Add(Me.cmdStartStop)
        Me.Controls.Add(Me.Seperator1)
        Me.Controls.Add(Me.lnkAbout)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fragger"
        Me.grpStatistics.ResumeLayout(False)
        Me.grpStatistics.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        CType(Me.picAbout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdStartStop As System.Windows.Forms.Button
    Friend WithEvents graTop As BiQubic.Suite.Controls.GradientPanel
    Friend WithEvents cmdBasicSettings_Drive As System.Windows.Forms.Button
    Friend WithEvents txtBasicSettings_Path As System.Windows.Forms.TextBox
    Friend WithEvents labBasicSettings_Drive As System.Windows.Forms.Label
    Friend WithEvents grpStatistics As System.Windows.Forms.GroupBox
    Friend WithEvents labDataWritten As System.Windows.Forms.Label
    Friend WithEvents labHDataWritten As System.Windows.Forms.Label
    Friend WithEvents tmrStatistics As System.Windows.Forms.Timer
    Friend WithEvents labFilesCreated As System.Windows.Forms.Label
    Friend WithEvents labHFilesCreated As System.Windows.Forms.Label
    Friend WithEvents labFileDataType As System.Windows.Forms.Label
    Friend WithEvents cboFileDataType As System.Windows.Forms.ComboBox
    Friend WithEvents Seperator1 As BiQubic.Suite.Controls.Seperator
    Friend WithEvents picAbout As System.Windows.Forms.PictureBox
    Friend WithEvents lnkAbout As System.Windows.Forms.LinkLabel
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdClean As System.Windows.Forms.Button
    Friend WithEvents Seperator2 As BiQubic.Suite.Controls.Seperator
    Friend WithEvents labGeneratingFilenames As System.Windows.Forms.Label

End Class
End Namespace
