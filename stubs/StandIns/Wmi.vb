' Stand-in for WMI (the winmgmts: service). It answers the queries for USB hubs, disk drives,
' their partitions and logical disks from the USB device stand-in, with free space read from the
' real file system. The program's unqualified GetObject binds to this module; every call that is
' not for winmgmts: goes on to Microsoft.VisualBasic's GetObject.
Imports System.Collections
Imports System.Text.RegularExpressions

Public Module WmiMoniker
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New WmiService()
        End If
        Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
    End Function
End Module

Public Class WmiObject
    Public Property DeviceID As String
    Public Property PNPDeviceID As String
    Public Property Caption As String
    Public Property FreeSpace As Double
End Class

Public Class WmiService
    Private ReadOnly Device As UsbDevice = UsbDevice.Current()

    Public Function ExecQuery(ByVal Query As String) As ArrayList
        Dim found As New ArrayList()
        If Device Is Nothing Then Return found
        Dim disk As String = "\\.\PHYSICALDRIVE1"
        Dim partition As String = "Disk #1, Partition #0"
        Dim assoc As Match = Regex.Match(Query, "ASSOCIATORS\s+OF\s+\{(\w+)\.DeviceID='(.*)'\}\s+WHERE\s+AssocClass\s*=\s*(\w+)", RegexOptions.IgnoreCase)
        If assoc.Success Then
            Dim owner As String = assoc.Groups(2).Value
            Select Case assoc.Groups(3).Value.ToLowerInvariant()
                Case "win32_diskdrivetodiskpartition"
                    If owner = disk Then found.Add(New WmiObject With {.DeviceID = partition})
                Case "win32_logicaldisktopartition"
                    If owner = partition Then found.Add(New WmiObject With {.DeviceID = Device.DriveLetter & ":", .FreeSpace = Device.Disk.AvailableFreeSpace})
            End Select
            Return found
        End If
        Select Case Regex.Match(Query, "FROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value.ToLowerInvariant()
            Case "win32_usbhub"
                Dim id As String = "USB\VID_1B55&PID_" & Device.ProductId & "\" & Device.Serial
                found.Add(New WmiObject With {.DeviceID = id, .PNPDeviceID = id, .Caption = "USB Mass Storage Device"})
            Case "win32_diskdrive"
                found.Add(New WmiObject With {.DeviceID = disk, .Caption = Device.VolumeName & " USB Device",
                          .PNPDeviceID = "USBSTOR\DISK&VEN_READER&PROD_USB_DISK\" & Device.Serial & "&" & Device.Lun})
        End Select
        Return found
    End Function
End Class
