' Defines the settings tree that XmlSerializer writes and reads. The property initializers supply
' the defaults for a fresh install and for any element missing from the file.
Imports Fragger.Enumerations

Namespace Common
<Serializable()>
Public Class SettingsClass

    Public Property User As New SettingsClassUser

End Class
<Serializable()>
Public Class SettingsClassUser

    Public Property FragmentationDrive As String = ""
    Public Property FragmentationFullPath As String = ""
    Public Property TotalThreads As Integer = 2
    ''' <summary>
    ''' These are bounds, in characters, for each line doFrag writes, and the upper bound is
    ''' exclusive.
    ''' </summary>
    Public Property LowerFilesize As Integer = 2
    Public Property UpperFilesize As Integer = 256
    Public Property FileCountThreshold As Integer = 750
    Public Property FileCountThresholdIncreaseBy As Integer = 200
    Public Property DataType As DataType = Fragger.Enumerations.DataType.AsciiUltraCompressible
    Public Property StatisticsUpdateRate As Integer = 50

End Class
End Namespace
