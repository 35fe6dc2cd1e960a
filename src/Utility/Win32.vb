#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

#End Region

Namespace Utility

    ''' <summary>
    ''' Friend wrapper that opens files through the kernel32 CreateFile call rather than the
    ''' FileStream path constructor, so the access and sharing flags reach the operating system
    ''' directly. All members are Shared and the class keeps no state.
    ''' </summary>
    Friend Class Win32

#Region " Public Methods "

        ''' <summary>
        ''' Creates the file stream.
        ''' </summary>
        ''' <param name="path">The path.</param>
        ''' <param name="access">The access.</param>
        ''' <param name="mode">The mode.</param>
        ''' <param name="share">The share.</param>
        ''' <returns>FileStream.</returns>
        Friend Shared Function CreateFileStream(path As String,
                                                access As FileAccess,
                                                mode As FileMode,
                                                share As FileShare) As FileStream

            Dim append As Boolean = (mode = IO.FileMode.Append)
            If append Then
                mode = IO.FileMode.OpenOrCreate
            End If

            ' FileMode values CreateNew, Create, Open, OpenOrCreate and Truncate carry the same
            ' numbers as the creation dispositions CREATE_NEW, CREATE_ALWAYS, OPEN_EXISTING,
            ' OPEN_ALWAYS and TRUNCATE_EXISTING (1 to 5), so the cast keeps the requested mode and
            ' only Create and Truncate cut an existing file to zero length. FileShare values None,
            ' Read, Write, ReadWrite and Delete carry the same numbers as the FILE_SHARE flags
            ' (0, 1, 2, 3, 4), so the cast passes them through unchanged. A null security pointer
            ' gives a handle that child processes cannot inherit, with the default security
            ' descriptor.
            ' FILE_ATTRIBUTE_NORMAL is passed by itself because it is only valid when used alone.
            ' The declaration uses CharSet.Auto, so the wide CreateFileW entry point is bound and
            ' the path is marshalled as Unicode.
            Dim hfile As IntPtr =
                CreateFile(path,
                           CType(access, EFileAccess),
                           CType(share, EFileShare),
                           IntPtr.Zero,
                           CType(mode, ECreationDisposition),
                           EFileAttributes.FILE_ATTRIBUTE_NORMAL,
                           IntPtr.Zero)

            ' Passing True makes the SafeFileHandle own the raw handle and close it when disposed
            ' or finalized, so the handle is not leaked if a later step throws. On failure
            ' CreateFile returns INVALID_HANDLE_VALUE (-1), which IsInvalid reports.
            Dim sfh As SafeFileHandle =
                New SafeFileHandle(hfile, True)

            ' This check has to follow CreateFile directly. SetLastError:=True on the declaration
            ' saves that call's error code, and another interop call in between could replace it.
            If sfh.IsInvalid Then
                ' The saved Win32 error is turned into an HRESULT and thrown as a matching
                ' exception, for example a missing file as FileNotFoundException. For a failure
                ' code this call does not return.
                Marshal.ThrowExceptionForHR(Marshal.GetHRForLastWin32Error())
                Return Nothing
            End If

            ' The stream takes over the handle, so disposing the stream closes the file. This
            ' overload creates a synchronous stream with the default buffer size, which matches a
            ' handle opened without FILE_FLAG_OVERLAPPED.
            Dim fs As FileStream =
                New FileStream(sfh, access)

            ' Append writes after the existing data, as FileMode.Append does.
            If append Then fs.Seek(0, SeekOrigin.End)

            ' The caller owns the returned stream and must dispose it to release the file and its
            ' sharing lock.
            Return fs

        End Function

#End Region

#Region " P/Invokes "

        ''' <summary>
        ''' The CreateFile function creates or opens a file, file stream, or directory.
        ''' </summary>
        ''' <param name="lpFileName">A pointer to a null-terminated string that specifies the name of an object to be created or opened.</param>
        ''' <param name="dwDesiredAccess">The requested access to the file or file stream.</param>
        ''' <param name="dwShareMode">The requested sharing mode of the file or file stream.</param>
        ''' <param name="lpSecurityAttributes">A pointer to a SECURITY_ATTRIBUTES structure that determines whether or not the returned handle can be inherited by child processes.</param>
        ''' <param name="dwCreationDisposition">An action to take on a file or device that exists or does not exist.</param>
        ''' <param name="dwFlagsAndAttributes">The file or device attributes and flags.</param>
        ''' <param name="hTemplateFile">A valid handle to a template file with the GENERIC_READ access right.</param>
        ''' <returns>System.IntPtr.</returns>
        <DllImport("kernel32.dll",
                   EntryPoint:="CreateFile",
                   SetLastError:=True,
                   CharSet:=CharSet.Auto)>
        Private Shared Function CreateFile(lpFileName As String,
                                           dwDesiredAccess As EFileAccess,
                                           dwShareMode As EFileShare,
                                           lpSecurityAttributes As IntPtr,
                                           dwCreationDisposition As ECreationDisposition,
                                           dwFlagsAndAttributes As EFileAttributes,
                                           hTemplateFile As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' The structure for STORAGE_DEVICE_NUMBER.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)>
        Friend Structure STORAGE_DEVICE_NUMBER

#Region " Public Fields "

            ''' <summary>
            ''' The device type
            ''' </summary>
            Friend DeviceType As Integer

            ''' <summary>
            ''' The device number
            ''' </summary>
            Friend DeviceNumber As Integer

            ''' <summary>
            ''' The device partition
            ''' </summary>
            Friend PartitionNumber As Integer

#End Region

        End Structure

#End Region

#Region " Pinvoke Enumerations "

        ''' <summary>
        ''' This value can be any combination of the following values.
        ''' </summary>
        Friend Enum EFileAccess As Integer

#Region " Public Fields "

            ''' <summary>
            ''' The right to delete the object.
            ''' </summary>
            [DELETE] = &H10000

            ''' <summary>
            ''' The right to read the information in the object's security descriptor, not including the information in the SACL.
            ''' <para></para>
            ''' To read or write the SACL, you must request the ACCESS_SYSTEM_SECURITY access right.
            ''' </summary>
            READ_CONTROL = &H20000

            ''' <summary>
            ''' The right to modify the DACL in the object's security descriptor.
            ''' </summary>
            WRITE_DAC = &H40000

            ''' <summary>
            ''' The right to change the owner in the object's security descriptor.
            ''' </summary>
            WRITE_OWNER = &H80000

            ''' <summary>
            ''' The right to use the object for synchronization. 
            ''' <para></para>
            ''' This enables a thread to wait until the object is in the signaled state. 
            ''' <para></para>
            ''' Some object types do not support this access right.
            ''' </summary>
            SYNCHRONIZE = &H100000

            ''' <summary>
            ''' Combines DELETE, READ_CONTROL, WRITE_DAC, WRITE_OWNER access.
            ''' </summary>
            STANDARD_RIGHTS_REQUIRED = &HF0000

            ''' <summary>
            ''' Includes READ_CONTROL, which is the right to read the information in the object's security descriptor, not including the information in the SACL. 
            ''' <para></para>
            ''' To read or write the SACL, you must request the ACCESS_SYSTEM_SECURITY access right.
            ''' <para></para>
            ''' Same as READ_CONTROL.
            ''' </summary>
            STANDARD_RIGHTS_READ = &H20000

            ''' <summary>
            ''' Includes READ_CONTROL.
            ''' <para></para>
            ''' Same as READ_CONTROL.
            ''' </summary>
            STANDARD_RIGHTS_WRITE = &H20000

            ''' <summary>
            ''' Includes READ_CONTROL.
            ''' <para></para>
            ''' Same as READ_CONTROL.
            ''' </summary>
            STANDARD_RIGHTS_EXECUTE = &H20000

            ''' <summary>
            ''' Combines DELETE, READ_CONTROL, WRITE_DAC, WRITE_OWNER, and SYNCHRONIZE access.
            ''' </summary>
            STANDARD_RIGHTS_ALL = &H1F0000

            ''' <summary>
            ''' Specific rights
            ''' </summary>
            SPECIFIC_RIGHTS_ALL = &HFFFF

            ''' <summary>
            ''' Access to the system security identifier (SACL).
            ''' </summary>
            ACCESS_SYSTEM_SECURITY = &H1000000

            ''' <summary>
            ''' Reserved
            ''' </summary>
            MAXIMUM_ALLOWED = &H2000000

            ''' <summary>
            ''' Specifies read access to the file. Data can be read from the file and the file pointer can be moved.
            ''' </summary>
            GENERIC_READ = &H80000000

            ''' <summary>
            ''' Specifies write access to the file or device.
            ''' <para></para>
            ''' Data can be written to the file and the file pointer can be moved.
            ''' <para></para>
            ''' Data can be written beyond the end of the file.
            ''' </summary>
            GENERIC_WRITE = &H40000000

            ''' <summary>
            ''' Reserved
            ''' </summary>
            GENERIC_EXECUTE = &H20000000

            ''' <summary>
            ''' Reserved
            ''' </summary>
            GENERIC_ALL = &H10000000

#End Region

        End Enum

        ''' <summary>
        ''' The file or device attributes and flags.
        ''' </summary>
        Friend Enum EFileAttributes As Integer

#Region " Public Fields "

            ''' <summary>
            ''' A file that is read-only.
            ''' <para></para>
            ''' Applications can read the file, but cannot write to or delete it.
            ''' </summary>
            FILE_ATTRIBUTE_READONLY = 1

            ''' <summary>
            ''' The file is hidden and should not be included in an ordinary directory listing.
            ''' </summary>
            FILE_ATTRIBUTE_HIDDEN = 2

            ''' <summary>
            ''' A file that is part of the operating system or is used exclusively by it.
            ''' </summary>
            FILE_ATTRIBUTE_SYSTEM = 4

            ''' <summary>
            ''' The handle identifies a directory.
            ''' </summary>
            FILE_ATTRIBUTE_DIRECTORY = 16

            ''' <summary>
            ''' A file that should be archived.
            ''' <para></para>
            ''' Applications use this attribute to mark files for backup or removal.
            ''' </summary>
            FILE_ATTRIBUTE_ARCHIVE = 32

            ''' <summary>
            ''' Reserved.
            ''' </summary>
            FILE_ATTRIBUTE_DEVICE = 64

            ''' <summary>
            ''' A file that does not have other attributes set.
            ''' <para></para>
            ''' This attribute is valid only when used alone.
            ''' </summary>
            FILE_ATTRIBUTE_NORMAL = 128

            ''' <summary>
            ''' A file that is being used for temporary storage.
            ''' <para></para>
            ''' File systems avoid writing data back to mass storage if sufficient cache memory is available, because typically, an application deletes a temporary file after the handle is closed.
            ''' <para></para>
            ''' In that scenario, the system can entirely avoid writing the data. 
            ''' <para></para>
            ''' Otherwise, the data is written after the handle is closed.
            ''' </summary>
            FILE_ATTRIBUTE_TEMPORARY = 256

            ''' <summary>
            ''' Not supported
            ''' </summary>
            FILE_ATTRIBUTE_SPARSE_FILE = 512

            ''' <summary>
            ''' Not supported
            ''' </summary>
            FILE_ATTRIBUTE_REPARSE_POINT = 1024

            ''' <summary>
            ''' Not supported
            ''' </summary>
            FILE_ATTRIBUTE_COMPRESSED = 2048

            ''' <summary>
            ''' The data of a file is not immediately available.
            ''' <para></para>
            ''' Indicates that the file data is physically moved to offline storage.
            ''' <para></para>
            ''' </summary>
            FILE_ATTRIBUTE_OFFLINE = 4096

            ''' <summary>
            ''' The file or directory is not to be indexed by the content indexing service.
            ''' </summary>
            FILE_ATTRIBUTE_NOT_CONTENT_INDEXED = 8192

            ''' <summary>
            ''' A file or directory that is encrypted.
            ''' <para></para>
            ''' For a file, all data streams in the file are encrypted.
            ''' <para></para>
            ''' For a directory, encryption is the default for newly created files and subdirectories.
            ''' </summary>
            FILE_ATTRIBUTE_ENCRYPTED = 16384

            ''' <summary>
            ''' Not supported
            ''' </summary>
            FILE_ATTRIBUTE_VIRTUAL = 65536

#End Region

        End Enum

        ''' <summary>
        ''' The requested sharing mode.
        ''' </summary>
        Friend Enum EFileShare As Integer

#Region " Public Fields "

            ''' <summary>
            ''' Prevents other processes from opening a file or device if they request delete, read, or write access.
            ''' </summary>
            FILE_SHARE_NONE = &H0

            ''' <summary>
            ''' Enables subsequent open operations on a file or device to request read access.
            ''' <para></para>
            ''' Otherwise, other processes cannot open the file or device if they request read access.
            ''' <para></para>
            ''' If this flag is not specified, but the file or device has been opened for read access, the function fails.
            ''' </summary>
            FILE_SHARE_READ = &H1

            ''' <summary>
            ''' Enables subsequent open operations on a file or device to request write access.
            ''' <para></para>
            ''' Otherwise, other processes cannot open the file or device if they request write access.
            ''' <para></para>
            ''' If this flag is not specified, but the file or device has been opened for write access or has a file mapping with write access, the function fails.
            ''' </summary>
            FILE_SHARE_WRITE = &H2

            ''' <summary>
            ''' Enables subsequent open operations on a file or device to request delete access.
            ''' <para></para>
            ''' Otherwise, other processes cannot open the file or device if they request delete access.
            ''' <para></para>
            ''' If this flag is not specified, but the file or device has been opened for delete access, the function fails.
            ''' </summary>
            FILE_SHARE_DELETE = &H4

#End Region

        End Enum


        ''' <summary>
        ''' An action to take on a file that exists or does not exist.
        ''' </summary>
        Friend Enum ECreationDisposition As Integer

#Region " Public Fields "

            ''' <summary>
            ''' Creates a new file. 
            ''' <para></para>
            ''' The function fails if the specified file already exists.
            ''' </summary>
            CREATE_NEW = 1

            ''' <summary>
            ''' Creates a new file, always. 
            ''' <para></para>
            ''' If the specified file exists and is writable, the function overwrites the file. 
            ''' <para></para>
            ''' If the specified file exists and is not writable, the function fails.
            ''' </summary>
            CREATE_ALWAYS = 2

            ''' <summary>
            ''' Opens a file. 
            ''' <para></para>
            ''' The function fails if the file does not exist.
            ''' </summary>
            OPEN_EXISTING = 3

            ''' <summary>
            ''' Opens a file, always. 
            ''' <para></para>
            ''' If the specified file exists, the function succeeds.
            ''' <para></para>
            ''' If the specified file does not exist and is a valid path, a new file is created.
            ''' </summary>
            OPEN_ALWAYS = 4

            ''' <summary>
            ''' Opens a file and truncates it so that its size is zero bytes. 
            ''' <para></para>
            ''' The calling process must open the file with at least GENERIC_WRITE access. 
            ''' <para></para>
            ''' The function fails if the file does not exist.
            ''' </summary>
            TRUNCATE_EXISTING = 5

#End Region

        End Enum

#End Region

    End Class

End Namespace
