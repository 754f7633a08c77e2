''' <summary>Finding the USB reading device, and transferring the queue to it.</summary>
Public Class DeviceTests
    ''' <summary>
    ''' The main window shown for each test; SearchFolder and QueueRows act through it, and the
    ''' detection test reads its two transfer buttons.
    ''' </summary>
    Private Window As Global.SenseMaster.Main
    ''' <summary>
    ''' Drive folder returned by PlugDevice, a folder named "E:" inside a fresh working folder,
    ''' where the transfer is expected to write.
    ''' </summary>
    Private Device As String

    ''' <summary>
    ''' Runs before each test: shows the main window and sets eData(7), the product id that each
    ''' GetUSBHubDriveInfo call here matches against the first field of the device description.
    ''' </summary>
    <SetUp>
    Public Sub ShowMain()
        Window = ShownMain()
        eData(7) = "0054"
    End Sub

    ''' <summary>
    ''' Runs after each test: empties the queue, removes the device description and detects again,
    ''' so the next test starts with no device linked and the transfer buttons off.
    ''' </summary>
    <TearDown>
    Public Sub Unplug()
        ClearQueueList()
        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", Nothing)
        GetUSBHubDriveInfo(eData(7))
    End Sub

    ''' <summary>
    ''' The description reads product id, drive letter, volume name and firmware, comma separated;
    ''' changing one field at a time shows which check each field drives.
    ''' </summary>
    <Test>
    Public Sub DetectionFindsTheDescribedDeviceOnly()
        Dim source As String = NewFolder()
        WriteFile(Path.Combine(source, "song.mp3"), 300)
        SearchFolder(Window, source)
        ' A row is queued before detection, and the checks below expect both transfer buttons
        ' enabled once the device links.
        QueueRows(Window, "song.mp3")
        Device = PlugDevice("0054,E,SENSE,1")
        GetUSBHubDriveInfo(eData(7))
        Assert.That(LinkDevice, [Is].True)
        ' USBDisk(1) is the first slot; the drive letter, volume name and firmware land there
        ' exactly as the description gives them.
        Assert.That({USBDisk(1).DeviceID, USBDisk(1).DeviceNM, USBDisk(1).DriveFW}, [Is].EqualTo({"E", "SENSE", "1"}))
        Assert.That(USBDisk(1).FreeSpace, [Is].GreaterThan(0))
        Assert.That(USBDisk(1).TotalSpace, [Is].GreaterThanOrEqualTo(USBDisk(1).FreeSpace))
        ' Drive letter E becomes "E:" for both the firmware drive and the SD card drive when the
        ' volume name is SENSE.
        Assert.That({FirmDrive, SDCardDrv, SDCardNM}, [Is].EqualTo({"E:", "E:", "SENSE"}))
        Assert.That({Window.bTransfer.Enabled, Window.aTransfer.Enabled}, [Is].EqualTo({True, True}))

        ' Same product id and drive, but volume name BOOKSENSE: the firmware drive stays "E:"
        ' while the SD card drive is emptied.
        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", "0054,E,BOOKSENSE,1")
        GetUSBHubDriveInfo(eData(7))
        Assert.That({FirmDrive, SDCardDrv}, [Is].EqualTo({"E:", ""}), "the drive labelled as the device is not its SD card")

        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", "0099,E,SENSE,1")
        GetUSBHubDriveInfo(eData(7))
        Assert.That(LinkDevice, [Is].False, "another product id is not the reader")

        ' With no description at all, detection clears the link, both buttons and the drive fields
        ' back to empty strings.
        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", Nothing)
        GetUSBHubDriveInfo(eData(7))
        Assert.That({LinkDevice, Window.bTransfer.Enabled, Window.aTransfer.Enabled}, [Is].EqualTo({False, False, False}))
        Assert.That({USBDisk(1).DeviceID, FirmDrive, SDCardDrv}, [Is].EqualTo({"", "", ""}))
    End Sub

    <Test>
    Public Sub TransferPutsFilesFoldersAndZipsUnderTheirCategoryFolders()
        Dim source As String = NewFolder()
        Dim song As Byte() = WriteFile(Path.Combine(source, "song.mp3"), 3000)
        Dim track As Byte() = WriteFile(Path.Combine(source, "Album", "a.mp3"), 2000)
        ' The chapter is written in a separate folder, so only the zip brings it into the search.
        Dim chapter As Byte() = WriteFile(Path.Combine(NewFolder(), "chapter"), 5000)
        MakeBookZip(Path.Combine(source, "Share.zip"), BookMetadata("<dc:Identifier scheme=""BKSH"">bookshare-1</dc:Identifier>", "Shared Book"),
                    New Dictionary(Of String, Byte()) From {{"chapter1.mp3", chapter}}, "secret")
        ' Entries after book.opf are encrypted with this password, so it is set before the
        ' transfer extracts them.
        TmpZipPswd = "secret"
        Device = PlugDevice("0054,E,SENSE,1")
        SearchFolder(Window, source)
        QueueRows(Window, "song.mp3", "Album", "Shared Book")

        Transfer()

        Assert.That(File.ReadAllBytes(Path.Combine(Device, "MUSIC", "song.mp3")), [Is].EqualTo(song))
        Assert.That(File.ReadAllBytes(Path.Combine(Device, "MUSIC", "Album", "a.mp3")), [Is].EqualTo(track))
        Assert.That(File.ReadAllBytes(Path.Combine(Device, "DAISY", "Bookshare", "Share", "chapter1.mp3")), [Is].EqualTo(chapter))
        Assert.That(File.Exists(Path.Combine(Device, "DAISY", "Bookshare", "Share", "book.opf")), [Is].True)
        ' Four files reach the device: song.mp3, Album\a.mp3, and the zip's book.opf and
        ' chapter1.mp3.
        Assert.That(Dialog.rTransInfoCurrent.Text, [Is].EqualTo("Transfer ended. Files: 4, Transferred: 4"))
    End Sub

    <Test>
    Public Sub SdCardKeepsItsNameWhenTheSystemCannotRenameIt()
        Device = PlugDevice("0054,E,SENSE,1")
        GetUSBHubDriveInfo(eData(7))
        ' The project's default instance, the same form the program itself opens.
        Dim labelDialog As ChangeLabel = Global.SenseMaster.My.MyProject.Forms.ChangeLabel

        ' Renaming a volume is a Windows call that is not there under Mono, so it fails here.
        Dim shown As List(Of String) = AnsweringMessageBoxes(Sub()
                                                                 labelDialog.Show()
                                                                 labelDialog.tSDLabel.Text = "RENAMED"
                                                                 labelDialog.bOK.PerformClick()
                                                             End Sub)
        labelDialog.Close()

        Assert.That({SDCardNM, USBDisk(1).DeviceNM}, [Is].EqualTo({"SENSE", "SENSE"}))
        Assert.That(shown, [Is].Empty, "no success is reported")
    End Sub

    <Test>
    Public Sub EnterInTheDriveListDuringACopyStartsNoSecondTransfer()
        Dim source As String = NewFolder()
        WriteFile(Path.Combine(source, "song.mp3"), 300)
        MakeBookZip(Path.Combine(source, "Share.zip"), BookMetadata("<dc:Identifier scheme=""BKSH"">bookshare-4</dc:Identifier>", "Shared Book"),
                    New Dictionary(Of String, Byte()) From {{"a.mp3", New Byte(99) {}}, {"b.mp3", New Byte(99) {}}})
        Device = PlugDevice("0054,E,SENSE,1")
        SearchFolder(Window, source)
        QueueRows(Window, "song.mp3", "Shared Book")
        ' A Windows Forms timer ticks only when messages are pumped, and the handler waits until
        ' the dialog is visible, WorkFlag is set and the transfer button is disabled, which
        ' together mark a copy in progress.
        Dim enter As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler enter.Tick, Sub()
                                   If Not (Dialog.Visible AndAlso WorkFlag AndAlso Not Dialog.bTransfer.Enabled) Then Exit Sub
                                   ' Stopped before the key goes in, so Enter is sent once and a
                                   ' disabled timer proves it fired.
                                   enter.Stop()
                                   ' OnPreviewKeyDown is protected on Control, so reflection calls
                                   ' it on the drive list to deliver Enter as a key press would.
                                   GetType(Control).GetMethod("OnPreviewKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Dialog.DriveList, {New PreviewKeyDownEventArgs(Keys.Enter)})
                               End Sub
        enter.Start()

        Transfer()

        Assert.That(enter.Enabled, [Is].False, "Enter was pressed during the copy")
        Assert.That(Dialog.rTransInfoCurrent.Text, [Is].EqualTo("Transfer ended. Files: 4, Transferred: 4"))
    End Sub

    <Test>
    Public Sub ZipThatFailsToExtractIsCountedAsFailed()
        Dim source As String = NewFolder()
        WriteFile(Path.Combine(source, "song.mp3"), 300)
        MakeBookZip(Path.Combine(source, "Broken.zip"), BookMetadata("<dc:Identifier scheme=""BKSH"">bookshare-2</dc:Identifier>", "Broken Book"),
                    New Dictionary(Of String, Byte()))
        Device = PlugDevice("0054,E,SENSE,1")
        SearchFolder(Window, source)
        QueueRows(Window, "song.mp3", "Broken Book")
        ' The row and its title were taken from the earlier valid zip; only the file on disk
        ' changes.
        WriteFile(Path.Combine(source, "Broken.zip"), 500)

        Transfer()

        ' The failed row is marked Z-E_Fail in column 8, and the summary counts the zip as one
        ' failed file and names it after a line break.
        Dim zipRow As ListViewItem = Dialog.TList.Items.Cast(Of ListViewItem)().Single(Function(r) r.Text = "Broken Book")
        Assert.That(zipRow.SubItems(8).Text, [Is].EqualTo("Z-E_Fail"))
        Assert.That(File.Exists(Path.Combine(Device, "MUSIC", "song.mp3")), [Is].True)
        Assert.That(Dialog.rTransInfoCurrent.Text, [Is].EqualTo("Transfer ended. Files: 2, Transferred: 1, Failed: 1" & vbCrLf & "Broken.zip"))
    End Sub

    ''' <summary>
    ''' Default instance of the transfer dialog, so the tests read the same form that Transfer shows
    ''' and clicks.
    ''' </summary>
    Private ReadOnly Property Dialog As FileTransfer
        Get
            Return Global.SenseMaster.My.MyProject.Forms.FileTransfer
        End Get
    End Property

    ''' <summary>Opens the transfer dialog on the detected device and presses OK, as Transfer does.</summary>
    Private Sub Transfer()
        ' Detection runs first so the dialog opens on the device PlugDevice described.
        GetUSBHubDriveInfo(eData(7))
        Dialog.Show()
        ' The tests assert as soon as this returns, so the copy has ended by then.
        Dialog.bTransfer.PerformClick()
    End Sub
End Class
