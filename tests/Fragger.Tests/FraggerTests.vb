Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Fragger.Common
Imports Fragger.Core
Imports Fragger.Enumerations
Imports Xunit

' The program keeps its settings, engine and forms in shared fields, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own temporary folder and
''' settings file, fresh settings and reset runtime data, and Dispose cleans up after it.
''' </summary>
Public Class FraggerTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" form (32 hex digits, no hyphens) keeps each test's folder apart from every
    ''' other test and run.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "fragger-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The tests set FragmentationDrive to folder and then look for the engine's files in this
    ''' subfolder.
    ''' </summary>
    Private ReadOnly fraggerFolder As String = Path.Combine(folder, "!FRAGGER")

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' Points the settings file away from the user's own Fragger.xml.
        Locations.File.Settings = Path.Combine(folder, "Fragger.xml")
        ' Settings and runtime data live in shared fields, so each test replaces them before it
        ' touches anything.
        Settings.Main = New SettingsClass()
        RuntimeData.Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that fails while the engine runs would otherwise leave workers writing into the
        ' folder that is about to be deleted.
        If Engine.IsRunning Then Engine.Stop()
        ' A worker may finish one more write after Stop returns.
        Thread.Sleep(300)
        If Common.Forms.Main IsNot Nothing Then Common.Forms.Main.Dispose()
        Common.Forms.Main = Nothing
        ' The recursive delete also removes the settings file and the !FRAGGER folder.
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Creates and shows the main form as the start does, which loads and displays the settings.
    ''' </summary>
    Private Function OpenMain() As Fragger.Forms.Main
        ' The field is set before Show, in the same order as Program.Main.
        Common.Forms.Main = New Fragger.Forms.Main()
        Common.Forms.Main.Show()
        Return Common.Forms.Main
    End Function

    ''' <summary>
    ''' Polls every 20 ms for up to 20 seconds. The final assert checks the condition once more, so
    ''' a timeout fails the test.
    ''' </summary>
    Private Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do Until condition() OrElse Date.Now > deadline
            Thread.Sleep(20)
        Loop
        Assert.True(condition())
    End Sub

    <Fact>
    Public Sub Open_ShowsTheSettingsFromFraggerXml()
        ' Only FragmentationDrive and DataType are given, and the form must show both after
        ' loading.
        File.WriteAllText(Locations.File.Settings, "<SettingsClass><User><FragmentationDrive>" & folder &
                          "</FragmentationDrive><DataType>Binary</DataType></User></SettingsClass>")

        Dim main As Fragger.Forms.Main = OpenMain()

        Assert.Equal(folder, main.txtBasicSettings_Path.Text)
        ' The index is compared with the enum value, so the list's entries must follow the order
        ' of DataType.
        Assert.Equal(CInt(DataType.Binary), main.cboFileDataType.SelectedIndex)
    End Sub

    <Fact>
    Public Sub DataType_ChoosingAnEntrySavesIt_ButFillingTheListOnLoadDoesNot()
        Dim main As Fragger.Forms.Main = OpenMain()
        ' Filling the list while the form loads must not write the settings file.
        Assert.False(File.Exists(Locations.File.Settings))

        ' Setting the index as a user would must update the setting and save it to Fragger.xml.
        main.cboFileDataType.SelectedIndex = DataType.AsciiHighlyCompressible

        Assert.Equal(DataType.AsciiHighlyCompressible, Settings.Main.User.DataType)
        Assert.Contains("<DataType>AsciiHighlyCompressible</DataType>", File.ReadAllText(Locations.File.Settings))
    End Sub

    <Fact>
    Public Sub StartAndStop_WritesFilesUnderFraggerAndCountsThem()
        Settings.Main.User.FragmentationDrive = folder
        Dim main As Fragger.Forms.Main = OpenMain()

        ' The first click starts the engine. The wait needs more than 10 counted files and at
        ' least one file on disk.
        main.cmdStartStop.PerformClick()
        WaitFor(Function() RuntimeData.FilesCreated > 10 AndAlso Directory.GetFiles(fraggerFolder).Length > 0)
        Assert.True(Engine.IsRunning)
        Assert.Equal("Stop", main.cmdStartStop.Text)
        Assert.False(main.cmdClean.Enabled)

        main.cmdStartStop.PerformClick()
        ' The flag is already false when the second click returns, and the controls are enabled
        ' again.
        Assert.False(Engine.IsRunning)
        Assert.Equal("Start", main.cmdStartStop.Text)
        Assert.True(main.cmdClean.Enabled)
        Assert.True(main.cboFileDataType.Enabled)
        ' Each of the two workers may still count the write it was making when Stop came.
        Assert.InRange(RuntimeData.FilesCreated, 0, 2)
    End Sub

    ''' <summary>
    ''' Writes 1.txt to count.txt, each holding one space.
    ''' </summary>
    Private Sub MakeFiles(ByVal count As Integer)
        Directory.CreateDirectory(fraggerFolder)
        For i As Integer = 1 To count
            File.WriteAllText(Path.Combine(fraggerFolder, i & ".txt"), " ")
        Next
    End Sub

    <Fact>
    Public Sub Clean_PartialRemovesItsShareAndKeepsTheFolder_FullRemovesAll()
        Settings.Main.User.FragmentationDrive = folder
        Common.Forms.Clean = New Fragger.Forms.Clean()

        ' Each share starts from 101 files. Quarter leaves 101 - 100 \ 4 = 76 files, Third leaves
        ' 68 and Half leaves 51. The folder is deleted after each round.
        For Each share As KeyValuePair(Of CleanPartialType, Integer) In New Dictionary(Of CleanPartialType, Integer) From {
                {CleanPartialType.Quarter, 4}, {CleanPartialType.Third, 3}, {CleanPartialType.Half, 2}}
            MakeFiles(101)
            Engine.Clean(CleanType.PartialClean, share.Key)
            Assert.Equal(101 - 100 \ share.Value, Directory.GetFiles(fraggerFolder).Length)
            Directory.Delete(fraggerFolder, True)
        Next

        MakeFiles(101)
        Engine.Clean(CleanType.FullClean)
        Assert.False(Directory.Exists(fraggerFolder))

        ' With no folder at all, the clean says there are no files instead of failing.
        Dim shown As String = Nothing
        ' The clean with no folder shows a modal box that blocks this thread. This WinForms timer
        ' still ticks inside that modal loop, records each modal form's caption and closes it.
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                        shown = box.Text
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Engine.Clean(CleanType.FullClean)
        closer.Dispose()
        Assert.Equal("Clean", shown)
    End Sub

    <Fact>
    Public Sub Engine_WritesOnlyTheCharactersOfEachDataType()
        Settings.Main.User.FragmentationDrive = folder
        ' Allowed character codes for each data type. Carriage returns and line feeds are removed
        ' first, so line breaks pass for every type.
        Dim allowed As New Dictionary(Of DataType, Func(Of Integer, Boolean)) From {
            {DataType.Binary, Function(c) c >= 1 AndAlso c <= 30},
            {DataType.AsciiHighlyCompressible, Function(c) c = 32 OrElse c = 33},
            {DataType.AsciiUltraCompressible, Function(c) c = 32}}

        For Each kind As DataType In allowed.Keys
            Settings.Main.User.DataType = kind
            ' Initialise must succeed before Start. The pause after Stop lets a last write finish
            ' before the files are read.
            Assert.True(Engine.Initialise())
            Engine.Start()
            WaitFor(Function() RuntimeData.FilesCreated > 20)
            Engine.Stop()
            Thread.Sleep(300)

            For Each name As String In Directory.GetFiles(fraggerFolder)
                For Each c As Char In File.ReadAllText(name).Replace(vbCr, "").Replace(vbLf, "")
                    Assert.True(allowed(kind)(AscW(c)), kind.ToString() & " wrote code " & AscW(c))
                Next
            Next
            Directory.Delete(fraggerFolder, True)
            ' The counters are reset so the next kind's wait counts only its own files.
            RuntimeData.Reset()
        Next
    End Sub

    <Fact>
    Public Sub Statistics_ShowKilobytesUpToAndAt1024_MegabytesAbove()
        Dim main As Fragger.Forms.Main = OpenMain()
        ' The invariant culture fixes the thousands separator as a comma.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        ' OnTick is protected. Calling it through reflection runs the Tick handler at once instead
        ' of waiting for the interval.
        Dim onTick As MethodInfo = GetType(System.Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance)

        ' 1024 KB still shows as kilobytes. 1025 KB shows as "1 MB", so megabytes are shown as
        ' whole numbers. 5242880 is 5 × 1024 × 1024.
        For Each expected As KeyValuePair(Of Long, String) In New Dictionary(Of Long, String) From {
                {512L * 1024, "512 KB"}, {1024L * 1024, "1,024 KB"}, {1025L * 1024, "1 MB"}, {5242880L, "5 MB"}}
            RuntimeData.DataWritten = expected.Key
            onTick.Invoke(main.tmrStatistics, {EventArgs.Empty})
            Assert.Equal(expected.Value, main.labDataWritten.Text)
        Next
    End Sub

    <Fact>
    Public Sub Settings_KeepTheirValuesWhenFraggerXmlIsMissingOrUnreadable()
        Settings.Main.User.FragmentationDrive = folder

        ' No Fragger.xml exists yet in the fresh folder, so Load must keep the value already set.
        Settings.Load()
        Assert.Equal(folder, Settings.Main.User.FragmentationDrive)

        File.WriteAllText(Locations.File.Settings, "not settings")
        Settings.Load()
        Assert.Equal(folder, Settings.Main.User.FragmentationDrive)
    End Sub
End Class
