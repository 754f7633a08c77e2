Imports Scripting
Imports System
Imports System.IO


''' <summary>
''' Copies a queue of items to a chosen drive and keeps progress bars and a status line current
''' while it runs. SetTransferList mirrors the rows of Main.QList into FileTransfer.TList, and
''' SetTransferSize totals their size column. QListFileTransfer then extracts zip rows into folders
''' under ExtListDir, counts the files to send, and copies each row: single files go through
''' CopyFileTransfer and folders through the recursive CopyFile. Rows are read by column: 1
''' category, 5 source path, 6 name, 7 size, 8 kind (F, D, Z or Z-E_Fail), 10 target folder, 11 and
''' 12 markers. The counters wCnt, tFileCnt and wFileCnt are shared by these calls and are reset
''' only inside QListFileTransfer, and the shared WorkFlag is checked to end the extract, copy and
''' chunk loops.
''' </summary>
Module ModFileTransfer
   ''' <summary>
   ''' Chunk size for CopyFileTransfer writes and progress steps, 1 MiB: a 2,621,440-byte file is
   ''' written as 1,048,576 + 1,048,576 + 524,288 bytes.
   ''' </summary>
   Public mconBufferSize As Int32 = 1048576
   Private fTransfer As New FileTransfer

   Dim wCnt As Integer
   ''' <summary>
   ''' Sum of the numeric column-7 values, reset by SetTransferSize and used as the maximum of the
   ''' overall progress bar.
   ''' </summary>
   Public tFileSize As Double
   Public FTMode As Integer
   ''' <summary>
   ''' Files expected in this run, set by the counting pass of QListFileTransfer.
   ''' </summary>
   Public tFileCnt As Integer
   ''' <summary>
   ''' Files counted as copied: CopyFileTransfer adds one when it starts and takes it back when it
   ''' fails or is stopped, so any gap from tFileCnt is the failure count.
   ''' </summary>
   Public wFileCnt As Integer
   ''' <summary>
   ''' Markers of the row being copied, read by CopyFile to decide which files and subfolders to
   ''' skip.
   ''' </summary>
   Public wFmDaisy As String
   Public wFmAudioDocument As String

   Public Sub SetTransferList()
      tFileSize = 0
      Dim I, J As Integer
      Dim QL As ListView = Main.QList
      Dim TL As ListView = FileTransfer.TList
      TL.Items.Clear()

      For I = 0 To QL.Items.Count - 1
         ' Each queue row must have at least 13 subitems, because columns 1 to 12 are copied one
         ' by one.
         ItmX = TL.Items.Add(QL.Items.Item(I).Text)
         For J = 1 To 12
            ItmX.SubItems.Insert(J, New ListViewItem.ListViewSubItem(Nothing, QL.Items(I).SubItems(J).Text))
         Next
      Next
      SetTransferSize()

   End Sub
   ''' <summary>
   ''' Non-numeric size cells are skipped; numeric text is added by implicit conversion, so "1200"
   ''' and "300" give 1500.
   ''' </summary>
   Public Sub SetTransferSize()
      tFileSize = 0
      Dim I As Integer

      Dim TL As ListView = FileTransfer.TList
      With TL
         For I = 0 To .Items.Count - 1
            If IsNumeric(.Items(I).SubItems(7).Text) = True Then
               tFileSize = tFileSize + .Items(I).SubItems(7).Text
            End If
         Next
      End With
   End Sub


   ''' <summary>
   ''' Works in three passes over TList (extract zips, count files, copy) and then writes a summary;
   ''' returns wCnt, the number of copy calls made, not the number that succeeded.
   ''' </summary>
   Public Function QListFileTransfer(ByVal tDrive As String, ByVal tProg As ProgressBar, ByVal cProg As ProgressBar, ByVal rStatus As RichTextBox, _
                                          ByVal rStatusInfo As TextBox, ByVal rButton As Button) As Integer
      ' A failing statement is skipped and execution moves on to the next one, so one bad row does
      ' not end the run.
      On Error Resume Next
      Dim I, J, Y As Integer
      Dim FmDir, tDir, wStr, tName As String
      Dim TL As ListView = FileTransfer.TList

      tProg.Maximum = tFileSize
      tProg.Value = 0
      wCnt = 0

      FileTransfer.rTransInfo.Text = mData(35)
      System.Windows.Forms.Application.DoEvents()

      ' ExtListDir is emptied and recreated so each run starts with no leftover extract folders,
      ' because the duplicate-name check below looks only at this folder.
      Call DeleteFolder(ExtListDir)
      System.Windows.Forms.Application.DoEvents()

      System.IO.Directory.CreateDirectory(ExtListDir)
      tName = ""

      '------- Zip Extract ------------
      FileTransfer.rTransInfo.Text = mData(35)
      System.Windows.Forms.Application.DoEvents()
      For I = 0 To TL.Items.Count - 1
         If WorkFlag = False Then Exit For
         If TL.Items(I).SubItems(8).Text = "Z" Then
            FmDir = TL.Items(I).SubItems(5).Text
            ' Drops the last four characters of the name, so "Book.zip" extracts to
            ' ExtListDir\Book; if that folder exists, the first free of "Book (2)" to "Book
            ' (9999)" is used.
            tDir = ExtListDir & "\" & Mid(TL.Items(I).SubItems(6).Text, 1, Len(TL.Items(I).SubItems(6).Text) - 4)
            If System.IO.Directory.Exists(tDir) = True Then
               For J = 2 To 9999
                  tName = tDir & " (" & J & ")"
                  If System.IO.Directory.Exists(tName) = False Then
                     tDir = tName
                     Exit For
                  End If
               Next
            End If
            ' The row is rewritten so the later passes treat it like a folder: column 5 points to
            ' the extracted folder, and column 10 to the category folder plus the folder's last
            ' path segment.
            TL.Items(I).SubItems(5).Text = tDir
            TL.Items(I).SubItems(10).Text = GetTransferFolder(TL.Items(I).SubItems(1).Text) & ExtName(tDir, "\") & "\"

            Call DeleteFolder(tDir)
            ExtFolder_Add(tDir)

            ExtMode = "E"
            ExtractZipFile(tDir, FmDir, tProg, rStatus)
            System.Windows.Forms.Application.DoEvents()

            System.Threading.Thread.Sleep(25)

            ' Pumps UI messages until ZipWork leaves "S", after which ZipSucc tells whether
            ' extraction worked.
            Do Until ZipWork <> "S"
               System.Windows.Forms.Application.DoEvents()
            Loop
            FolderInfo.FoldSize = 0
            FolderInfo.FileCount = 0
            If ZipSucc = True Then
               TL.Items(I).SubItems(7).Text = DetailFolderInfo(tDir)
            Else
               ' The row is marked Z-E_Fail so the copy pass skips it, while the counting pass
               ' still counts it as one file, which makes the summary show a shortfall.
               Call DeleteFolder(tDir, False)
               TL.Items(I).SubItems(7).Text = "0"
               TL.Items(I).SubItems(8).Text = "Z-E_Fail"
               PutFailList(TL.Items(I).SubItems(6).Text)
            End If
         End If
      Next
      FileTransfer.rTransInfo.Text = ""
      tFileCnt = 0
      wFileCnt = 0
      ' Files and Z-E_Fail rows count as one file each; other rows count every file in their
      ' folder tree.
      For I = 0 To TL.Items.Count - 1
         FolderInfo.FileCount = 0
         FolderInfo.FoldCount = 0
         Select Case TL.Items(I).SubItems(8).Text
            Case "F", "Z-E_Fail"
               FolderInfo.FileCount = 1
            Case Else
               Call DetailFolderTreeInfo(TL.Items(I).SubItems(5).Text)
         End Select
         tFileCnt = tFileCnt + FolderInfo.FileCount
      Next
      FileTransfer.rTransInfo.Text = mData(31)
      System.Windows.Forms.Application.DoEvents()

      ' Sizes are totalled again because extracted zip rows now carry the folder size instead of
      ' the archive size.
      Call SetTransferSize()

      System.Windows.Forms.Application.DoEvents()
      tProg.Maximum = tFileSize
      tProg.Value = 0
      For I = 0 To TL.Items.Count - 1
         If WorkFlag = False Then Exit For
         If TL.Items(I).SubItems(8).Text <> "Z-E_Fail" Then
            FmDir = TL.Items(I).SubItems(5).Text
            If TL.Items(I).SubItems(8).Text = "F" Then
               ' Target path is drive + category folder + file name.
               tDir = tDrive & GetTransferFolder(TL.Items(I).SubItems(1).Text) & TL.Items(I).SubItems(6).Text
               wFmDaisy = ""
               Call CopyFileTransfer(FmDir, tDir, tProg, cProg, "1", rStatus, rStatusInfo)
               wCnt = wCnt + 1
            End If
            If TL.Items(I).SubItems(8).Text = "D" Or TL.Items(I).SubItems(8).Text = "Z" Then
               tDir = TL.Items(I).SubItems(10).Text
               wFmDaisy = TL.Items(I).SubItems(12).Text
               wFmAudioDocument = TL.Items(I).SubItems(11).Text

               ' When either marker is set, the folder's contents are copied relative to the drive
               ' root instead of under column 10.
               If wFmDaisy <> "" Or wFmAudioDocument <> "" Then
                  tDir = "\"
               End If

               Call CopyFile(FmDir, tDir, tProg, cProg, rStatus, rStatusInfo, TL.Items(I).SubItems(1).Text, tDrive)
            End If
         End If
      Next
      ' For example, with tFileCnt 10 and wFileCnt 8 the summary adds a failed count of 2, then
      ' each FailList entry from index 1 on its own line, stopping at the first empty slot.
      wStr = mData(36) & ". " & mData(37) & ": " & Format(tFileCnt, "#,##0") & ", " & mData(38) & ": " & Format(wFileCnt, "#,##0")
      If tFileCnt <> wFileCnt Then
         wStr = wStr & ", " & mData(39) & ": " & Format(tFileCnt - wFileCnt, "#,##0")

         For Y = 1 To UBound(FailList)
            If FailList(Y) = "" Then Exit For
            wStr = wStr & vbCrLf
            wStr = wStr & FailList(Y)
         Next
      End If

      rStatusInfo.Text = wStr
      rButton.Focus()
      System.Windows.Forms.Application.DoEvents()
      Return wCnt
   End Function

   ''' <summary>
   ''' Recursively copies the files of FmFile whose extension fits the category FmCate, then walks
   ''' its subfolders with the target path extended by each folder name; every destination is
   ''' FmDrive &amp; prefix &amp; tDir &amp; file name.
   ''' </summary>
   Public Function CopyFile(ByVal FmFile As String, ByVal tDir As String, ByVal tProg As ProgressBar, ByVal cProg As ProgressBar, _
                          ByVal rStatus As RichTextBox, ByVal rStatusInfo As TextBox, ByVal FmCate As String, ByVal FmDrive As String) As Boolean
      Dim fso As New FileSystemObject
      Dim fil As Scripting.File
      Dim fol As Scripting.Folder, fol1 As Scripting.Folder
      Dim subDir, sFile As String
      Dim AudioRow As Integer
      Dim fileExt As String
      Dim I, J, DocRow As Integer
      Dim ExtOK, ExtAudioOK, ExtDocumentOK As Boolean

      AudioRow = 1
      DocRow = 6

      '----------- file --------------
      fol = fso.GetFolder(FmFile)
      For Each fil In fol.Files
         sFile = ""
         ExtOK = True
         If WorkFlag = False Then Exit For

         fileExt = UCase(ExtName(fil.Name, "."))

         ' For audio categories a file passes only if its upper-cased extension matches an entry
         ' in sDir row 1, columns 2 to 20, which are read up to the first blank; an empty FmCate
         ' matches no filter, so every file passes.
         If FmCate = "Audio" Or FmCate = "Misc audio" Or FmCate = "Audio Books" Or FmCate = "Podcasts" Then
            ExtOK = False
            For I = 2 To 20
               If sDir(AudioRow, I) = "" Then Exit For
               If fileExt = UCase(sDir(AudioRow, I)) Then
                  ExtOK = True
                  Exit For
               End If
            Next
         End If

         If FmCate = "Document" Then
            ExtOK = False
            For I = 2 To 20
               If sDir(DocRow, I) = "" Then Exit For
               If fileExt = UCase(sDir(DocRow, I)) Then
                  ExtOK = True
                  Exit For
               End If
            Next
         End If
         ' ALL accepts document or audio extensions and sets sFile to the matched row's column 1
         ' as a path prefix; audio is checked second, so an extension listed in both rows takes
         ' the audio prefix.
         If FmCate = "ALL" Then
            ExtOK = False
            ExtDocumentOK = False
            ExtAudioOK = False

            For I = 2 To 20
               If sDir(DocRow, I) = "" Then Exit For
               If fileExt = UCase(sDir(DocRow, I)) Then
                  ExtDocumentOK = True
                  ExtOK = True
                  sFile = sDir(DocRow, 1)
                  Exit For
               End If
            Next

            For J = 2 To 20
               If sDir(AudioRow, J) = "" Then Exit For
               If fileExt = UCase(sDir(AudioRow, J)) Then
                  ExtAudioOK = True
                  ExtOK = True
                  sFile = sDir(AudioRow, 1)
                  Exit For
               End If
            Next
         End If

         ' Files at this level are skipped for those book categories when a DAISY marker is set,
         ' and for DAISY when an audio-document marker is set.
         If ((FmCate = "BookShare" Or FmCate = "NLS" Or FmCate = "RFB&D") AndAlso wFmDaisy <> "") Or (FmCate = "DAISY" AndAlso wFmAudioDocument <> "") Then

         Else
            If ExtOK = True Then
               Call CopyFileTransfer(fil.Path, FmDrive & sFile & tDir & fil.Name, tProg, cProg, "1", rStatus, rStatusInfo)
               wCnt = wCnt + 1
            End If
         End If
      Next

      For Each fol1 In fol.SubFolders
         If WorkFlag = False Then Exit For
         subDir = tDir & fol1.Name & "\"
         ' Under a DAISY marker, a folder that GetFolderCategoryDaisy accepts is skipped for audio
         ' and document categories; for other categories it is recursed into with an empty
         ' category, so every file in it is copied, and under ALL it also gets the
         ' GetTransferFolder(SubNM) prefix.
         If wFmDaisy <> "" Then
            If GetFolderCategoryDaisy(fol1.Path) = True Then
               If FmCate = "Audio" Or FmCate = "Misc audio" Or FmCate = "Audio Books" Or FmCate = "Podcasts" Or FmCate = "Document" Then
               ElseIf FmCate = "ALL" Then
                  Call CopyFile(fol1.Path, GetTransferFolder(SubNM) & subDir, tProg, cProg, rStatus, rStatusInfo, "", FmDrive)
               Else
                  Call CopyFile(fol1.Path, subDir, tProg, cProg, rStatus, rStatusInfo, "", FmDrive)
               End If
            Else
               Call CopyFile(fol1.Path, subDir, tProg, cProg, rStatus, rStatusInfo, FmCate, FmDrive)
            End If
         Else
            Call CopyFile(fol1.Path, subDir, tProg, cProg, rStatus, rStatusInfo, FmCate, FmDrive)
         End If
      Next

      fol = Nothing
      fil = Nothing
   End Function

   ''' <summary>
   ''' Copies one file by reading it whole into memory and writing it in mconBufferSize chunks,
   ''' advancing both progress bars and the status line after each chunk; returns False when the
   ''' copy fails or is stopped.
   ''' </summary>
   Public Function CopyFileTransfer(ByVal FmFile As String, ByVal ToFile As String, ByVal tProg As ProgressBar, ByVal cProg As ProgressBar, _
                                    ByVal ProgGbn As String, ByVal rStatus As RichTextBox, ByVal rStatusInfo As TextBox) As Boolean
      Dim FmFileSize, cppFileSize As Long
      Dim tDir As String
      Dim ProgValue As Integer
      Dim tFileName As String = ""
      Dim tFile As String
      Dim cppFile() As Byte
      Dim fr As System.IO.FileStream = Nothing, fw1 As System.IO.FileStream = Nothing
    Try
      WorkFlag = True
      wFileCnt = wFileCnt + 1

      ToFile = System.IO.Path.GetFullPath(ToFile)
      tFile = ExtName(ToFile, "\")
      ' Keeps the path minus the file name and its separator, e.g. "E:\a\b.mp3" gives "E:\a".
      tDir = Mid(ToFile, 1, Len(ToFile) - Len(tFile) - 1)
      If System.IO.File.Exists(ToFile) = True Then
         System.IO.File.Delete(ToFile)
      End If
      If System.IO.Directory.Exists(tDir) = False Then
         System.IO.Directory.CreateDirectory(tDir)
      End If
      FmFileSize = FileLen(FmFile)

      ' An empty source needs no chunk loop, so an empty target is created and counted as copied.
      If FmFileSize = 0 Then
         Dim fw As New System.IO.FileStream(ToFile, IO.FileMode.Create)
         fw.Close()
         Return True
      End If

      cppFileSize = FmFileSize
      cProg.Maximum = FmFileSize
      cProg.Value = 0

      Dim FI As System.IO.FileInfo = New System.IO.FileInfo(FmFile)
      fr = FI.OpenRead()
      ' A file longer than Integer.MaxValue makes CInt throw, which lands in Catch and counts as a
      ' failure.
      Dim FileLength As Integer = CInt(FI.Length)
      ' The buffer is one byte longer than the file, but LastCnt starts at Length - 1, which is
      ' the file length, so the extra byte is never written.
      ReDim cppFile(0 To FileLength)

      Dim AllDone As Integer = fr.Read(cppFile, 0, FileLength)
      fr.Close()

      fw1 = New System.IO.FileStream(ToFile, IO.FileMode.Create)
      Dim LastCnt As Integer = cppFile.Length - 1
      Dim amtCopy As Integer
      Dim wP As Integer

      For wP = 0 To cppFile.Length - 1 Step mconBufferSize
         If WorkFlag = False Then
            Exit For
         End If
         If LastCnt > mconBufferSize Then
            fw1.Write(cppFile, wP, mconBufferSize)
            amtCopy = mconBufferSize
         Else
            fw1.Write(cppFile, wP, LastCnt)
            amtCopy = LastCnt
         End If
         LastCnt = LastCnt - amtCopy

         ' Both bars are clamped at their maximum, because tFileSize and the actual byte totals
         ' can differ.
         If cProg.Value + amtCopy > cProg.Maximum Then
            cProg.Value = cProg.Maximum
         Else
            cProg.Value = cProg.Value + amtCopy
         End If
         If tProg.Value + amtCopy > tProg.Maximum Then
            tProg.Value = tProg.Maximum
         Else
            tProg.Value = tProg.Value + amtCopy
         End If

         ProgValue = CInt(tProg.Value / tProg.Maximum * 100)
         If ProgValue > 100 Then ProgValue = 100
         rStatusInfo.Text = "Transfer rate: " & ProgValue.ToString & "% ( " & wFileCnt.ToString & " of " & tFileCnt.ToString & " )"
         rStatusInfo.Focus()
         System.Windows.Forms.Application.DoEvents()
      Next

      fw1.Close()
      ' A copy stopped part way leaves no cut file behind and is not counted.
      If LastCnt > 0 Then
         System.IO.File.Delete(ToFile)
         wFileCnt = wFileCnt - 1
         Return False
      End If

      FI = Nothing
      Erase cppFile
      Return True
    Catch ex As System.Exception
       If fr IsNot Nothing Then fr.Close()
       If fw1 IsNot Nothing Then fw1.Close()
       wFileCnt = wFileCnt - 1
       PutFailList(ExtName(FmFile, "\"))
       Return False
    End Try

   End Function
   ''' <summary>
   ''' Lists USB slots 1 to 10 that have a device ID, as "X:" or "X: (name)", selects the first
   ''' entry and enables the transfer button only when at least one drive was found.
   ''' </summary>
   Public Sub SetDriveList(ByVal dList As ComboBox)
      dList.BeginUpdate()
      '---------------- Drive ------------
      Dim z As Integer
      dList.Items.Clear()

      For z = 1 To 10
         If USBDisk(z).DeviceID <> "" Then
            If USBDisk(z).DeviceNM <> "" Then
               dList.Items.Add(USBDisk(z).DeviceID & ": (" & USBDisk(z).DeviceNM & ")")
            Else
               dList.Items.Add(USBDisk(z).DeviceID & ":")
            End If
         End If
      Next
      If dList.Items.Count > 0 Then
         dList.SelectedIndex = 0
         FileTransfer.bTransfer.Enabled = True
      Else
         FileTransfer.bTransfer.Enabled = False
      End If
      dList.EndUpdate()
   End Sub

End Module
