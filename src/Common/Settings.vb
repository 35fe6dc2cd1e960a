' Keeps the user settings in one shared SettingsClass instance and moves them between the XML file
' at Locations.File.Settings and the main form. Load replaces Settings.Main with the file's
' contents only when the file exists and parses. Save serializes the current instance,
' tab-indented, over that file. Display copies three values onto Forms.Main controls, so that form
' must be assigned before it runs.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Common
Public Class Settings
    Public Shared Main As New SettingsClass()

    Public Shared Sub Display()
        Forms.Main.txtBasicSettings_Path.Text = Settings.Main.User.FragmentationDrive
        ' The DataType enum value is used directly as the combo box index, so the combo items must
        ' follow the enum order.
        Forms.Main.cboFileDataType.SelectedIndex = Settings.Main.User.DataType
        ' Timer.Interval is in milliseconds.
        Forms.Main.tmrStatistics.Interval = Main.User.StatisticsUpdateRate
    End Sub
    Public Shared Sub Load()
        Try
            ' A missing file, or a failed existence check, leaves the default settings in place
            ' without any message.
            If My.Computer.FileSystem.FileExists(Fragger.Common.Locations.File.Settings) = False Then Return
        Catch ex As Exception
            Return
        End Try

        Dim reader As XmlTextReader = Nothing
        Dim xs As XmlSerializer = Nothing

        Try
            reader = New XmlTextReader(Fragger.Common.Locations.File.Settings)
            xs = New XmlSerializer(GetType(SettingsClass))
            ' Any read or parse error is swallowed here, and Settings.Main keeps the instance it
            ' had before the call.
            Settings.Main = CType(xs.Deserialize(reader), SettingsClass)
        Catch ex As Exception
        End Try

        If reader IsNot Nothing Then
            reader.Close()
        End If
    End Sub
    Public Shared Sub Save()
        Dim writer As XmlTextWriter = Nothing

        Try
            writer = New XmlTextWriter(Fragger.Common.Locations.File.Settings, Encoding.UTF8)
        Catch ex As Exception
            If writer IsNot Nothing Then writer.Close()
            Return
        End Try

        Dim xs As New XmlSerializer(GetType(SettingsClass))
        writer.Formatting = Formatting.Indented
        writer.Indentation = 1
        writer.IndentChar = ControlChars.Tab

        Try
            xs.Serialize(writer, Settings.Main)
        Catch ex As Exception
            ' XmlSerializer wraps serialization failures in an outer exception, so the message
            ' shown is taken from the inner one.
            MessageBox.Show("There was an error while trying to save settings:" & vbCrLf & vbTab & ex.InnerException.Message,
                            "Save Settings Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        writer.Flush()
        writer.Close()
    End Sub
End Class
End Namespace
