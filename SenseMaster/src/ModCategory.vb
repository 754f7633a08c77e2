' Builds a table of content categories, each with a transfer folder and the file extensions it
' accepts, and then classifies single files or whole folders against it. SetCategoryInfo must run
' before anything else, because every lookup reads the sDir, FileCheckCount and CategoryCount
' values it sets. Its layout depends on Main.dwLocaleID: four listed values get a shorter table
' with no Audible row and no library rows. GetCategoryInfo is the entry point. For a folder, it
' first parses any OPF or NCC package file for an identifier and a title, and then tests the
' folder's files as audio-only, Audible-only or a mix of audio and documents. Results travel
' through module-level fields that the helpers overwrite, so the order of calls decides what the
' caller reads.
Option Explicit On

Imports Scripting
Imports System.Text

Module ModCategory
    ''' <summary>
    ''' Row index is the category (1 to 10; row 0 is unused). Column 0 holds the display name and
    ''' column 1 the relative transfer folder. Columns 2 to 20 hold extensions, and each scan stops
    ''' at the first empty cell.
    ''' </summary>
    Public sDir(10, 20) As String
    Public FileString As String
    Public SubNM As String
    Public TitleNM As String
    Public ExtNM As String
    ''' <summary>
    ''' Set only by the declaration in the code shown.
    ''' </summary>
    Public FileCnt As Double
    ''' <summary>
    ''' Row of the most recent match, written by the extension scans and by GetCategoryName.
    ''' </summary>
    Public CatIndex As Integer
    ''' <summary>
    ''' Last row in use: 6 in the short layout and 10 otherwise. GetTransferFolder stops at this
    ''' row, and GetCategoryName counts back from it.
    ''' </summary>
    Public CategoryCount As Integer
    ''' <summary>
    ''' Row of the Document category. It is also the last row that GetFileCategory searches by
    ''' extension.
    ''' </summary>
    Public FileCheckCount As Integer
    ''' <summary>
    ''' Accumulates the subject names of package subfolders found by GetFolderCategoryAudioDocument,
    ''' joined with no separator. GetCategoryInfo resets it on each call.
    ''' </summary>
    Public sDaisyFolder As String

    ''' <summary>
    ''' Fills sDir for the current locale. Cells that the chosen branch does not assign keep
    ''' whatever they held before.
    ''' </summary>
    Sub SetCategoryInfo()
        Dim i, k As Integer

        sDir(1, 0) = "Audio"

        ' For these four locale values, Document sits at row 5 and DAISY at row 6. Otherwise
        ' Audible takes row 2 and pushes the rows after it down by one, so Document is row 6 and
        ' the library rows are 7 to 10.
        If Main.dwLocaleID = 18 _
            Or Main.dwLocaleID = 1042 _
            Or Main.dwLocaleID = 1 _
            Or Main.dwLocaleID = 14337 Then
            sDir(2, 0) = "Audio Books"
            sDir(3, 0) = "Podcasts"
            sDir(4, 0) = "Misc audio"
            sDir(5, 0) = "Document"
            FileCheckCount = 5
            ' k counts the audio rows that come before Document and receive an audio extension
            ' list.
            k = 4
            sDir(6, 0) = "DAISY"
        Else
            sDir(2, 0) = "Audible"
            sDir(3, 0) = "Audio Books"
            sDir(4, 0) = "Podcasts"
            sDir(5, 0) = "Misc audio"
            sDir(6, 0) = "Document"
            FileCheckCount = 6
            k = 5
            sDir(7, 0) = "BookShare"
            sDir(8, 0) = "NLS"
            sDir(9, 0) = "RFB&D"
            sDir(10, 0) = "DAISY"
        End If

        Dim CategoryIndex As Integer
        ' The Document row, used below to attach document extensions and, in the short layout, to
        ' place DAISY right after it.
        CategoryIndex = FileCheckCount

        If Main.dwLocaleID = 18 _
            Or Main.dwLocaleID = 1042 _
            Or Main.dwLocaleID = 1 _
            Or Main.dwLocaleID = 14337 Then
            sDir(1, 1) = "\MUSIC\"
            sDir(2, 1) = "\Audio Books\"
            sDir(3, 1) = "\Podcasts\"
            sDir(4, 1) = "\Misc audio\"
            sDir(5, 1) = "\DOCUMENTS\"
            sDir(6, 1) = "\DAISY\"
        Else
            sDir(1, 1) = "\MUSIC\"
            sDir(2, 1) = "\Audio Books\Audible Audio\"
            sDir(3, 1) = "\Audio Books\"
            sDir(4, 1) = "\Podcasts\"
            sDir(5, 1) = "\Misc audio\"
            sDir(6, 1) = "\DOCUMENTS\"
            sDir(7, 1) = "\DAISY\Bookshare\"
            sDir(8, 1) = "\DAISY\NLS\"
            sDir(9, 1) = "\DAISY\RFB&D\"
            sDir(10, 1) = "\DAISY\"
        End If

        For i = 1 To k
            If Main.dwLocaleID = 18 _
                Or Main.dwLocaleID = 1042 _
                Or Main.dwLocaleID = 1 _
                Or Main.dwLocaleID = 14337 Then
                sDir(i, 2) = "mp3"
                sDir(i, 3) = "wma"
                sDir(i, 4) = "m4a"
                sDir(i, 5) = "asf"
                sDir(i, 6) = "ogg"
                sDir(i, 7) = "wav"
            Else
                ' In the longer layout, row 2 (Audible) gets only its own three extensions. Its
                ' columns 5 to 7 stay empty, so scans of that row stop after those three.
                If i = 2 Then
                    sDir(2, 2) = "aa"
                    sDir(2, 3) = "ax"
                    sDir(2, 4) = "aax"
                Else
                    sDir(i, 2) = "mp3"
                    sDir(i, 3) = "wma"
                    sDir(i, 4) = "m4a"
                    sDir(i, 5) = "asf"
                    sDir(i, 6) = "ogg"
                    sDir(i, 7) = "wav"
                End If
            End If
        Next

        'document
        sDir(CategoryIndex, 2) = "txt"
        ' The Document row gets eight extensions here; the longer layout adds brf and brl below,
        ' making ten.
        sDir(CategoryIndex, 3) = "doc"
        sDir(CategoryIndex, 4) = "docx"
        sDir(CategoryIndex, 5) = "rtf"
        sDir(CategoryIndex, 6) = "html"
        sDir(CategoryIndex, 7) = "htm"
        sDir(CategoryIndex, 8) = "xml"
        sDir(CategoryIndex, 9) = "pdf"

        'daisy file
        If Main.dwLocaleID = 18 _
            Or Main.dwLocaleID = 1042 _
            Or Main.dwLocaleID = 1 _
            Or Main.dwLocaleID = 14337 Then
            ' In the short layout, DAISY is row CategoryIndex + 1 = 6. GetFileCategory scans only
            ' up to FileCheckCount (5), so it never matches these entries.
            sDir(CategoryIndex + 1, 2) = "ncc.html"
            sDir(CategoryIndex + 1, 3) = "ncc.htm"
            sDir(CategoryIndex + 1, 4) = "opf"
            sDir(CategoryIndex + 1, 5) = "ncx"
            CategoryCount = CategoryIndex + 1
        Else
            sDir(CategoryIndex, 10) = "brf"
            sDir(CategoryIndex, 11) = "brl"
            ' Rows 7 to 9 get their own markers. With CategoryCount set to 10, GetCategoryName's
            ' offsets of -3, -2 and -1 land on BookShare, NLS and RFB&D, and its default lands on
            ' DAISY.
            sDir(7, 2) = "xsl"
            sDir(7, 3) = "dtd"
            sDir(8, 2) = "ao"
            sDir(9, 2) = "PDTB"
            sDir(10, 2) = "ncc.html"
            sDir(10, 3) = "ncc.htm"
            sDir(10, 4) = "opf"
            sDir(10, 5) = "ncx"
            CategoryCount = 10
        End If
    End Sub

    ''' <summary>
    ''' A file is classified by extension alone. A folder goes through these checks in order, and
    ''' the first one that yields a name wins: package metadata, then audio-only across every
    ''' subfolder, then Audible-only, then the audio/document mix.
    ''' </summary>
    Function GetCategoryInfo(ByVal IsFile As Boolean, ByVal fName As String) As String
        ' Clears the shared results so this call starts from empty rather than from the previous
        ' call's values.
        SubNM = ""
        TitleNM = ""
        sDaisyFolder = ""

        If IsFile Then
            GetFileCategory(fName)
        Else
            GetFolderCategory(fName)

            ' Package metadata already named a library or DAISY category. The name is returned as
            ' is, and TitleNM keeps the title that was parsed.
            If SubNM = "BookShare" Or SubNM = "NLS" Or SubNM = "RFB&D" Or SubNM = "DAISY" Then
                GoTo L0
            End If

            If GetFolderCategoryAudioOnly(fName) Then
                ' The audio-only test checked the row named by the filter. For example, with the
                ' filter on "Podcasts" and a folder of mp3 files, the result is "Podcasts" rather
                ' than "Audio".
                If Main.CatFilter.Text = "Podcasts" Or Main.CatFilter.Text = "Audio Books" Or Main.CatFilter.Text = "Misc audio" Then
                    SubNM = Main.CatFilter.Text
                Else
                    SubNM = "Audio"
                End If
            Else
                If GetFolderCategoryAudibleOnly(fName) Then
                    SubNM = "Audible"
                Else
                    Dim ContentKind As Integer
                    ContentKind = GetFolderCategoryAudioDocument(fName)

                    ' When ContentKind is 0, SubNM is not assigned here, so the result is whatever
                    ' the helper calls left in it.
                    If ContentKind = 1 Then
                        SubNM = "Audio"
                    ElseIf ContentKind = 2 Then
                        SubNM = "Document"
                    ElseIf ContentKind = 3 Then
                        SubNM = "Audio&Document"
                    End If
                End If
            End If
        End If
