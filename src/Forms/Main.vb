Imports Fragger.Core
Imports Fragger.Common
Imports BiQubic.Suite.FileSystem

Namespace Forms
Public Class Main

#Region " Variables "

    ''' <summary>
    ''' Stays False until Main_Load has loaded and displayed the settings. SelectedIndexChanged
    ''' events raised while the combobox is filled therefore do not overwrite and save the stored
    ''' data type.
    ''' </summary>
    Friend UserFired As Boolean

#End Region

#Region "Main Form Events"

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Add a version number to the form
        Me.Text = "Fragger v" & Application.ProductVersion.Substring(0, 4) & " by Alex Sample"

        ' Add the data types to the combobox
        Me.cboFileDataType.Items.Add("ASCII")
        ' The order of these entries is the order of Fragger.Enumerations.DataType, because
        ' SelectedIndex is cast straight to that enum when saving and starting. Inserting or
        ' reordering an entry changes which data type every later entry maps to.
        Me.cboFileDataType.Items.Add("Binary")
        Me.cboFileDataType.Items.Add("ASCII & Binary Mixture")
        Me.cboFileDataType.Items.Add("ASCII - Highly Compressible")
        Me.cboFileDataType.Items.Add("ASCII - Ultra Compressible [fastest]")
        Me.cboFileDataType.Items.Add("ASCII - Create many small files")
        '
        Me.cboFileDataType.SelectedIndex = Fragger.Enumerations.DataType.AsciiUltraCompressible    ' default

        ' Load our fragger settings
        Settings.Load()

        ' Display the settings
        Settings.Display()

        ' Allow user updates
        Me.UserFired = True

    End Sub

    ''' <summary>
    ''' The timer is stopped first so no tick reads RuntimeData while the engine is shutting down.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Disable the statistics timer
        Me.tmrStatistics.Enabled = False

        ' Shutdown our fragmentation engine
        If Engine.IsRunning = True Then

            ' Sanity check
            Engine.Stop()

        End If 'Engine.IsRunning = True

    End Sub

#End Region

#Region "Menu Related Routines [click events]"

    Private Sub cmdBasicSettings_Drive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBasicSettings_Drive.Click

        ' Assign a new description
        Me.dlgFolder.Description = "Select the drive you would like Fragger to fragment for you. Fragmented files will be generated in the root of the drive under the '!FRAGGER' folder."

        ' Display the folder browser and make extra checks if the OK option is selected
        If Me.dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Is the root drive the c:\ drive ...
            If System.IO.Path.GetPathRoot(Me.dlgFolder.SelectedPath).ToLower = "c:\" Then

                ' Is the user really sure they want to fragment the C:\ drive
                If MessageBox.Show("It appears you have selected the C:\ drive for fragmentation." _
                        & vbNewLine & vbNewLine & "It is highly recommended that a much less important drive or" _
                        & vbNewLine & "partition is selected for fragmentation." _
                        & vbNewLine & vbNewLine & "Are you ABSOLUTELY sure you want to fragment the C:\ drive?", "Drive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    ' Exit the following routine
                    Return

                End If 'MessageBox.Show(...) = DialogResult.No

            End If 'System.IO.Path.GetPathRoot(Me.dlgFolder.SelectedPath).ToLower = "c:\"

            ' Is the start of the path the '\\' symbol, denoting a network path
            If Me.dlgFolder.SelectedPath.StartsWith("\\") = True Then

                ' Is the user really sure they want to fragment a network drive
                If MessageBox.Show("It appears you have selected a network drive for fragmentation." _
                        & vbNewLine & vbNewLine & "Unless you're performing a network benchmark, you should NOT" _
                        & vbNewLine & "continue." _
                        & vbNewLine & vbNewLine & "Are you ABSOLUTELY sure you want to fragment the network path?", "Drive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    ' Exit the following routine
                    Return

                End If 'MessageBox.Show(...) = DialogResult.No

            End If 'Me.dlgFolder.SelectedPath.StartsWith("\\") = True

            ' Assign the settings
            Settings.Main.User.FragmentationFullPath = Me.dlgFolder.SelectedPath
            ' Only the root is kept as the drive, e.g. "D:\Test\Sub" gives "D:\" and
            ' "\\server\share\dir" gives "\\server\share". The full path is stored separately.
            Settings.Main.User.FragmentationDrive = System.IO.Path.GetPathRoot(Me.dlgFolder.SelectedPath)

            ' Show the data to the user
            Me.txtBasicSettings_Path.Text = Settings.Main.User.FragmentationDrive

            ' Save our settings
            Settings.Save()

        End If 'Me.dlgFolder.ShowDialog(Me) = DialogResult.OK

    End Sub

    Private Sub cboFileDataType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileDataType.SelectedIndexChanged

        ' Are updates enabled
        If Me.UserFired = True Then

            ' Update our setting
            Settings.Main.User.DataType = CType(Me.cboFileDataType.SelectedIndex, Fragger.Enumerations.DataType)

            ' Save our settings
            Settings.Save()

        End If 'Me.UserFired = True

    End Sub

    ''' <summary>
    ''' When no drive is set, the drive dialog opens but the run does not start. The user must press
    ''' Start again after choosing a drive.
    ''' </summary>
    Private Sub cmdStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartStop.Click

        ' Check we have a drive first
        If Settings.Main.User.FragmentationDrive.Length = 0 Then

            ' Tell the user they need to go no further until a drive is selected
            MessageBox.Show("Please select a drive before continuing.", "Start", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Make the user select a drive
            Me.cmdBasicSettings_Drive.PerformClick()

            ' Exit the routine
            Return

        End If 'Settings.Main.User.FragmentationDrive.Length = 0

        ' If Initialise fails, the handler returns before any widget or setting changes, so the
        ' form stays in its stopped state.
        If Core.Engine.IsRunning = False Then

            ' Initialise or exit the process
            If Engine.Initialise() = False Then Return

            ' Switch up the cursor
            Me.Cursor = Cursors.WaitCursor
            Me.labGeneratingFilenames.Visible = True
            ' Refresh paints the label at once. The handler holds the UI thread until it returns,
            ' and the label is hidden again right after Engine.Start.
            Me.labGeneratingFilenames.Refresh()

            ' Set the data types
            Settings.Main.User.DataType = CType(Me.cboFileDataType.SelectedIndex, Fragger.Enumerations.DataType)

            ' Update the widgets
            Me.cmdStartStop.Text = "Stop"
            ' The drive, path and data type stay locked for the whole run, so the settings cannot
            ' change under a running engine.
            Me.cmdClean.Enabled = False 'disable this while we're fragmenting
            Me.cmdBasicSettings_Drive.Enabled = False
            Me.txtBasicSettings_Path.Enabled = False
            Me.cboFileDataType.Enabled = False

            ' Start
            Engine.Start()

            ' Enable the timer
            Me.tmrStatistics.Enabled = True

            ' Tidy 
            Me.labGeneratingFilenames.Visible = False
            Me.Cursor = Cursors.Default

        Else

            ' Stop
            Engine.Stop()

            ' Update the widgets
            Me.cmdStartStop.Text = "Start"
            ' Cleaning is only offered once the engine is stopped.
            Me.cmdClean.Enabled = True    'enable this, we can now safely clean up
            Me.cmdBasicSettings_Drive.Enabled = True
            Me.txtBasicSettings_Path.Enabled = True
            Me.cboFileDataType.Enabled = True

            ' Disable the timer
            Me.tmrStatistics.Enabled = False

            ' Reset our runtime data
            RuntimeData.Reset()

        End If

    End Sub

    Private Sub cmdClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClean.Click

        ' Check we have a drive first
        If Settings.Main.User.FragmentationDrive.Length = 0 Then

            ' Tell the user they need to go no further until a drive is selected
            MessageBox.Show("Please select a drive before continuing.", "Start", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Make the user select a drive
            Me.cmdBasicSettings_Drive.PerformClick()

            ' Exit the routine
            Return

        End If 'Settings.Main.User.FragmentationDrive.Length = 0

        ' Show the clean dialog
        Common.Forms.Clean = New Clean
        ' A new Clean form is created and stored on each click, so every dialog starts from a
        ' fresh instance.
        Common.Forms.Clean.ShowDialog(Me)

    End Sub

    Private Sub lnkAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked

        ' Show the About information within a message box
        '   + Ask the user if they want to visit the project website
        If MessageBox.Show("Fragger by Alex Sample" _
                & vbNewLine & "    Version: " & Application.ProductVersion.Substring(0, 4) _
                & vbNewLine & "    Compiled: 1st September, 2010." _
                & vbNewLine & vbNewLine & "Visit http://www.author-site.example ?", "About", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Launch the website
            General.LaunchBrowser("http://www.author-site.example")

        End If 'MessageBox.Show(...) = DialogResult.Yes

    End Sub

#End Region

#Region "Form Related Routines [other type events]"

    ''' <summary>
    ''' Integer division truncates. 5,242,880 bytes gives 5,120 KB, which shows as 5 MB. 1,572,864
    ''' bytes gives 1,536 KB, which shows as 1 MB. Exactly 1,024 KB stays "1,024 KB" because the
    ''' test is strictly greater than.
    ''' </summary>
    Private Sub tmrStatistics_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStatistics.Tick

        ' Update the statistics
        Dim TempLong As Long = RuntimeData.DataWritten \ 1024
        Dim tempStr As String = "KB"
        ' 
        If TempLong > 1024 Then

            TempLong \= 1024
            tempStr = "MB"

        End If 'TempLong > 1024

        ' Now show the statistics to the user
        Me.labFilesCreated.Text = RuntimeData.FilesCreated.ToString("N0")
        Me.labDataWritten.Text = TempLong.ToString("N0") & " " & tempStr

    End Sub

#End Region

End Class
End Namespace
