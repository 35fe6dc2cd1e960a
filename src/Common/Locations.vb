' Central place for folder and file paths, each worked out once when its class is first used.
Namespace Common
Public Class Locations
    Public Class Path
        Friend Shared Application As String = System.Windows.Forms.Application.StartupPath
        Friend Shared ApplicationData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Friend Shared Temp As String = My.Computer.FileSystem.SpecialDirectories.Temp
    End Class

    Public Class File
        ''' <summary>
        ''' The settings XML sits in the roaming application data folder.
        ''' </summary>
        Friend Shared Settings As String = IO.Path.Combine(Path.ApplicationData, "Fragger.xml")
        ''' <summary>
        ''' GetTempFileName creates an empty file on disk when this class is initialised.
        ''' </summary>
        Friend Shared TempFile As String = My.Computer.FileSystem.GetTempFileName()
    End Class
End Class
End Namespace