L0:
        GetCategoryInfo = SubNM
    End Function
    ''' <summary>
    ''' Searches rows 1 to CategoryCount for an exact display-name match and returns that row's
    ''' folder, or "" for an unknown name. In the longer layout, "NLS" returns "\DAISY\NLS\".
    ''' </summary>
    Function GetTransferFolder(ByVal CatName As String) As String
        Dim i As Integer
        Dim Path As String

        Path = ""

        For i = 1 To CategoryCount
            If sDir(i, 0) = CatName Then
                Path = sDir(i, 1)
                Exit For
            End If
        Next
        GetTransferFolder = Path
    End Function
    ''' <summary>
    ''' Rows are scanned in order, so the first row listing the extension wins. An mp3 file matches
    ''' row 1, "Audio", before any later audio row. The result is "" when nothing matches, and ZIP
    ''' files are never matched.
    ''' </summary>
    Function GetFileCategory(ByVal fName As String) As String
        ' On an error, control jumps to L1 and returns whatever SubNM holds at that point.
        On Error GoTo L1
        SubNM = ""

        ExtNM = UCase(ExtName(fName, "."))
        Dim fndx, mndx As Integer

        If ExtNM = "ZIP" Then
        Else
            For fndx = 1 To FileCheckCount
                For mndx = 2 To 20
                    If sDir(fndx, mndx) = "" Then
                        Exit For
                    End If

                    If ExtNM = UCase(sDir(fndx, mndx)) Then
                        SubNM = sDir(fndx, 0)
                        CatIndex = fndx
                        GoTo L1
                    End If
                Next
            Next
        End If
L1:
        GetFileCategory = SubNM
    End Function
    ''' <summary>
    ''' Looks only at files directly inside the folder named *.opf, ncc.htm or ncc.html. It loads
    ''' each one into FileString and parses it for a subject and a title.
    ''' </summary>
    Sub GetFolderCategory(ByVal FldName As String)
        Dim fsoId As New FileSystemObject
        Dim crfolder As Folder
        Dim cur_file As File
        Dim FileNumber As Short
        Dim intFileLen As Integer
        On Error Resume Next
        SubNM = ""
        TitleNM = ""
        crfolder = fsoId.GetFolder(FldName)

        Dim FileExt As String
        Dim ByteData As Byte()

        For Each cur_file In crfolder.Files
            ' Both sides are upper-cased so that names match regardless of their case on disk.
            If UCase(cur_file.Name) Like "*.OPF" Or _
                UCase(cur_file.Name) Like "NCC.HTM" Or _
                UCase(cur_file.Name) Like "NCC.HTML" Then
                FileExt = UCase(ExtName(cur_file.Name, "."))
                FileString = ""
                FileNumber = FreeFile()
                ByteData = My.Computer.FileSystem.ReadAllBytes(cur_file.Path)
                ' When the first three bytes equal the checked values, the whole file is decoded
                ' as UTF-32. Otherwise it is read through a numbered file handle.
                If ByteData(0) = 239 And ByteData(1) = 187 And ByteData(2) = 191 Then
                    FileString = My.Computer.FileSystem.ReadAllText(cur_file.Path, Encoding.UTF32)
                Else

                    FileOpen(FileNumber, cur_file.Path, OpenMode.Input)
                    ' Requests 95% of the file length in characters; a 2000-byte file gives 1900.
                    ' When that read comes back empty, the whole file is reread as UTF-8.
                    intFileLen = LOF(FileNumber) * 0.95
                    FileString = InputString(FileNumber, intFileLen)
                    FileClose(FileNumber)
                    If FileString = "" Then
                        FileString = My.Computer.FileSystem.ReadAllText(cur_file.Path, Encoding.UTF8)
                    End If
                End If

                ' Both parsers read the shared FileString and write SubNM and TitleNM, so they
                ' must run after FileString is loaded.
                GetSubjectName(FileExt)
                Application.DoEvents()
                GetTitleName(FileExt)
                Application.DoEvents()

                ' Without both values, the loop moves on and the next package file overwrites
                ' SubNM and TitleNM. The values kept therefore come from the last file parsed.
                If SubNM <> "" And TitleNM <> "" Then
                    Exit For
                End If
            End If
        Next cur_file

        crfolder = Nothing
        fsoId = Nothing

        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Runs the same scan as GetFolderCategory but reports whether one file yielded both a subject
    ''' and a title. SubNM and TitleNM keep the last parse's values even when it returns False.
    ''' </summary>
    Function GetFolderCategoryDaisy(ByVal FldName As String) As Boolean
        Dim fsoId As New FileSystemObject
        Dim crfolder As Folder
        Dim cur_file As File
        Dim FileNumber As Short
        Dim intFileLen As Integer
        Dim IsFound As Boolean

        IsFound = False
        On Error Resume Next
        SubNM = ""
        TitleNM = ""
        crfolder = fsoId.GetFolder(FldName)

        Dim FileExt As String
        Dim ByteData As Byte()

        For Each cur_file In crfolder.Files
            If UCase(cur_file.Name) Like "*.OPF" Or _
                UCase(cur_file.Name) Like "NCC.HTM" Or _
                UCase(cur_file.Name) Like "NCC.HTML" Then
                FileExt = UCase(ExtName(cur_file.Name, "."))
                FileString = ""
                FileNumber = FreeFile()
                ByteData = My.Computer.FileSystem.ReadAllBytes(cur_file.Path)
                If ByteData(0) = 239 And ByteData(1) = 187 And ByteData(2) = 191 Then
                    FileString = My.Computer.FileSystem.ReadAllText(cur_file.Path, Encoding.UTF32)
                Else
                    FileOpen(FileNumber, cur_file.Path, OpenMode.Input)
                    intFileLen = LOF(FileNumber) * 0.95
                    FileString = InputString(FileNumber, intFileLen)
                    FileClose(FileNumber)
                    If FileString = "" Then
                        FileString = My.Computer.FileSystem.ReadAllText(cur_file.Path, Encoding.UTF8)
                    End If
                End If


                GetSubjectName(FileExt)
                Application.DoEvents()
                GetTitleName(FileExt)
                Application.DoEvents()

                If SubNM <> "" And TitleNM <> "" Then
                    IsFound = True
                    Exit For
                End If
            End If
        Next cur_file

        crfolder = Nothing
        fsoId = Nothing

        Application.DoEvents()
        GetFolderCategoryDaisy = IsFound
    End Function
    ''' <summary>
    ''' Every file in the folder and in every nested subfolder must match the filter's row; DB, JPG
    ''' and GIF files are ignored. A folder with no files and no subfolders returns False, because
    ''' False is set before the scan.
    ''' </summary>
    Function GetFolderCategoryAudioOnly(ByVal FldName As String) As Boolean
        Dim FileCategory As String
        Dim fsoId As New FileSystemObject
        Dim crfolder As Folder
        On Error Resume Next
        Dim ExtIndex As Integer
        Dim NewCatName As String
        Dim NewCatIndex As Integer

        NewCatName = Main.CatFilter.Text

        ' Row numbers differ by layout because the Audible row shifts the audio rows down.
        ' "Podcasts" maps to row 3 in the short layout and row 4 otherwise, matching
        ' SetCategoryInfo.
        If NewCatName = "Podcasts" Then
            If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Or Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
                NewCatIndex = 3
            Else
                NewCatIndex = 4
            End If
        ElseIf NewCatName = "Audio Books" Then
            If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Or Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
                NewCatIndex = 2
            Else
                NewCatIndex = 3
            End If
        ElseIf NewCatName = "Misc audio" Then
            If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Or Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
                NewCatIndex = 4
            Else
                NewCatIndex = 5
            End If
        Else
            NewCatName = "Audio"
            NewCatIndex = 1
        End If

        GetFolderCategoryAudioOnly = False
        crfolder = fsoId.GetFolder(FldName)
        Dim cur_file As File

        For Each cur_file In crfolder.Files
            FileCategory = ""
            ExtNM = UCase(ExtName(cur_file.Name, "."))

            If ExtNM = "ZIP" Then
            Else
                If ExtNM = "DB" Or ExtNM = "JPG" Or ExtNM = "GIF" Then
                    GoTo NextFile
                End If

                ' Only the target row is searched, so a file counts only if that exact row lists
                ' its extension.
                For ExtIndex = 2 To 20
                    If sDir(NewCatIndex, ExtIndex) = "" Then
                        Exit For
                    End If

                    If ExtNM = UCase(sDir(NewCatIndex, ExtIndex)) Then
                        FileCategory = sDir(NewCatIndex, 0)
                        CatIndex = NewCatIndex
                        Exit For
                    End If
                Next
            End If

            ' The first file that does not match ends the whole check with False, and no subfolder
            ' is visited.
            If FileCategory = NewCatName Then
                GetFolderCategoryAudioOnly = True
            Else
                GetFolderCategoryAudioOnly = False
                GoTo ResSetDir
            End If
