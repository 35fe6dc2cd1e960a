' Fills a folder named !FRAGGER on the chosen drive with many small text files that are appended
' to in random order, and later deletes them. Start launches two background threads that each run
' doFrag with their own DoFragParameters. Each doFrag thread builds a line of data per iteration,
' appends it to the next name in its lookup table, and rebuilds the table once it is used up. The
' threads loop until Stop sets the shared Quit flag, and they update the RuntimeData counters
' through Interlocked calls. Initialise creates the folder, and Clean removes all of its files or
' a random share of them while reporting progress on the Clean form.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports BiQubic.Suite.Controls
Imports Fragger.Common
Imports Fragger.Enumerations
Imports Fragger.Utility

Namespace Core
Public Class Engine

    Private Shared threadDoFrag1 As Thread
    Private Shared threadDoFrag2 As Thread
    Private Shared threadDoFrag3 As Thread
    Private Shared threadDoFrag4 As Thread

    ''' <summary>
    ''' These lists are passed to DoFragParameters; when one is Nothing, GenerateNewLookupTable
    ''' allocates a new list that the parameters object holds.
    ''' </summary>
    Private Shared threadFilenames1 As List(Of String)
    Private Shared threadFilenames2 As List(Of String)
    Private Shared threadFilenames3 As List(Of String)
    Private Shared threadFilenames4 As List(Of String)

    ''' <summary>
    ''' Each doFrag loop polls this flag at the top of every iteration; Start clears it and Stop
    ''' sets it.
    ''' </summary>
    Private Shared Quit As Boolean
    ''' <summary>
    ''' Number of paths generated per lookup table, which is also the initial capacity of a new
    ''' table.
    ''' </summary>
    Private Shared TotalFilenamesPerLUT As Integer = 500000   ' In number of filenames

    ''' <summary>
    ''' Set by Start once both threads are launched and cleared by Stop, without regard to whether
    ''' the threads have actually exited.
    ''' </summary>
    Public Shared IsRunning As Boolean

    ''' <summary>
    ''' Every DoFragParameters instance shares this generator, so table generation locks on it.
    ''' </summary>
    Private Shared Rnd As New Random()

#Region " Main Fragmentation Routines "
    ''' <summary>
    ''' Both threads are background threads, so they do not keep the process alive. Their start
    ''' numbers keep their file names in separate ranges, except under AsciiFileCountBias.
    ''' </summary>
    Friend Shared Sub Start()
        Quit = False

        ' Start number 0 leaves the upper bound at 500, so thread 1 writes to 0.txt through
        ' 499.txt.
        Dim dfp As New DoFragParameters(threadFilenames1, Settings.Main.User.FragmentationDrive, 0)
        dfp.GenerateNewLookupTable()
        threadDoFrag1 = New Thread(AddressOf doFrag)
        threadDoFrag1.Name = "Fragmentation Thread #1"
        threadDoFrag1.IsBackground = True
        threadDoFrag1.Start(dfp)

        ' Start number 100000 doubles to an exclusive bound of 200000, which gives names
        ' 100000.txt through 199999.txt.
        dfp = New DoFragParameters(threadFilenames2, Settings.Main.User.FragmentationDrive, 100000)
        dfp.GenerateNewLookupTable()
        threadDoFrag2 = New Thread(AddressOf doFrag)
        threadDoFrag2.Name = "Fragmentation Thread #2"
        threadDoFrag2.IsBackground = True
        threadDoFrag2.Start(dfp)

        IsRunning = True
    End Sub

    ''' <summary>
    ''' Stop only raises the flag and does not wait. Each thread finishes its current write before
    ''' it sees Quit.
    ''' </summary>
    Public Shared Sub [Stop]()
        IsRunning = False
        Quit = True
    End Sub

    ''' <summary>
    ''' Cleans the fragmentation path.
    ''' </summary>
    ''' <param name="cleanType">Type of the clean.</param>
    Public Shared Sub Clean(ByVal cleanType As CleanType, Optional ByVal numberOfPartialFilesToClean As CleanPartialType = CleanPartialType.Quarter)
        ' Only files directly inside !FRAGGER are listed. A missing folder yields an empty array,
        ' so the method shows a message and returns.
        Dim path As String = System.IO.Path.Combine(Settings.Main.User.FragmentationDrive, "!FRAGGER")
        Dim files() As String = If(Directory.Exists(path), Directory.GetFiles(path), New String() {})
        Dim rnd As New Random()
        Dim filename As String = ""
        Dim currentAttempt As Integer = 0

        If files.Length = 0 Then
            MessageBox.Show("There are no Fragger files on the specified drive. Aborting.", "Clean", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Five files is the minimum for a partial clean, which keeps max at 1 or more; for
        ' example, 5 files with Quarter gives (5 - 1) \ 4 = 1.
        If cleanType = Fragger.Enumerations.CleanType.PartialClean AndAlso files.Length < 5 Then
            MessageBox.Show("Not enough files available for a Partial clean. Aborting.", "Clean", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Adjust the number of partial files/directories to clean
        Dim DivisionFactor As Integer = 3

        Select Case numberOfPartialFilesToClean
            Case CleanPartialType.Quarter : DivisionFactor = 4
            Case CleanPartialType.Third : DivisionFactor = 3
            Case CleanPartialType.Half : DivisionFactor = 2
        End Select

        ' Integer division is applied to one less than the file count, so 101 files with Third
        ' gives 100 \ 3 = 33. A full clean replaces this with the whole count.
        Dim max As Integer = (files.Length - 1) \ DivisionFactor
        Dim cleaned As Integer = 0
        currentAttempt = 0

        If cleanType = Fragger.Enumerations.CleanType.FullClean Then max = files.Length

        ' Value maximums
        Common.Forms.Clean.prgProgress.Value = 0
        Common.Forms.Clean.prgProgress.Maximum = max

        If cleanType = Fragger.Enumerations.CleanType.PartialClean Then
            ' Picks are random with replacement, so an already deleted name can come up again;
            ' File.Exists then skips it without counting it.
            While cleaned < max
                filename = files(rnd.Next(0, files.Length))
                If File.Exists(filename) Then
                    Try
                        File.Delete(filename)
                        Common.Forms.Clean.prgProgress.Value += 1
                        cleaned += 1
                    Catch ex As Exception
                    End Try
                End If

                ' Check for a subroutine deadlock
                If currentAttempt > cleaned * 2 Then
                    ' The loop ends once the attempts exceed twice the number of deletions; with
                    ' cleaned at 3, it stops when currentAttempt reaches 7, so a partial clean can
                    ' delete fewer than max.
                    cleaned = max + 1
                    Console.WriteLine("Deadlock exit.")
                End If
                currentAttempt += 1
            End While
        Else
            ' A full clean tries each listed file once, and failed deletions neither stop the loop
            ' nor advance the progress bar.
            For Each filename In files
                Try
                    File.Delete(filename)
                    Common.Forms.Clean.prgProgress.Value += 1
                Catch ex As Exception
                End Try
            Next filename
        End If

        BiQubic.Suite.FileSystem.Path.Delete(path)
    End Sub
    ''' <summary>
    ''' Returns True when !FRAGGER exists or is created, and False after showing an error if
    ''' creation fails. doFrag writes into this folder and catches any write error without notice.
    ''' </summary>
    Public Shared Function Initialise() As Boolean
        Dim path As String = System.IO.Path.Combine(Settings.Main.User.FragmentationDrive, "!FRAGGER")

        If IO.Directory.Exists(path) = False Then
            Try
                IO.Directory.CreateDirectory(path)
            Catch ex As Exception
                MessageBox.Show("There was an error while trying to create a directory to contain" & vbCrLf &
                                "the fragmented files on the " & Settings.Main.User.FragmentationDrive & " drive. Please make sure you and this" & vbCrLf &
                                "application have write permission on the drive before proceeding.", "Initialisation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End If

        ' Everything seems fine, set up complete
        Return True
    End Function

    ''' <summary>
    ''' Each iteration reopens the file at the current table index and appends one line, so files
    ''' grow in small interleaved pieces.
    ''' </summary>
    Private Shared Sub doFrag(ByVal pars As DoFragParameters)
        ' Seeding from the thread's hash code gives each thread its own generator, which needs no
        ' lock.
        Dim rnd As New Random(System.Threading.Thread.CurrentThread.GetHashCode())
        Dim sb As New StringBuilder()
        Dim currentFilenumber As Integer
        ' The loop never changes this value under AsciiFileCountBias, so DataWritten gains 4 per
        ' line in that mode.
        Dim limit As Integer = 4
        Dim lower, upper As Integer

        lower = 32
        upper = 255

        ' Random.Next excludes its upper bound, so Binary yields character codes 1 to 30 and
        ' AsciiHighlyCompressible yields 32 or 33.
        Select Case Settings.Main.User.DataType
            Case DataType.Binary : lower = 1 : upper = 31
            Case DataType.AsciiBinaryMix : lower = 1 : upper = 255
            Case DataType.AsciiHighlyCompressible : lower = 32 : upper = 34
            Case DataType.AsciiUltraCompressible, DataType.AsciiFileCountBias : lower = 32 : upper = 32
        End Select

        ' AsciiFileCountBias writes the same single space every time, so the builder is filled
        ' once here and never cleared.
        If Settings.Main.User.DataType = DataType.AsciiFileCountBias Then
            sb.Capacity = 1
            sb.Append(" ")
        End If

        Do While Quit = False
            If Settings.Main.User.DataType <> DataType.AsciiFileCountBias Then
                sb.Length = 0
                ' With the default settings of 2 and 256, limit falls between 2 and 255.
                limit = rnd.Next(Settings.Main.User.LowerFilesize, Settings.Main.User.UpperFilesize)

                If Settings.Main.User.DataType <> DataType.AsciiUltraCompressible Then
                    Dim i As Integer
                    ' The loop runs from 0 to limit inclusive, so it appends limit + 1 characters.
                    For i = 0 To limit
                        sb.Append(Chr(rnd.Next(lower, upper)))
                    Next
                Else
                    sb.Append(" "c, limit)
                End If
            End If

            Try
                ' The file is opened in append mode, so a name that is picked again gains another
                ' line in its existing file.
                Using sw As New StreamWriter(pars.LookupTable(currentFilenumber), True)
                    sw.WriteLine(sb.ToString())
                End Using

                ' Counts each successful line write, including appends to a file that already
                ' existed.
                Interlocked.Increment(RuntimeData.FilesCreated)
            Catch ex As IOException
            Catch ex As Exception
            End Try

            ' This addition sits outside the Try, so it runs whether or not the write succeeded,
            ' and it does not count the newline.
            Interlocked.Add(RuntimeData.DataWritten, limit)

            ' Index 0 is used only on the very first pass: after the last entry the table is
            ' rebuilt, the index is reset to 0 and then incremented to 1.
            If currentFilenumber >= pars.LookupTable.Count - 1 Then
                pars.GenerateNewLookupTable()
                currentFilenumber = 0
            End If

            currentFilenumber += 1
        Loop
    End Sub
    ''' <summary>
    ''' Returns without writing when Win32.CreateFileStream gives Nothing; disposing the
    ''' StreamWriter also closes the stream.
    ''' </summary>
    Private Shared Sub FragmentMetadata(ByVal fileName As String, ByVal data As String)
        Dim fs As FileStream = Win32.CreateFileStream(fileName, FileAccess.Write, FileMode.OpenOrCreate, FileShare.Write)

        If fs Is Nothing Then
            Return
        End If

        Using sw As New StreamWriter(fs)
            sw.WriteLine(data)
        End Using
    End Sub

    ''' <summary>
    ''' Holds one thread's state: the file-name table it walks and the start number that bounds its
    ''' names.
    ''' </summary>
    Private Class DoFragParameters
        Friend Property Path As String
        Friend Property StartFileNumber As Integer
        Friend Property LookupTable As List(Of String)

        Public Sub New(ByVal lookupTable As List(Of String), ByVal drive As String, ByVal startFileNumber As Integer)
            Me.Path = System.IO.Path.Combine(drive, "!FRAGGER")
            Me.StartFileNumber = startFileNumber
            Me.LookupTable = lookupTable
        End Sub

        ''' <summary>
        ''' Refills the table in place with TotalFilenamesPerLUT random paths under !FRAGGER on the
        ''' configured drive.
        ''' </summary>
        Friend Sub GenerateNewLookupTable()
            Dim path As String = System.IO.Path.Combine(Settings.Main.User.FragmentationDrive, "!FRAGGER")
            Dim upperFileNumber As Integer = 500

            If Me.LookupTable Is Nothing Then
                Me.LookupTable = New List(Of String)(TotalFilenamesPerLUT)
            Else
                Me.LookupTable.Clear()
            End If

            ' Choose the upper file number depending on the type of data being written
            If Settings.Main.User.DataType = DataType.AsciiFileCountBias Then
                ' This spreads names from the start number up to 2147483641, so repeats are rare
                ' and most lines land in a new file.
                upperFileNumber = 2147483642
            Else
                If Me.StartFileNumber > 0 Then
                    ' Doubling gives a nonzero start a range as wide as the start number itself;
                    ' for example, 100000 covers 100000 to 199999.
                    upperFileNumber = (Me.StartFileNumber + Me.StartFileNumber)
                End If
            End If

            ' Both threads can rebuild their tables at the same time through the shared Rnd, and
            ' Random is not thread-safe, hence the lock.
            SyncLock Rnd
                For i As Integer = 1 To TotalFilenamesPerLUT
                    LookupTable.Add(System.IO.Path.Combine(path, Rnd.Next(Me.StartFileNumber, upperFileNumber) & ".txt"))
                Next
            End SyncLock
        End Sub
    End Class
#End Region

End Class
End Namespace
