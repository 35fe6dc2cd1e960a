' Runs a full or partial clean of the fragmentation drive from a form with two buttons and a
' context menu of partial sizes. Each clean handler first calls IsFraggerDirectoryPresent and
' stops there if it returns False, leaving the buttons untouched. Otherwise it disables both
' buttons through GuiState, calls Fragger.Core.Engine.Clean with its clean type and partial size,
' and then re-enables them. While the buttons are disabled, FormClosing refuses to close the form.
Imports BiQubic.Suite

Namespace Forms
Public Class Clean

#Region " Form Events "

    ''' <summary>
    ''' The disabled state of the partial-clean button serves as the busy flag, so closing is
    ''' blocked only between GuiState(False) and GuiState(True).
    ''' </summary>
    Private Sub Clean_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If cmdPerformPartialClean.Enabled = False Then e.Cancel = True
    End Sub

#End Region

#Region " Form Controls "

    Private Sub cmdPerformPartialClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerformPartialClean.Click
        ' Opens the partial-size menu at the button's left edge, one pixel below its bottom.
        ctxPartialClean.Show(cmdPerformPartialClean, 0, cmdPerformPartialClean.Height + 1)
    End Sub

    Private Sub cmdPerformFullClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerformFullClean.Click
        ' The directory check comes before GuiState(False), so a failed check never leaves the
        ' buttons disabled.
        If IsFraggerDirectoryPresent() Then
            GuiState(False)
            Fragger.Core.Engine.Clean(Enumerations.CleanType.FullClean, Enumerations.CleanPartialType.Quarter)
            GuiState(True)
        End If
    End Sub

    Private Sub ctxPartialClean_Quarter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxPartialClean_Quarter.Click
        If IsFraggerDirectoryPresent() Then
            GuiState(False)
            Fragger.Core.Engine.Clean(Enumerations.CleanType.PartialClean, Enumerations.CleanPartialType.Quarter)
            GuiState(True)
        End If
    End Sub

    Private Sub ctxPartialClean_Third_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxPartialClean_Third.Click
        If IsFraggerDirectoryPresent() Then
            GuiState(False)
            Fragger.Core.Engine.Clean(Enumerations.CleanType.PartialClean, Enumerations.CleanPartialType.Third)
            GuiState(True)
        End If
    End Sub

    Private Sub ctxPartialClean_Half_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxPartialClean_Half.Click
        If IsFraggerDirectoryPresent() Then
            GuiState(False)
            Fragger.Core.Engine.Clean(Enumerations.CleanType.PartialClean, Enumerations.CleanPartialType.Half)
            GuiState(True)
        End If
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Refresh repaints the form at once, so the new enabled state shows before any work that
    ''' follows.
    ''' </summary>
    Private Sub GuiState(ByVal enabled As Boolean)
        cmdPerformPartialClean.Enabled = enabled
        cmdPerformFullClean.Enabled = enabled
        Me.Refresh()
    End Sub

    Private Function IsFraggerDirectoryPresent() As Boolean
        ' For example, a drive setting of "D:\" combines to "D:\!FRAGGER".
        Dim fraggerDirectoryPath As String = IO.Path.Combine(Common.Settings.Main.User.FragmentationDrive, "!FRAGGER")
        If IO.Directory.Exists(fraggerDirectoryPath) = False Then
            MessageBox.Show("There does not seem to be a !FRAGGER directory in" + vbCrLf + "the root of the " + Common.Settings.Main.User.FragmentationDrive + " drive." + vbCrLf + vbCrLf + "A fragmentation needs to have previously been" + vbCrLf + "performed before a cleaning can commence.", "Clean", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' The library helper decides writability, and a False result aborts the clean with an
        ' error message.
        If BiQubic.Suite.FileSystem.Path.IsWritable(fraggerDirectoryPath, Application.ProductName) = False Then
            MessageBox.Show("The " + fraggerDirectoryPath + " path is not writable. Cleaning aborted.", "Clean", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

#End Region

End Class
End Namespace
