' Holds the file and byte counters that the engine threads increment; Reset sets both back to
' zero.
Namespace Core
Public Class RuntimeData
    Public Shared FilesCreated As Integer = 0
    Public Shared DataWritten As Long = 0

    Public Shared Sub Reset()
        FilesCreated = 0
        DataWritten = 0
    End Sub
End Class
End Namespace
