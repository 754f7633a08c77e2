Imports System.Net
Imports System.Net.Sockets

''' <summary>Program update and firmware download against the web-server stand-in.</summary>
Public Class UpdateTests
    ''' <summary>
    ''' python3 process serving WebRoot on a free local port.
    ''' </summary>
    Private Server As Process
    Private WebRoot As String
    ''' <summary>
    ''' Proxy in place before these tests, put back when they end.
    ''' </summary>
    Private Proxy As IWebProxy

    <OneTimeSetUp>
    Public Sub StartWebServer()
        WebRoot = NewFolder()
        Dim port As Integer = FreePort()
        Server = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(TestContext.CurrentContext.TestDirectory, "webserver.py") & """ """ & WebRoot & """ " & port) With {.UseShellExecute = False})
        ' Waits up to 10 seconds for the port to accept connections; after that the set-up goes on
        ' regardless.
        Dim ready As Date = Now.AddSeconds(10)
        Do Until Listening(port) OrElse Now > ready
            Threading.Thread.Sleep(100)
        Loop
        Proxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
    End Sub

    <OneTimeTearDown>
    Public Sub StopWebServer()
        WebRequest.DefaultWebProxy = Proxy
        Server.Kill()
        ' Clears the device description that the firmware transfer test leaves set.
        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", Nothing)
    End Sub

    <SetUp>
    Public Sub ServeVersionLists()
        File.Delete(BasicInfoFile)
        Dim upgrade As String = Path.Combine(WebRoot, "Upgrade", "SenseMaster")
        WriteText(Path.Combine(upgrade, "CompanionUpgrade.txt"), "SenseMaster_2.0.zip")
        ' The program package holds SenseMaster.exe.new, which the auto-update test looks for
        ' after extraction.
        MakeBookZip(Path.Combine(upgrade, "SenseMaster_2.0.zip"), "package", New Dictionary(Of String, Byte()) From {{"SenseMaster.exe.new", New Byte(299) {}}})
        WriteText(Path.Combine(upgrade, "Upgrade.txt"), "BS_1.1.zip BSXT_1.2.zip BSDS_1.3.zip")
    End Sub

    <Test>
    Public Sub AutoUpdateAtStartDownloadsExtractsAndRecordsTheNewVersion()
        Dim window As Global.SenseMaster.Main = Global.SenseMaster.My.MyProject.Forms.Main
        ' Closing the window lets the next ShownMain load a new one that reads the settings
        ' written below.
        window.Close()
        ' The X1 line records the installed package as SenseMaster_1.0.zip while the server offers
        ' 2.0, so start-up finds an update.
        File.WriteAllText(BasicInfoFile, "U11" & vbLf & "X1SenseMaster_1.0.zip" & vbLf)
        Dim downloads As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "Data", "DownloadFiles", "AppFiles")
        ' Without the restart program, the update ends here instead of starting SenseMaster from the test folder.
        File.Delete(Path.Combine(TestContext.CurrentContext.TestDirectory, "SenseMasterRestart.EXE"))

        ' Load and Shown run here and carry out the whole update: download, extract, record the
        ' version and close.
        ShownMain()

        Assert.That(File.Exists(Path.Combine(downloads, "SenseMaster_2.0.zip")), [Is].True)
        Assert.That(File.Exists(Path.Combine(downloads, "ExtractFiles", "SenseMaster.exe.new")), [Is].True)
        Assert.That(eData(8), [Is].EqualTo("SenseMaster_2.0.zip"))
        Assert.That(File.ReadAllText(BasicInfoFile), [Does].Contain("X1SenseMaster_2.0.zip"), "saved as the window closes for the restart")
        File.Delete(BasicInfoFile)
    End Sub

    <Test>
    Public Sub SameVersionNeedsNoUpdate()
        ShownMain()
        ' GetNeedUpdate compares eData(8), applied by SetEnvInfoApp, with the version
        ' GetAppVersion fetched: the same name needs no update, 1.9 against 2.0 does.
        eData(8) = "SenseMaster_2.0.zip"
        SetEnvInfoApp()
        GetAppVersion()
        Assert.That(GetNeedUpdate(), [Is].False)
        eData(8) = "SenseMaster_1.9.zip"
        SetEnvInfoApp()
        Assert.That(GetNeedUpdate(), [Is].True)
    End Sub

    <Test>
    Public Sub FirmwareDownloadAndTransferLandOnTheDevice()
        ShownMain()
        ' The firmware zip holds a file at its root and two in subfolders, so the copy of folders
        ' is checked as well.
        Dim fw As Byte() = WriteFile(Path.Combine(NewFolder(), "fw"), 4000)
        MakeBookZip(Path.Combine(WebRoot, "Upgrade", "SenseMaster", "BSXT_1.2.zip"), "firmware", New Dictionary(Of String, Byte()) From {{"fw.bin", fw}, {"sys/boot.img", New Byte(9) {}}, {"voice/en.dat", New Byte(9) {}}})
        Dim device As String = PlugDevice("0054,E,SENSE,1")
        ' The firmware dialog opens with the device linked, and its model list then shows the XT
        ' model whose file BSXT_1.2.zip is offered.
        GetUSBHubDriveInfo(eData(7))
        Dim dialog As UpdateFirm = Global.SenseMaster.My.MyProject.Forms.UpdateFirm

        ' Message boxes from download and transfer are closed as they appear; the last one must be
        ' message 45.
        Dim shown As List(Of String) = AnsweringMessageBoxes(Sub()
                                                                 dialog.Show()
                                                                 Assert.That(dialog.cModelList.Text, [Does].Contain("XT"))
                                                                 Assert.That(NewVerText, [Is].EqualTo("BSXT_1.2.zip"))
                                                                 dialog.bDownload.PerformClick()
                                                                 Assert.That(eData(9), [Is].EqualTo("BSXT_1.2.zip"))
                                                                 dialog.bTransfer.PerformClick()
                                                             End Sub)

        Assert.That(File.ReadAllBytes(Path.Combine(device, "fw.bin")), [Is].EqualTo(fw))
        Assert.That(File.Exists(Path.Combine(device, "sys", "boot.img")), [Is].True)
        Assert.That(File.Exists(Path.Combine(device, "voice", "en.dat")), [Is].True, "every subfolder is copied")
        Assert.That(shown.Last(), [Is].EqualTo(mData(45)))

        ' A file where the firmware has a folder: that copy fails, and the transfer says so.
        Directory.Delete(Path.Combine(device, "voice"), True)
        WriteFile(Path.Combine(device, "voice"), 10)
        shown = AnsweringMessageBoxes(Sub()
                                          dialog = Global.SenseMaster.My.MyProject.Forms.UpdateFirm
                                          dialog.Show()
                                          dialog.bTransfer.PerformClick()
                                      End Sub)
        ' The one box shown joins messages 36 and 39 with ". ".
        Assert.That(shown, [Is].EqualTo({mData(36) & ". " & mData(39)}))
    End Sub

    <Test>
    Public Sub FirmwareListNamesOfOtherLengthsAndInFoldersAreEachFound()
        ShownMain()
        Dim upgrade As String = Path.Combine(WebRoot, "Upgrade", "SenseMaster")
        ' Names of different lengths, one with a folder prefix, must each be found for their
        ' model.
        WriteText(Path.Combine(upgrade, "Upgrade.txt"), "BS_1.10.zip XT/BSXT_1.2.zip BSDS_1.3.zip")
        Directory.CreateDirectory(Path.Combine(upgrade, "XT"))
        For Each name In {"BS_1.10.zip", "XT/BSXT_1.2.zip", "BSDS_1.3.zip"}
            MakeBookZip(Path.Combine(upgrade, name), "firmware", New Dictionary(Of String, Byte()))
        Next
        Dim firmware As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "Data", "DownloadFiles", "FirmWare")
        ' Removed first so the later check shows the download wrote it, under its bare file name
        ' even though the list names XT/.
        File.Delete(Path.Combine(firmware, "BSXT_1.2.zip"))
        ' Installed XT firmware is 1.0, so the dialog shows 1.0 as current and 1.2 as latest.
        eData(9) = "BSXT_1.0.zip"
        Dim dialog As UpdateFirm = Global.SenseMaster.My.MyProject.Forms.UpdateFirm

        AnsweringMessageBoxes(Sub()
                                  dialog.Show()
                                  Assert.That(NewVerText, [Is].EqualTo("XT/BSXT_1.2.zip"))
                                  Assert.That({dialog.lCurVersion.Text, dialog.lLasVersion.Text}, [Is].EqualTo({"1.0", "1.2"}))
                                  dialog.bDownload.PerformClick()
                                  dialog.cModelList.SelectedItem = "BookSense(Red)"
                                  Assert.That(NewVerText, [Is].EqualTo("BS_1.10.zip"))
                                  dialog.cModelList.SelectedItem = "BookSenseDS"
                                  Assert.That(NewVerText, [Is].EqualTo("BSDS_1.3.zip"))
                                  dialog.Close()
                                  ' A reopened dialog: after downloading the DS firmware,
                                  ' switching away and back shows 1.3 as current.
                                  dialog = Global.SenseMaster.My.MyProject.Forms.UpdateFirm
                                  dialog.Show()
                                  dialog.cModelList.SelectedItem = "BookSenseDS"
                                  dialog.bDownload.PerformClick()
                                  dialog.cModelList.SelectedItem = "BookSenseXT(White)"
                                  dialog.cModelList.SelectedItem = "BookSenseDS"
                                  Assert.That(dialog.lCurVersion.Text, [Is].EqualTo("1.3"))
                                  dialog.Close()
                              End Sub)

        Assert.That(File.Exists(Path.Combine(firmware, "BSXT_1.2.zip")), [Is].True, "saved in the download folder by its file name")
        ' eData(9) keeps the listed name with its folder, while the file on disk has none.
        Assert.That({eData(9), eData(12)}, [Is].EqualTo({"XT/BSXT_1.2.zip", "BSDS_1.3.zip"}))
    End Sub

    <Test>
    Public Sub RepeatedChecksAndSizeQueriesLeaveNoConnectionOpen()
        ShownMain()
        ' Each round checks the connection and reads the version file and its size; the size
        ' equals the length of its one-line text, 19 bytes.
        For attempt As Integer = 1 To 3
            Assert.That(CheckInternet(), [Is].True)
            Assert.That(GetVersionInfo("http://www.updates.example/Upgrade/SenseMaster/CompanionUpgrade.txt", False, False), [Is].Empty)
            Assert.That(DownloadFileSize, [Is].EqualTo("SenseMaster_2.0.zip".Length))
        Next
    End Sub

    <Test>
    Public Sub WithNoServerThereIsNoConnection()
        Dim serving As IWebProxy = WebRequest.DefaultWebProxy
        ' Points the proxy at a free port where nothing listens, so the request is refused; the
        ' serving proxy is put back in Finally.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & FreePort())
        Try
            Assert.That(CheckInternet(), [Is].False)
            ' CheckInternet also leaves its result in interConnIs.
            Assert.That(interConnIs, [Is].False)
        Finally
            WebRequest.DefaultWebProxy = serving
        End Try
    End Sub

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 lets the system pick a free loopback port, which is read and then
        ' released for the server to use.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    Private Shared Function Listening(ByVal Port As Integer) As Boolean
        ' A refused connection means the server is not up yet; other exceptions are not caught
        ' here.
        Try
            Using client As New TcpClient("127.0.0.1", Port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function
End Class
