''' <summary>The main window's jobs: search, category filter, transfer queue and options.</summary>
Public Class MainWindowTests
    Private Folder As String
    Private Window As Global.SenseMaster.Main

    ''' <summary>
    ''' Each test starts without a settings file and searches a folder holding loose files, an
    ''' unlisted data.xyz, an audio folder, an NLS book folder and a Bookshare zip.
    ''' </summary>
    <SetUp>
    Public Sub MakeFolderAndSearch()
        File.Delete(BasicInfoFile)
        Folder = NewFolder()
        WriteFile(Path.Combine(Folder, "song.mp3"), 3000)
        File.WriteAllText(Path.Combine(Folder, "notes.txt"), "notes")
        WriteFile(Path.Combine(Folder, "data.xyz"), 100)
        WriteFile(Path.Combine(Folder, "Album", "a.mp3"), 2000)
        WriteFile(Path.Combine(Folder, "Album", "b.wma"), 1000)
        ' A folder whose package file uses identifier scheme DTB is listed as NLS, titled from
        ' dc:Title, with its destination named after the folder.
        WriteText(Path.Combine(Folder, "NightBook", "book.opf"), BookMetadata("<dc:Identifier scheme=""DTB"">US-NLS-DB1234</dc:Identifier>", "Night Book"))
        ' The BKSH identifier makes the zip a BookShare row titled from its package file.
        MakeBookZip(Path.Combine(Folder, "Share.zip"), BookMetadata("<dc:Identifier scheme=""BKSH"">bookshare-777</dc:Identifier>", "Shared Book"),
                    New Dictionary(Of String, Byte()) From {{"chapter1.mp3", New Byte(799) {}}})
        Window = ShownMain()
        SearchFolder(Window, Folder)
    End Sub

    <TearDown>
    Public Sub ClearQueue()
        ClearQueueList()
    End Sub

    <Test>
    Public Sub SearchListsEachItemWithItsTitleCategoryAndDestination()
        ' Rows are sorted ordinally, so capitals come first; the files inside Album are listed too
        ' because the search includes subfolders, and data.xyz is left out.
        Assert.That(Rows(Window.FList), [Is].EqualTo({
            "Album | Audio | \MUSIC\Album\",
            "Night Book | NLS | \DAISY\NLS\NightBook\",
            "Shared Book | BookShare | \DAISY\Bookshare\Shared Book\",
            "a.mp3 | Audio | \MUSIC\",
            "b.wma | Audio | \MUSIC\",
            "notes.txt | Document | \DOCUMENTS\",
            "song.mp3 | Audio | \MUSIC\"}))
        Assert.That(Window.FList.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub EachCategoryChoiceShowsTheRowsItTakes()
        ' Choosing an audio category rewrites the category of every audio row, and each
        ' destination becomes \Podcasts\ followed by the row's title.
        Window.CatFilter.SelectedItem = "Podcasts"
        Assert.That(Rows(Window.FList), [Is].EqualTo({
            "Album | Podcasts | \Podcasts\Album\",
            "a.mp3 | Podcasts | \Podcasts\a.mp3\",
            "b.wma | Podcasts | \Podcasts\b.wma\",
            "song.mp3 | Podcasts | \Podcasts\song.mp3\"}), "audio rows are taken into the chosen audio category")

        Window.CatFilter.SelectedItem = "Document"
        Assert.That(Rows(Window.FList), [Is].EqualTo({"notes.txt | Document | \DOCUMENTS\"}))

        Window.CatFilter.SelectedItem = "NLS"
        Assert.That(Rows(Window.FList), [Is].EqualTo({"Night Book | NLS | \DAISY\NLS\NightBook\"}))

        ' Back on ALL every row returns, yet the four audio rows still read Podcasts.
        Window.CatFilter.SelectedItem = "ALL"
        Assert.That(Window.FList.Items.Count, [Is].EqualTo(7))
        Assert.That(Window.FList.Items.Cast(Of ListViewItem)().Count(Function(r) r.SubItems(1).Text = "Podcasts"), [Is].EqualTo(4), "a row keeps the category a filter gave it")
    End Sub

    <Test>
    Public Sub AddRemoveAndClearKeepTheListsAndTheQueueTitleInStep()
        ' Queued rows are flagged ADD in column 3 of the search list, which is how Flagged finds
        ' them.
        QueueRows(Window, "song.mp3", "Album")
        Assert.That(Window.QList.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text), [Is].EquivalentTo({"song.mp3", "Album"}))
        Assert.That(Flagged(), [Is].EquivalentTo({"song.mp3", "Album"}))
        ' song.mp3 is 3000 bytes and Album holds 2000 + 1000, so 6000 bytes show as 5.9 KB; once
        ' song.mp3 is removed, 3000 bytes show as 2.9 KB.
        Assert.That(Window.GroupBox2.Text, [Is].EqualTo(" Transfer list (File: 1 Folder: 1 Size: 5.9 KB) "))
        Assert.That(Window.bAddRemoveQ.Enabled, [Is].False, "the focused row is queued already")

        Dim songRow As Integer = Window.QList.Items.Cast(Of ListViewItem)().First(Function(r) r.Text = "song.mp3").Index
        ' Removing by selection drops the row from the queue and clears its flag in the search
        ' list.
        Window.QList.Items(songRow).Selected = True
        Window.bRemoveIQ.PerformClick()
        Assert.That(Window.QList.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text), [Is].EqualTo({"Album"}))
        Assert.That(Flagged(), [Is].EqualTo({"Album"}))
        Assert.That(Window.GroupBox2.Text, [Is].EqualTo(" Transfer list (File: 0 Folder: 1 Size: 2.9 KB) "))

        Window.bRemoveAQ.PerformClick()
        Assert.That(Window.QList.Items.Count, [Is].EqualTo(0))
        Assert.That(Flagged(), [Is].Empty)
        ' With an empty queue the title loses its counts.
        Assert.That(Window.GroupBox2.Text, [Is].EqualTo(" Transfer list "))
        Assert.That(Window.bRemoveAQ.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub OptionsSavedThroughOptionInfoComeBackOnTheNextRead()
        ' The dialog sets folder, remember, update and search-subfolders; the other eData slots
        ' are filled by hand so that every slot makes the round trip.
        Dim options As New OptionInfo
        options.Show()
        options.sFolder.Text = Folder
        options.cRemember.Checked = True
        options.cUpdate.Checked = True
        options.cSearchSubD.Checked = False
        options.bOK.PerformClick()
        eData(1) = "secret" : eData(2) = "-1" : eData(6) = "E" : eData(7) = "0055"
        eData(8) = "SenseMaster_1.0.zip" : eData(9) = "BSXT_1.0.zip" : eData(10) = "BS_1.0.zip" : eData(12) = "BSDS_1.0.zip"
        Dim saved As String() = CType(eData.Clone(), String())

        ' Writing, clearing eData and reading it back must give the same array, so BasicInfoWrite
        ' and EnvInfoRead agree on every slot.
        BasicInfoWrite()
        Array.Clear(eData, 0, eData.Length)
        EnvInfoRead()
        File.Delete(BasicInfoFile)

        Assert.That(eData, [Is].EqualTo(saved))
        ' Ticked boxes are stored as "-1" and the unticked subfolder option as "0", while eData(3)
        ' holds the chosen folder.
        Assert.That({eData(3), eData(4), eData(5), eData(11)}, [Is].EqualTo({Folder, "-1", "-1", "0"}))
        Assert.That(AutoUpdate, [Is].True)
        ' Reading the settings also sets AutoUpdate and TmpZipPswd from the stored values.
        Assert.That(TmpZipPswd, [Is].EqualTo("secret"))
    End Sub

    <Test>
    Public Sub ClosingSavesTheSettingsAndDeletesTheExtractedZips()
        ' The search extracted Share.zip under Data\ExtractFiles beside the tests; closing the
        ' window must remove it.
        Dim extracted As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "Data", "ExtractFiles", "Share")
        Assert.That(Directory.Exists(extracted), [Is].True, "the search looked inside the zip")
        eData(4) = "-1"

        Window.Close()

        Assert.That(Directory.Exists(extracted), [Is].False)
        ' With remember on ("-1" in eData(4)), the searched folder is written on a line starting
        ' with D1.
        Assert.That(File.ReadAllLines(BasicInfoFile), [Has].Member("D1" & Folder), "the remembered folder becomes the default")
        File.Delete(BasicInfoFile)
    End Sub

    ''' <summary>
    ''' Titles of search rows whose column 3 reads ADD, meaning they are in the queue.
    ''' </summary>
    Private Function Flagged() As String()
        Return Window.FList.Items.Cast(Of ListViewItem)().Where(Function(r) r.SubItems(3).Text = "ADD").Select(Function(r) r.Text).ToArray()
    End Function
End Class
