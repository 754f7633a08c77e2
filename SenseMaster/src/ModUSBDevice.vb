' Finds a USB hub by its product ID through WMI, then locates that device's disk drives, their
' drive letters, free and total space in megabytes and their volume labels, and from those picks a
' firmware drive and an SD card drive. GetUSBHubDriveInfo is the entry point: it clears USBHub and
' USBDisk, queries Win32_USBHub, and only when a hub matches calls GetUSBDrive and then
' GetDiskInfo. SetFirmDrive and SetSDCard then read the filled slots, and SetTransferBtn enables
' buttons on several forms from LinkDevice and Main's queue. Slot 0 of USBDisk is never filled;
' slots 1 to 10 hold drives.
Imports System
Imports System.Windows.Forms

Module ModUSBDevice

    Public Structure USBHubInfo
        Public DeviceID As String
        Public PNPDeviceID As String
        Public USBID As String
    End Structure
    ''' <summary>
    ''' One slot per logical disk: DeviceID is the drive letter without its colon, the spaces are in
    ''' megabytes, and DriveFW is the last character of the physical drive's PNPDeviceID.
    ''' </summary>
    Public Structure USBDiskDrive
        Public DeviceID As String
        Public DeviceNM As String
        Public TotalSpace As Double
        Public FreeSpace As Double
        Public AbleSpace As Double
        Public DriveFW As String
    End Structure

    Public USBHub As USBHubInfo
    Public USBDisk(10) As USBDiskDrive
    Public LinkDevice As Boolean
    Public DevFind As Boolean
    Public FirmDrive As String
    Public SDCardDrv As String
    Public SDCardNM As String
    Public USBConnInfo As String
    ''' <summary>
    ''' PID is ByRef, so an empty argument comes back to the caller as "0054". With On Error Resume
    ''' Next a failed WMI call is skipped, the hub fields stay empty, and the status stays
    ''' disconnected.
    ''' </summary>
    Public Sub GetUSBHubDriveInfo(ByRef PID As String)
        On Error Resume Next

        Dim USBHubs As Object
        Dim Cmptr As String
        Dim MyObj As Object
        Dim Hub As Object
        Dim DevID As String
        LinkDevice = False
        ' Called before the search so the transfer buttons are disabled while LinkDevice is False,
        ' and again at the end with the new state.
        SetTransferBtn()
        DevFind = False
        If PID = "" Then
            PID = "0054"
        End If
        ' Like pattern: PID "0054" gives "*PID_0054*", which matches any DeviceID containing that
        ' text.
        DevID = "*PID_" & PID & "*"
        USBHub.DeviceID = ""
        USBHub.PNPDeviceID = ""
        USBHub.USBID = ""
        For Idx As Int16 = 0 To 10
            USBDisk(Idx).DeviceID = ""
            USBDisk(Idx).DeviceNM = ""
            USBDisk(Idx).FreeSpace = 0.0
            USBDisk(Idx).AbleSpace = 0.0
            USBDisk(Idx).TotalSpace = 0.0
            USBDisk(Idx).DriveFW = ""
        Next

        Cmptr = "."
        MyObj = GetObject("winmgmts:\\" & Cmptr & "\root\cimv2")
        USBHubs = MyObj.ExecQuery("Select * from Win32_USBHub")
        For Each Hub In USBHubs
            If Hub.DeviceID <> "" And Hub.DeviceID Like DevID Then
                USBHub.DeviceID = Hub.DeviceID
                If USBHub.DeviceID <> "" Then
                    USBHub.PNPDeviceID = Hub.PNPDeviceID
                    ' USBID, taken from PNPDeviceID through ExtName, is the text GetUSBDrive looks
                    ' for inside each disk drive's PNPDeviceID.
                    USBHub.USBID = ExtName(USBHub.PNPDeviceID, "\")
                    DevFind = True
                    Application.DoEvents()
                    ' Only the first matching hub is used.
                    Exit For
                End If
            End If
        Next

        ' The status defaults to disconnected and is overwritten only when a hub was found.
        USBConnInfo = Now & ": " & My.Resources.SenseMaster.STATUS_DIALOG_DISCONNECT
        If USBHub.DeviceID <> "" Then
            USBConnInfo = Now & ": " & My.Resources.SenseMaster.STATUS_DIALOG_CONNECT
            ' GetDiskInfo must follow GetUSBDrive, because it matches the drive letters that
            ' GetUSBDrive writes.
            Call GetUSBDrive()
            Call GetDiskInfo()
        End If
        SetFirmDrive()
        SetSDCard()
        SetTransferBtn()
        MyObj = Nothing
        USBHubs = Nothing
    End Sub
    ''' <summary>
    ''' Walks WMI associations from each disk drive whose PNPDeviceID contains USBHub.USBID to its
    ''' partitions and then to their logical disks. Idx is incremented for each matching physical
    ''' drive before use, so the first drive fills slot 1. Every logical disk of the same drive
    ''' writes into that same slot, so the last one enumerated remains.
    ''' </summary>
    Public Sub GetUSBDrive()
        On Error Resume Next
        LinkDevice = False
        Dim Partitions As Object
        Dim Query As String
        Dim Cmptr As String
        Dim MyObj As Object
        Dim Drives As Object
        Dim Drive As Object
        Dim LogicalDisks As Object
        Dim Partition As Object
        Dim LogicalDisk As Object
        Dim Idx As Int16
        ' DriveFW is not cleared here; GetUSBHubDriveInfo clears it before calling.
        For Idx = 0 To 10
            USBDisk(Idx).DeviceID = ""
            USBDisk(Idx).DeviceNM = ""
            USBDisk(Idx).FreeSpace = 0.0
            USBDisk(Idx).AbleSpace = 0.0
            USBDisk(Idx).TotalSpace = 0.0
        Next

        Cmptr = "."
        MyObj = GetObject("winmgmts:{impersonationLevel=Impersonate}!//" & Cmptr)
        Drives = MyObj.ExecQuery("SELECT Caption, DeviceID, PNPDeviceID FROM Win32_DiskDrive")

        Idx = 0
        For Each Drive In Drives
            If Drive.PNPDeviceID Like "*" & USBHub.USBID & "*" Then
                Idx = Idx + 1
                Query = "ASSOCIATORS OF {Win32_DiskDrive.DeviceID='" & _
                    Drive.DeviceID & "'} WHERE AssocClass = Win32_DiskDriveToDiskPartition"
                Partitions = MyObj.ExecQuery(Query)

                For Each Partition In Partitions
                    LogicalDisks = MyObj.ExecQuery("ASSOCIATORS OF {Win32_DiskPartition.DeviceID='" & _
                        Partition.DeviceID & "'} WHERE AssocClass = Win32_LogicalDiskToPartition")

                    For Each LogicalDisk In LogicalDisks
                        USBDisk(Idx).DeviceID = Replace(LogicalDisk.DeviceID, ":", "")
                        USBDisk(Idx).DeviceNM = ""
                        ' Bytes to megabytes: 2147483648 bytes / 1024 / 1024 = 2048.
                        USBDisk(Idx).FreeSpace = LogicalDisk.FreeSpace / 1024 / 1024
                        USBDisk(Idx).TotalSpace = 0.0
                        ' Mid from position Len keeps only the last character of PNPDeviceID,
                        ' which SetFirmDrive and SetSDCard compare with "0" and "1".
                        USBDisk(Idx).DriveFW = Mid(Drive.PNPDeviceID, Len(Drive.PNPDeviceID))
                        ' A disk that reports no free space has its letter cleared, so GetDiskInfo
                        ' cannot match it. LinkDevice becomes True once any disk has free space.
                        If USBDisk(Idx).FreeSpace > 0.0 Then
                            LinkDevice = True
                        Else
                            USBDisk(Idx).DeviceID = ""
                        End If
                    Next
                Next
            End If
        Next
        MyObj = Nothing
        Drives = Nothing
        Drive = Nothing
    End Sub
    ''' <summary>
    ''' Matches each FileSystemObject drive letter, case-insensitively, against slots 1 to 10 and
    ''' fills in the volume label and the total size in megabytes. A slot with no matching letter
    ''' keeps DeviceNM "" and TotalSpace 0.
    ''' </summary>
    Public Sub GetDiskInfo()
        On Error Resume Next
        Dim Drives As Object
        Dim Drive As Object
        Dim FSO As Object
        FSO = CreateObject("Scripting.FileSystemObject")
        Drives = FSO.Drives
        For Each Drive In Drives
            For idx As Int16 = 1 To 10
                If UCase(Drive.DriveLetter) = UCase(USBDisk(idx).DeviceID) Then
                    USBDisk(idx).DeviceNM = Drive.VolumeName
                    USBDisk(idx).TotalSpace = Drive.TotalSize / 1024 / 1024
                    Exit For
                End If
            Next
        Next
        FSO = Nothing
        Drives = Nothing
    End Sub
    ''' <summary>
    ''' Returns whether a drive was found and stores its letter with a colon, for example "E:",
    ''' scanning from slot 1 upward and taking the first match.
    ''' </summary>
    Public Function SetFirmDrive() As Boolean
        On Error Resume Next
        FirmDrive = ""
        For Idx As Int16 = 1 To 10
            ' In VB And binds before Or, so this accepts DriveFW "1" with any label, or DriveFW
            ' "0" when the label is not BookSense in any letter case.
            If USBDisk(Idx).DriveFW = "1" Or USBDisk(Idx).DriveFW = "0" And Not UCase(USBDisk(Idx).DeviceNM) = UCase("BookSense") Then
                FirmDrive = USBDisk(Idx).DeviceID & ":"
                Exit For
            End If
        Next
        If FirmDrive = "" Then
            Return False
        Else
            Return True

        End If

    End Function
    ''' <summary>
    ''' SDCardNM is left unchanged when no slot matches, and ChangeLabel's OK button follows the
    ''' result.
    ''' </summary>
    Public Function SetSDCard() As Boolean
        On Error Resume Next
        SDCardDrv = ""
        For Idx As Int16 = 1 To 10
            ' The SD card has DriveFW = "1", a label that is not BookSense, and a size in GB at two
            ' decimals that is not 3.65. For example, 3737.6 MB / 1024 formats as "3.65".
            If USBDisk(Idx).DriveFW = "1" And Not UCase(USBDisk(Idx).DeviceNM) = UCase("BookSense") _
                And Not Format(USBDisk(Idx).TotalSpace / 1024, "##0.00") = 3.65 Then
                SDCardDrv = USBDisk(Idx).DeviceID & ":"
                SDCardNM = USBDisk(Idx).DeviceNM
                Exit For
            End If
        Next
        ' A matched slot with no letter would yield just ":", so a length over 1 requires a real drive letter.
        If SDCardDrv.Length > 1 Then
            ChangeLabel.bOK.Enabled = True
            Application.DoEvents()
            Return True
        Else
            ChangeLabel.bOK.Enabled = False
            Application.DoEvents()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Main's two transfer buttons need both a queued item and a linked device; the FileTransfer
    ''' and UpdateFirm buttons need only the device.
    ''' </summary>
    Public Sub SetTransferBtn()
        If Main.QList.Items.Count > 0 And LinkDevice Then
            Main.bTransfer.Enabled = True
            Main.aTransfer.Enabled = True
        Else
            Main.bTransfer.Enabled = False
            Main.aTransfer.Enabled = False
        End If
        FileTransfer.bTransfer.Enabled = LinkDevice
        UpdateFirm.bTransfer.Enabled = LinkDevice
    End Sub

End Module
