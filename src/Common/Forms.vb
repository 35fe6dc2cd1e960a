' Shared references to the main and Clean windows, which the settings and engine code reach
' through.
Imports BiQubic.Suite.Controls

Namespace Common
Public Class Forms
    Public Shared Main As Fragger.Forms.Main
    Public Shared Clean As Fragger.Forms.Clean
End Class
End Namespace
