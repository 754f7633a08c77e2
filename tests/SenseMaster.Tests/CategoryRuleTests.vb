''' <summary>The rules a search rests on: how a folder's content picks its category, and the list icons.</summary>
Public Class CategoryRuleTests
    ''' <summary>
    ''' The form is set again before each test by ShowMain, and every test here reads or changes its
    ''' state.
    ''' </summary>
    Private Window As Global.SenseMaster.Main

    <SetUp>
    Public Sub ShowMain()
        Window = ShownMain()
        ' Index 0 of the category filter gives each test the same starting filter;
        ' FolderContentPicksTheCategory later picks another one.
        Window.CatFilter.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Makes a new folder with one 10-byte file per name; a name may carry a subfolder part, as in
    ''' the "cd2" case.
    ''' </summary>
    Private Function FolderOf(ByVal ParamArray Names As String()) As String
        Dim folder As String = NewFolder()
        For Each name In Names
            WriteFile(Path.Combine(folder, name), 10)
        Next
        Return folder
    End Function

    <Test>
    Public Sub FolderContentPicksTheCategory()
        ' Pictures do not count, so mp3 with ogg and jpg gives "Audio". Mixing mp3 with txt gives
        ' "Audio&Document", and an unknown extension alone gives an empty category.
        Assert.That(GetCategoryInfo(False, FolderOf("a.mp3", "b.ogg", "cover.jpg")), [Is].EqualTo("Audio"), "audio only; pictures are passed over")
        Assert.That(GetCategoryInfo(False, FolderOf("a.mp3", Path.Combine("cd2", "b.wma"))), [Is].EqualTo("Audio"), "audio only, subfolders included")
        Assert.That(GetCategoryInfo(False, FolderOf("book.aa", "book.aax")), [Is].EqualTo("Audible"))
        Assert.That(GetCategoryInfo(False, FolderOf("a.mp3", "b.txt")), [Is].EqualTo("Audio&Document"))
        Assert.That(GetCategoryInfo(False, FolderOf("a.pdf", "b.docx")), [Is].EqualTo("Document"))
        Assert.That(GetCategoryInfo(False, FolderOf("a.xyz")), [Is].EqualTo(""))

        ' With "Audio Books" chosen in the filter, a folder holding only audio reports that
        ' category instead of "Audio".
        Window.CatFilter.SelectedItem = "Audio Books"
        Assert.That(GetCategoryInfo(False, FolderOf("a.mp3")), [Is].EqualTo("Audio Books"), "an audio folder takes the chosen audio category")
    End Sub

    <Test>
    Public Sub BookMetadataNamesTheProviderAndTitle()
        ' Each key is a dc:Identifier and each value is the category the test expects. Scheme BKSH
        ' gives BookShare, an NLS identifier gives NLS, an RFBD identifier gives RFB&D, and an
        ' ISBN scheme gives DAISY.
        Dim cases As New Dictionary(Of String, String) From {
            {"<dc:Identifier scheme=""BKSH"">bookshare-1</dc:Identifier>", "BookShare"},
            {"<dc:Identifier scheme=""DTB"">US-NLS-DB1</dc:Identifier>", "NLS"},
            {"<dc:Identifier id=""uid"">RFBD-CD-1</dc:Identifier>", "RFB&D"},
            {"<dc:Identifier scheme=""ISBN"">978-0</dc:Identifier>", "DAISY"}}
        For Each book In cases
            ' Audio beside text would give "Audio&Document" on its own, so the book.opf identifier
            ' must decide the category.
            Dim folder As String = FolderOf("part1.mp3", "text.txt")
            File.WriteAllText(Path.Combine(folder, "book.opf"), BookMetadata(book.Key, "Book of " & book.Value))
            Assert.That(GetCategoryInfo(False, folder), [Is].EqualTo(book.Value))
            ' The title read from the metadata is left in TitleNM by the same GetCategoryInfo
            ' call.
            Assert.That(TitleNM, [Is].EqualTo("Book of " & book.Value))
        Next

        Dim ncc As String = FolderOf("part1.mp3")
        ' An ncc.html with no package file still names the category from its dc:identifier meta
        ' and the title from its title element.
        File.WriteAllText(Path.Combine(ncc, "ncc.html"), "<html><head><title>Ncc Book</title>" & vbLf &
            "<meta name=""dc:identifier"" content=""US-NLS DB9""/>" & vbLf & "</head><body>" & New String(" "c, 200) & "</body></html>")
        Assert.That(GetCategoryInfo(False, ncc), [Is].EqualTo("NLS"))
        Assert.That(TitleNM, [Is].EqualTo("Ncc Book"))
    End Sub

    <Test>
    Public Sub ZipWithAnEncryptedPackageFileIsReadWithThePassword()
        Dim folder As String = NewFolder()
        Using zip As New Ionic.Zip.ZipFile()
            zip.Password = "secret"
            zip.AddEntry("book.opf", BookMetadata("<dc:Identifier scheme=""BKSH"">bookshare-3</dc:Identifier>", "Locked Book"))
            zip.Save(Path.Combine(folder, "Locked.zip"))
        End Using
        ' The package file inside Locked.zip is encrypted, so the password must be set before the
        ' search opens it.
        TmpZipPswd = "secret"

        AnsweringMessageBoxes(Sub() SearchFolder(Window, folder))

        ' The one expected row holds the title, the provider and a folder under \DAISY\Bookshare\
        ' named after the title.
        Assert.That(Rows(Window.FList), [Is].EqualTo({"Locked Book | BookShare | \DAISY\Bookshare\Locked Book\"}))
    End Sub

    <Test>
    Public Sub BooksInsideAnAudioFolderAreCollectedApart()
        Dim folder As String = FolderOf("intro.mp3", Path.Combine("book", "part1.mp3"))
        File.WriteAllText(Path.Combine(folder, "book", "book.opf"), BookMetadata("<dc:Identifier scheme=""DTB"">US-NLS-DB1</dc:Identifier>", "Inner"))

        ' The outer folder still counts as plain Audio, while the NLS book in its subfolder is
        ' recorded apart in sDaisyFolder.
        Assert.That(GetCategoryInfo(False, folder), [Is].EqualTo("Audio"))
        Assert.That(sDaisyFolder, [Is].EqualTo("NLS"))
    End Sub

    <Test>
    Public Sub ListIconsFollowTheLocaleLayout()
        ' Icon indexes for the default locale match position by position: Audio with F gives 1,
        ' Document with F gives 6, NLS with D gives 0, and ADD gives 8.
        Assert.That({GetImageIndex("Audio", "F"), GetImageIndex("Audible", "F"), GetImageIndex("Podcasts", "F"), GetImageIndex("Audio Books", "D"),
                     GetImageIndex("Document", "F"), GetImageIndex("BookShare", "D"), GetImageIndex("NLS", "D"), GetImageIndex("ADD", "")},
                    [Is].EqualTo({1, 2, 1, 2, 6, 7, 0, 8}))
        ' The locale is restored in Finally, so a failed assertion still leaves the form's locale
        ' as it was.
        Dim locale As Integer = Window.dwLocaleID
        Try
            ' Under locale 1042 the layout changes: Document with F moves from 6 to 3 and Document
            ' with D gives 0, while Podcasts stays 1 and ADD stays 8.
            Window.dwLocaleID = 1042
            Assert.That({GetImageIndex("DAISY", "D"), GetImageIndex("Document", "D"), GetImageIndex("Document", "F"), GetImageIndex("Podcasts", "F"), GetImageIndex("ADD", "")},
                        [Is].EqualTo({7, 0, 3, 1, 8}))
        Finally
            Window.dwLocaleID = locale
        End Try
    End Sub
End Class
