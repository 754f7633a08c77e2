' Stand-in for the Windows Scripting runtime (FileSystemObject), doing its work over System.IO.
' Paths keep the form they were given and children are joined with "\", as on Windows; under
' Mono, MONO_IOMAP=all maps them. Drives lists the USB device stand-in's drive.
Imports System.Collections
Imports System.IO

Namespace Scripting

    Friend Module PathParts
        ''' <summary>Where the last "\" or "/" of a path stands: the name follows it.</summary>
        Function LastSeparator(ByVal FullPath As String) As Integer
            Return FullPath.LastIndexOfAny({"\"c, "/"c})
        End Function
    End Module

    Public Class FileSystemObject
        Public Function GetFolder(ByVal FolderPath As String) As Folder
            If Not Directory.Exists(FolderPath) Then Throw New DirectoryNotFoundException("Path not found: " & FolderPath)
            Return New Folder(FolderPath)
        End Function

        Public Function GetFile(ByVal FilePath As String) As File
            If Not IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(FilePath)
        End Function

        Public ReadOnly Property Drives As ArrayList
            Get
                Dim list As New ArrayList()
                Dim device As UsbDevice = UsbDevice.Current()
                If device IsNot Nothing Then list.Add(New Drive(device))
                Return list
            End Get
        End Property
    End Class

    Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    Public Class Folder
        Private ReadOnly FolderPath As String

        Friend Sub New(ByVal FolderPath As String)
            Me.FolderPath = If(FolderPath.Length > 3, FolderPath.TrimEnd("\"c, "/"c), FolderPath)
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return FolderPath
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return FolderPath.Substring(LastSeparator(FolderPath) + 1)
            End Get
        End Property

        ''' <summary>All the bytes of the files below this folder.</summary>
        Public ReadOnly Property Size As Long
            Get
                Dim total As Long = 0
                For Each f As File In Files
                    total += f.Size
                Next
                For Each d As Folder In SubFolders
                    total += d.Size
                Next
                Return total
            End Get
        End Property

        Public ReadOnly Property Files As ICollection
            Get
                Dim list As New ArrayList()
                For Each f As String In Directory.GetFiles(FolderPath)
                    list.Add(New File(FolderPath & "\" & IO.Path.GetFileName(f)))
                Next
                Return list
            End Get
        End Property

        Public ReadOnly Property SubFolders As ICollection
            Get
                Dim list As New ArrayList()
                For Each d As String In Directory.GetDirectories(FolderPath)
                    list.Add(New Folder(FolderPath & "\" & IO.Path.GetFileName(d)))
                Next
                Return list
            End Get
        End Property
    End Class

    Public Class File
        Private ReadOnly FilePath As String

        Friend Sub New(ByVal FilePath As String)
            Me.FilePath = FilePath
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return FilePath
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return FilePath.Substring(LastSeparator(FilePath) + 1)
            End Get
        End Property

        Public ReadOnly Property Size As Long
            Get
                Return New FileInfo(FilePath).Length
            End Get
        End Property

        Public ReadOnly Property ParentFolder As Folder
            Get
                Return New Folder(FilePath.Substring(0, LastSeparator(FilePath)))
            End Get
        End Property

        Public ReadOnly Property DateLastModified As Date
            Get
                Return IO.File.GetLastWriteTime(FilePath)
            End Get
        End Property

        ''' <summary>The file's type as Windows names an unregistered one: "MP3 File".</summary>
        Public ReadOnly Property Type As String
            Get
                ' Unlike the real Type, which returns the description Windows has registered for
                ' the extension, this stub never looks one up; a name with no extension gives
                ' "File".
                Dim ext As String = IO.Path.GetExtension(Name).TrimStart("."c)
                Return If(ext = "", "File", ext.ToUpperInvariant() & " File")
            End Get
        End Property
    End Class

    Public Class Drive
        Private ReadOnly Device As UsbDevice

        Friend Sub New(ByVal Device As UsbDevice)
            Me.Device = Device
        End Sub

        Public ReadOnly Property DriveLetter As String
            Get
                Return Device.DriveLetter
            End Get
        End Property

        Public ReadOnly Property VolumeName As String
            Get
                Return Device.VolumeName
            End Get
        End Property

        Public ReadOnly Property TotalSize As Double
            Get
                ' Gives the size of the real file system that holds the device folder, not the
                ' size of the removable drive that the real TotalSize reports.
                Return Device.Disk.TotalSize
            End Get
        End Property
    End Class

End Namespace