NextFile:
        Next cur_file

        ' A folder with no files of its own passes if every subfolder passes. An empty subfolder
        ' returns False, which fails its parent.
        If crfolder.SubFolders.Count > 0 Then
            Dim SubFolder As Object

            For Each SubFolder In crfolder.SubFolders
                If Not GetFolderCategoryAudioOnly(SubFolder.Path) Then
                    GetFolderCategoryAudioOnly = False
                    GoTo ResSetDir
                Else
                    GetFolderCategoryAudioOnly = True
                End If
            Next
        End If
ResSetDir:
        crfolder = Nothing
        fsoId = Nothing

        Application.DoEvents()
    End Function
    ''' <summary>
    ''' Returns 1 for audio only, 2 for documents only, 3 for both and 0 for neither. Audio means
    ''' row 1's extensions, and documents means the FileCheckCount row's extensions. Every nonzero
    ''' result clears TitleNM.
    ''' </summary>
    Function GetFolderCategoryAudioDocument(ByVal FldName As String) As Integer
        Dim fsoId As New FileSystemObject
        Dim crfolder As Folder
        Dim cur_file As File
        On Error Resume Next
        Dim AudioExtIndex As Integer
        Dim DocExtIndex As Integer
        Dim AudioCatIndex As Integer
        Dim DocCatIndex As Integer
        Dim IsAudio As Boolean
        Dim IsDocument As Boolean

        AudioCatIndex = 1
        DocCatIndex = FileCheckCount
        IsAudio = False
        IsDocument = False


        crfolder = fsoId.GetFolder(FldName)
        For Each cur_file In crfolder.Files
            ExtNM = UCase(ExtName(cur_file.Name, "."))
            ' An audio match jumps straight to the next file, so that file is not also tested as a
            ' document.
            For AudioExtIndex = 2 To 20
                If sDir(AudioCatIndex, AudioExtIndex) = "" Then
                    Exit For
                End If

                If ExtNM = UCase(sDir(AudioCatIndex, AudioExtIndex)) Then
                    IsAudio = True
                    GoTo NextFile
                End If
            Next

            For DocExtIndex = 2 To 20
                If sDir(DocCatIndex, DocExtIndex) = "" Then
                    Exit For
                End If

                If ExtNM = UCase(sDir(DocCatIndex, DocExtIndex)) Then
                    IsDocument = True
                    Exit For
                End If
            Next

NextFile:
        Next cur_file
        Dim SubFolder As Object

        If crfolder.SubFolders.Count > 0 Then
            Dim Idx As Integer

            For Each SubFolder In crfolder.SubFolders
                ' Each subfolder is first tried as a package. A non-empty SubNM is the test here,
                ' not the return value, and the call clears TitleNM along the way.
                GetFolderCategoryDaisy(SubFolder.Path)
                If SubNM <> "" Then
                    ' A package subfolder adds its name to sDaisyFolder and is not counted toward
                    ' audio or documents.
                    sDaisyFolder = sDaisyFolder & SubNM
                    SubNM = ""
                Else
                    ' Recursion into the remaining subfolders happens only while one of the two
                    ' kinds is still missing. Once both are found, the loop ends.
                    If Not IsAudio Or Not IsDocument Then
                        Idx = GetFolderCategoryAudioDocument(SubFolder.Path)

                        If Idx = 1 Then
                            IsAudio = True
                        ElseIf Idx = 2 Then
                            IsDocument = True
                        ElseIf Idx = 3 Then
                            IsAudio = True
                            IsDocument = True
                        End If

                        If IsAudio And IsDocument Then
                            Exit For
                        End If
                    End If
                End If

            Next
        End If
        crfolder = Nothing
        fsoId = Nothing

        Application.DoEvents()

        ' For example, a folder holding a.mp3 with a subfolder holding b.pdf sets IsAudio from its
        ' own file. The recursion then returns 2, setting IsDocument, and the result is 3.
        If IsAudio And IsDocument Then
            TitleNM = ""
            GetFolderCategoryAudioDocument = 3
        ElseIf Not IsAudio And IsDocument Then
            TitleNM = ""
            GetFolderCategoryAudioDocument = 2
        ElseIf IsAudio And Not IsDocument Then
            TitleNM = ""
            GetFolderCategoryAudioDocument = 1
        Else
            GetFolderCategoryAudioDocument = 0
        End If
    End Function
    ''' <summary>
    ''' Checks row 2's extensions and requires its display name to be "Audible". In the short layout
    ''' row 2 is "Audio Books", so the comparison always fails there.
    ''' </summary>
    Function GetFolderCategoryAudibleOnly(ByVal FldName As String) As Boolean
        Dim FileCategory As String
        Dim fsoId As New FileSystemObject
        Dim crfolder As Folder
        On Error Resume Next
        Dim ExtIndex As Integer
        Dim NewCatIndex As Integer

        GetFolderCategoryAudibleOnly = False
        crfolder = fsoId.GetFolder(FldName)
        Dim cur_file As File

        For Each cur_file In crfolder.Files
            FileCategory = ""

            ExtNM = UCase(ExtName(cur_file.Name, "."))

            If ExtNM = "ZIP" Then
            Else
                NewCatIndex = 2
                For ExtIndex = 2 To 20
                    If sDir(NewCatIndex, ExtIndex) = "" Then
                        Exit For
                    End If

                    If ExtNM = UCase(sDir(NewCatIndex, ExtIndex)) Then
                        FileCategory = sDir(NewCatIndex, 0)
                        CatIndex = NewCatIndex
                        Exit For
                    End If
                Next
            End If

            If FileCategory = "Audible" Then
                GetFolderCategoryAudibleOnly = True
            Else
                GetFolderCategoryAudibleOnly = False
                GoTo GetResetDir
            End If
        Next cur_file
        ' Subfolders are visited only when the file loop left the result False without jumping
        ' out, which means the folder has no files. Every subfolder must then pass the check.
        If Not GetFolderCategoryAudibleOnly Then
            If crfolder.SubFolders.Count > 0 Then
                Dim SubFolder As Object

                For Each SubFolder In crfolder.SubFolders
                    If Not GetFolderCategoryAudibleOnly(SubFolder.Path) Then
                        GetFolderCategoryAudibleOnly = False
                        GoTo GetResetDir
                    Else
                        GetFolderCategoryAudibleOnly = True
                    End If
                Next
            End If
        End If
GetResetDir:
        crfolder = Nothing
        fsoId = Nothing

        Application.DoEvents()
    End Function
    ''' <summary>
    ''' Tries four identifier markers from most to least specific, taking the last occurrence of
    ''' each in the upper-cased text. A slice starting after the marker is passed to
    ''' GetCategoryName, which returns a non-empty default, so the first marker found with a
    ''' non-empty slice decides SubNM.
    ''' </summary>
    Sub GetSubjectName(ByRef eName As String)

        On Error Resume Next

        SubNM = ""

        ' Check content of BookShare, RFBD, NLS
        Dim sstr As String

        Dim Idx As Integer
        Dim IdxEnd As Integer

        ' Bookshare
        sstr = UCase("dc:Identifier scheme=""BKSH""")
        ' InStrRev returns a 1-based position, or 0 when the marker is absent.
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            ' The position of the last "/>" in the rest of the text is used as the length of the
            ' slice that follows.
            IdxEnd = InStrRev(UCase(Mid(FileString, Idx)), "/>")
            sstr = UCase(Mid(FileString, Idx + sstr.Length, IdxEnd))
            If sstr <> "" Then
                SubNM = GetCategoryName(eName, sstr)
            End If
            If SubNM <> "" Then
                Exit Sub
            End If
        End If

        ' NLS
        sstr = UCase("<dc:Identifier scheme=")
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            IdxEnd = InStrRev(UCase(Mid(FileString, Idx)), "</DC:IDENTIFIER>")
            sstr = UCase(Mid(FileString, Idx + sstr.Length, IdxEnd))
            If sstr <> "" Then
                SubNM = GetCategoryName(eName, sstr)
            End If
            If SubNM <> "" Then
                Exit Sub
            End If
        End If

        ' RFBD
        sstr = UCase("<dc:Identifier id=")
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            IdxEnd = InStrRev(UCase(Mid(FileString, Idx)), "</DC:IDENTIFIER>")
            sstr = UCase(Mid(FileString, Idx + sstr.Length, IdxEnd))
            If sstr <> "" Then
                SubNM = GetCategoryName(eName, sstr)
            End If
            If SubNM <> "" Then
                Exit Sub
            End If
        End If

        ' This bare marker also matches the identifiers tried above, so it only comes into play
        ' when none of them produced a name.
        sstr = UCase("dc:Identifier")
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            IdxEnd = InStrRev(UCase(Mid(FileString, Idx)), "/>")
            sstr = UCase(Mid(FileString, Idx + sstr.Length, IdxEnd))
            If sstr <> "" Then
                SubNM = GetCategoryName(eName, sstr)
            End If
            If SubNM <> "" Then
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Defaults to row CategoryCount (DAISY in the longer layout). It switches to one of the three
    ''' rows before it when the upper-cased text contains the matching marker. With CategoryCount at
    ''' 10, text containing "US-NLS" gives row 8, "NLS".
    ''' </summary>
    Function GetCategoryName(ByVal eName As String, ByVal CatName As String) As String

        SubNM = sDir(CategoryCount, 0)
        CatIndex = CategoryCount

        If CatName Like "*BOOKSHARE*" Then
            SubNM = sDir(CategoryCount - 3, 0)
            CatIndex = CategoryCount - 3
        ElseIf CatName Like "*US-NLS*" Then
            SubNM = sDir(CategoryCount - 2, 0)
            CatIndex = CategoryCount - 2
        ElseIf CatName Like "*RFBD*" Then
            SubNM = sDir(CategoryCount - 1, 0)
            CatIndex = CategoryCount - 1
        End If
        GetCategoryName = SubNM
    End Function
    ''' <summary>
    ''' Tries three patterns in turn and keeps the first non-empty result. Positions are found in
    ''' the upper-cased copy but sliced from the original, so the title keeps its case.
    ''' </summary>
    Sub GetTitleName(ByRef eName As String)
        'get title only using FileString
        On Error Resume Next
        Dim Idx As Integer
        Dim Idx2 As Integer
        Idx = 0
        Idx2 = 0
        TitleNM = ""

        Dim sstr As String
        sstr = "<DC:TITLE>"
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            Idx2 = InStrRev(UCase(Mid(FileString, Idx)), "</DC:TITLE>")
            If Idx > 0 And Idx2 > 0 Then
                ' Idx2 is 1-based within the text starting at Idx, so the title runs from Idx + 10
                ' to Idx + Idx2 - 2, a length of Idx2 - 11. For "<dc:title>Abc</dc:title>" at Idx
                ' 1, Idx2 is 14 and the result is "Abc".
                TitleNM = Mid(FileString, Idx + sstr.Length, Idx2 - 11)
                If TitleNM <> "" Then
                    Exit Sub
                End If
            End If
        End If
        sstr = "<TITLE>"
        Idx = 0
        Idx2 = 0
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            Idx2 = InStrRev(UCase(Mid(FileString, Idx)), "</TITLE>")
            If Idx > 0 And Idx2 > 0 Then
                ' Same arithmetic with the shorter tags: the opening tag is 7 characters, so the
                ' length is Idx2 - 8.
                TitleNM = Mid(FileString, Idx + sstr.Length, Idx2 - 8)
                If TitleNM <> "" Then
                    Exit Sub
                End If
            End If
        End If

        sstr = "DC:TITLE"
        Idx = 0
        Idx2 = 0
        Idx = InStrRev(UCase(FileString), sstr)
        If Idx > 0 Then
            Idx2 = InStrRev(UCase(Mid(FileString, Idx)), "/>")

            If Idx > 0 And Idx2 > 0 Then
                ' Idx2 is only checked for being non-zero. The title is taken from a fixed offset
                ' past the marker to the end of FileString, minus the last three characters.
                sstr = Mid(FileString, Idx + sstr.Length + 11)
                TitleNM = Mid(sstr, 1, sstr.Length - 3)

                If TitleNM <> "" Then
                    Exit Sub
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' "ADD" maps to 8. In the short layout, DAISY maps to 7, Document to 0 when Folder is "D" and
    ''' to 3 otherwise, and any other name to 1.
    ''' </summary>
    Function GetImageIndex(ByVal CatName As String, ByVal Folder As String) As Integer
        Dim ImgIdx As Integer
        Dim i As Integer

        ImgIdx = 0

        If CatName = "ADD" Then
            ImgIdx = 8
        Else
            If Main.dwLocaleID = 18 _
                Or Main.dwLocaleID = 1042 _
                Or Main.dwLocaleID = 1 _
                Or Main.dwLocaleID = 14337 Then
                If CatName = "DAISY" Then
                    ImgIdx = 7
                ElseIf CatName = "Document" Then
                    If Folder = "D" Then
                        ImgIdx = 0
                    Else
                        ImgIdx = 3
                    End If
                Else
                    ImgIdx = 1
                End If
            Else
                ' Here the ElseIf branches run on the first pass whenever row 1 differs from the
                ' name: "Podcasts" and "Misc audio" give 1 and "Audio Books" gives 2. Other names
                ' give their row number, so "Audible" gives 2, while names beyond row 7 such as
                ' "NLS" give 0.
                For i = 1 To 7
                    If sDir(i, 0) = CatName Then
                        ImgIdx = i
                        Exit For
                    ElseIf CatName = "Podcasts" Or CatName = "Misc audio" Then
                        ImgIdx = 1
                        Exit For
                    ElseIf CatName = "Audio Books" Then
                        ImgIdx = 2
                        Exit For
                    End If
                Next
            End If
        End If
        GetImageIndex = ImgIdx
    End Function
End Module
