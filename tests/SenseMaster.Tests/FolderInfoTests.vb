''' <summary>The folder walks that go through the Scripting runtime.</summary>
Public Class FolderInfoTests
    ''' <summary>
    ''' Each test gets four 1024-byte files, two at the top, one in sub and one in sub\deep, and
    ''' WorkFlag is set true before any walk.
    ''' </summary>
    Private Folder As String

    <SetUp>
    Public Sub MakeFolder()
        ShownMain()
        Folder = NewFolder()
        WriteFile(Path.Combine(Folder, "a.txt"), 1024)
        WriteFile(Path.Combine(Folder, "b.mp3"), 1024)
        WriteFile(Path.Combine(Folder, "sub", "c.txt"), 1024)
        WriteFile(Path.Combine(Folder, "sub", "deep", "d.txt"), 1024)
        WorkFlag = True
    End Sub

    <Test>
    Public Sub CountsFollowTheSearchSubfoldersOption()
        ' eData(11) is the search-subfolders option: "0" counts only the two top files and no
        ' folders, "-1" counts all four files and both folders.
        eData(11) = "0"
        ' Counts are zeroed before each walk because the walk adds to them.
        FolderInfo.FileCount = 0 : FolderInfo.FoldCount = 0
        DetailFolderTreeInfo(Folder)
        Assert.That({FolderInfo.FileCount, FolderInfo.FoldCount}, [Is].EqualTo({2, 0}))

        eData(11) = "-1"
        FolderInfo.FileCount = 0 : FolderInfo.FoldCount = 0
        DetailFolderTreeInfo(Folder)
        Assert.That({FolderInfo.FileCount, FolderInfo.FoldCount}, [Is].EqualTo({4, 2}))
        Assert.That(FolderInfo.FoldSize, [Is].EqualTo("4096"), "the size is the folder's own, subfolders included")
    End Sub

    <Test>
    Public Sub FolderSizeCountsEveryByteBelowIt()
        ' 4096 bytes show as "4.0 KB"; 3,670,016 bytes show as "3.50 MB".
        Assert.That(FileSizeIs(DetailFolderInfo(Folder)), [Is].EqualTo("4.0 KB"))
        Assert.That(FolderInfo.FileCount, [Is].EqualTo(2))
        Assert.That(FileSizeIs(3 * 1024 * 1024 + 512 * 1024), [Is].EqualTo("3.50 MB"))
    End Sub

    <Test>
    Public Sub TimesAreWrittenAsHoursMinutesAndSeconds()
        ' 3725 seconds is 1 hour, 2 minutes and 5 seconds.
        Assert.That({ConvertTime(3725), ConvertTime(42)}, [Is].EqualTo({"01:02:05", "00:00:42"}))
    End Sub
End Class
