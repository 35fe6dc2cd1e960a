' Stand-in for the maker's suite library: only the file system members that Fragger calls,
' written from those callers.
Namespace FileSystem
Public Class Path
    ''' <summary>
    ''' True when a file named after name can be created in the folder and deleted again.
    ''' </summary>
    Public Shared Function IsWritable(ByVal path As String, ByVal name As String) As Boolean
        Dim probe As String = IO.Path.Combine(path, name & ".tmp")
        Try
            IO.File.WriteAllText(probe, "")
            IO.File.Delete(probe)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the folder when it is empty; a folder that still holds files stays.
    ''' </summary>
    Public Shared Sub Delete(ByVal path As String)
        If IO.Directory.GetFileSystemEntries(path).Length = 0 Then IO.Directory.Delete(path)
    End Sub
End Class

Public Class General
    ''' <summary>
    ''' Hands the address to the system's opener (xdg-open).
    ''' </summary>
    Public Shared Sub LaunchBrowser(ByVal url As String)
        Process.Start("xdg-open", url)
    End Sub
End Class
End Namespace
