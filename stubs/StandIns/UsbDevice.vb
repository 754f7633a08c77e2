' Stand-in for the USB reading device: it is described by the setting SENSEMASTER_USB_DEVICE,
' "PID,Letter,Label[,Lun]" (for example "0054,E,BOOKSENSE"). Its drive is the folder named
' "<Letter>:" in the working folder, where a drive-letter path lands under Mono. With no setting,
' no device is plugged in.
Imports System.IO

Public Class UsbDevice
    Public ReadOnly ProductId As String
    Public ReadOnly DriveLetter As String
    Public ReadOnly VolumeName As String
    Public ReadOnly Lun As String

    Private Sub New(ByVal parts As String())
        ProductId = parts(0).Trim()
        DriveLetter = parts(1).Trim().TrimEnd(":"c).ToUpperInvariant()
        VolumeName = If(parts.Length > 2, parts(2).Trim(), "")
        Lun = If(parts.Length > 3, parts(3).Trim(), "0")
    End Sub

    ''' <summary>The device the setting describes, or Nothing when none is plugged in.</summary>
    Public Shared Function Current() As UsbDevice
        Dim setting As String = Environment.GetEnvironmentVariable("SENSEMASTER_USB_DEVICE")
        If String.IsNullOrWhiteSpace(setting) Then Return Nothing
        Dim parts As String() = setting.Split(","c)
        If parts.Length < 2 OrElse parts(1).Trim() = "" Then Return Nothing
        Return New UsbDevice(parts)
    End Function

    Public ReadOnly Property Root As String
        Get
            Return Path.Combine(Directory.GetCurrentDirectory(), DriveLetter & ":")
        End Get
    End Property

    ''' <summary>The real file system that holds the device folder.</summary>
    Public ReadOnly Property Disk As DriveInfo
        Get
            Return New DriveInfo(Path.GetPathRoot(Root))
        End Get
    End Property

    Public ReadOnly Property Serial As String
        Get
            Return "SM" & ProductId & DriveLetter
        End Get
    End Property
End Class
