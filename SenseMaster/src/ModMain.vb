' Scans a chosen folder tree into list-view rows with categories, then mirrors those rows into a
' filtered file list (Main.FList) and a transfer queue (Main.QList) that the user edits.
' SetFolderFiles adds rows to the list view it is given, and SetFileListView copies a filtered
' view of Main.SList into FList. File2Queue, RemoveList, FListDoubleClick and ClearQueueList move
' rows between FList and QList, setting column 3 of an FList row to "ADD" when a copy is queued
' and clearing it when the copy is removed. Every row carries the same 13 columns: column 5 is the
' path used to match rows across lists, column 8 is the D/F/Z kind and column 10 is the
' destination. Shared module state such as ItmX, Fld, SubNM, TitleNM, lCount and pListInx links
' the calls, and ZIP files are unpacked into temporary folders tracked in ExtFolderIs until
' ExtFolder_Del removes them.
Imports env = SenseMaster.ModEnvInfo


Module ModMain


    ''' <summary>
    ''' Walks SelectPath recursively, adding one row to lView for each subfolder or file that gets a
    ''' category and advancing pBar once per visited entry. Errors are skipped by On Error Resume
    ''' Next. Subfolders are visited only when env.eData(11) is not "0", and WorkFlag turning False
    ''' stops the loops so the scan can be cancelled.
    ''' </summary>
    Function SetFolderFiles(ByVal SelectPath As String, ByVal lView As ListView, ByVal pBar As ProgressBar, ByVal sText As RichTextBox, ByVal pBar2 As ProgressBar, ByVal sText2 As RichTextBox, ByVal bFirstData As Boolean) As Integer
        On Error Resume Next

        Dim FileIs As Scripting.File
        Dim FolderIs As Scripting.Folder
        Dim sFolder As String
        Dim DestFolder As String

        ' Fld is shared module state, and the recursive calls below overwrite it.
        Fld = FSO.GetFolder(SelectPath)
        CatIndex = 0


        If env.eData(11) <> "0" Then
            If Fld.SubFolders.Count > 0 Then
                For Each FolderIs In Fld.SubFolders
                    If WorkFlag = False Then Exit For
                    If pBar.Value < pBar.Maximum Then pBar.Value += 1
                    ' Progress text, e.g. Value 50 of Maximum 200 gives "25% (50 / 200)" after the
                    ' searching resource string.
                    sText.Text = My.Resources.SenseMaster.COMMON_SEARCHING & " " & Format((pBar.Value * 100) / pBar.Maximum, "#0") & "% (" & Format(pBar.Value, "#,##0") & " / " & Format(pBar.Maximum, "#,##0") & ") "


                    CatIndex = 0
                    ' Called with False for a folder path; the code below reads the outcome from
                    ' SubNM, sDaisyFolder and TitleNM.
                    GetCategoryInfo(False, FolderIs.Path)

                    ' A folder is listed when it has a category or a DAISY-family value. Otherwise
                    ' it is only searched deeper, as in the Else branch.
                    If SubNM <> "" Or sDaisyFolder <> "" Then '카테고리 값이 나오면
                        ' A DAISY-family folder with no other category takes the family name as
                        ' its category, and sDaisyFolder is cleared so column 12 stays empty for
                        ' it.
                        If (sDaisyFolder = "DAISY" Or sDaisyFolder = "NLS" Or sDaisyFolder = "RFB&D" Or sDaisyFolder = "BookShare") And SubNM = "" Then
                            SubNM = sDaisyFolder
                            sDaisyFolder = ""
                        End If

                        ' Column layout shared by every list: 0 title, 1 category, 2 formatted
                        ' size, 3 queue mark, 4 folder, 5 full path, 6 name, 7 raw size, 8 kind, 9
                        ' name or extension, 10 destination, 11 main category, 12 DAISY family.
                        ItmX = lView.Items.Add(IIf(TitleNM = "", FolderIs.Name, TitleNM))
                        ItmX.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, SubNM))       '서브 카세고리
                        ItmX.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, FileSizeIs(FolderIs.Size)))
                        ItmX.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, ""))
                        ItmX.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, FolderIs.Path))
                        ItmX.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, FolderIs.Path))
                        ItmX.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, FolderIs.Name))
                        ItmX.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, FolderIs.Size))
                        ItmX.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, "D"))
                        ItmX.SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, FolderIs.Name))

                        ' The destination is the category's transfer folder plus the folder's own
                        ' name and a backslash, so the whole folder is copied under its name.
                        DestFolder = GetTransferFolder(SubNM)
                        ItmX.SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, DestFolder & FolderIs.Name & "\"))
                        If SubNM = "Audio&Document" Then
                            ItmX.SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, SubNM))      '메인 카테고리
                        Else
                            ItmX.SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, ""))      '메인 카테고리
                        End If

                        ItmX.SubItems.Insert(12, New ListViewItem.ListViewSubItem(Nothing, sDaisyFolder))

                        FileCnt += 1
                        ' Audio and mixed audio-document folders get a row of their own and are
                        ' also searched, so their contents get rows too.
                        If SubNM = "Audio&Document" Or SubNM = "Audio" Then '오디오와 문서가 혼합되어 있는 카테고리
                            SetFolderFiles += SetFolderFiles(FolderIs.Path, lView, pBar, sText, pBar2, sText2, False)
                        End If
                        ' FileCnt counts rows across recursive calls; every 101st row yields to
                        ' the message loop.
                        If FileCnt > 100 Then
                            FileCnt = 0
                            Application.DoEvents()
                        End If
                        If WorkFlag = False Then Exit For
                        Application.DoEvents()
                    Else
                        ' A folder without a category gets no row, but its contents are still
                        ' scanned.
                        SetFolderFiles += SetFolderFiles(FolderIs.Path, lView, pBar, sText, pBar2, sText2, False)
                    End If

                Next FolderIs
            End If
        End If


        ' 파일 정보 
        Fld = FSO.GetFolder(SelectPath)
        For Each FileIs In Fld.Files
            ' Cleared for each file so a previous ZIP's title does not carry into a plain file's
            ' destination.
            sFolder = ""
            TitleNM = ""
            If pBar.Value < pBar.Maximum Then pBar.Value += 1
            sText.Text = My.Resources.SenseMaster.COMMON_SEARCHING & " " & Format((pBar.Value * 100) / pBar.Maximum, "#0") & "% (" & Format(pBar.Value, "#,##0") & " / " & Format(pBar.Maximum, "#,##0") & ") "
            Application.DoEvents()
            If WorkFlag = False Then Exit For
            Application.DoEvents()
            GetCategoryInfo(True, FileIs.Name)
            If ExtNM = "ZIP" Then '압축 파일이면 
                ' The temporary folder is named after the archive minus its last four characters,
                ' e.g. "book.zip" becomes ExtListDir\book.
                Dim TempFile = ExtListDir & "\" & Mid(FileIs.Name, 1, Len(FileIs.Name) - 4)    '압축파일 이름의 폴더를 temp 에
                DeleteFolder(TempFile, True) ' 중간에 강제 종료 되었을 경우! 동일 이름 폴더 
                ' Recorded so ExtFolder_Del can delete it later.
                ExtFolder_Add(TempFile)
                MainSearch.GBox1.Visible = True
                ExtMode = "L"
                ExtractZipFile(TempFile, FileIs.Path, pBar2, sText2)
                System.Threading.Thread.Sleep(25)
                ' The scan resumes only after ZipWork is no longer "S". DoEvents keeps the window
                ' responsive while the extraction runs.
                Do While ZipWork = "S"
                    Application.DoEvents()
                Loop
                Application.DoEvents()
                ' The extracted folder is categorised, so the ZIP row takes the category and title
                ' of its contents; sFolder then places it in a subfolder named after that title.
                GetCategoryInfo(False, TempFile)
                Application.DoEvents()
                sFolder = TitleNM & "\"
                MainSearch.GBox1.Visible = False
            End If
            If SubNM <> "" Then
                ItmX = lView.Items.Add(IIf(TitleNM = "", FileIs.Name, TitleNM))
                ItmX.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, SubNM))       '서브 카세고리
                ItmX.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, FileSizeIs(FileIs.Size)))
                ItmX.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, ""))
                ItmX.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, FileIs.ParentFolder.Path))
                ItmX.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, FileIs.Path))
                ItmX.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, FileIs.Name))
                ItmX.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, FileIs.Size))
                ' Z marks an archive and F a plain file; folder rows use D.
                ItmX.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, IIf(ExtNM = "ZIP", "Z", "F")))  '파일, 폴더 구분 
                ItmX.SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, IIf(ExtNM = "ZIP", TitleNM, ExtNM)))
                DestFolder = GetTransferFolder(SubNM)
                ' For a plain file sFolder is empty, so the file goes straight into the category's
                ' transfer folder.
                ItmX.SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, DestFolder & sFolder))
                ItmX.SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, ""))
                ItmX.SubItems.Insert(12, New ListViewItem.ListViewSubItem(Nothing, ""))
                FileCnt += 1 '리스트 뷰와 cpu 리소스 소비를 위한 수치임!'
                If FileCnt > 100 Then
                    FileCnt = 0
                    Application.DoEvents()
                End If

            End If
        Next FileIs
    End Function

    ''' <summary>
    ''' Rebuilds Main.FList from Main.SList, keeping rows whose category matches Main.CatFilter.Text
    ''' or can be moved into it. When a row is moved, its category and destination are rewritten in
    ''' SList itself, so later rebuilds and later queued copies see the new values.
    ''' </summary>
    Sub SetFileListView()
        Dim dGubn As String
        Dim iIndex As Integer
        Dim Daisy As Boolean
        Dim TargetFolder As String
        Dim SubData As String
        Dim CumCnt As Integer

        SubData = Main.CatFilter.Text
        Dim sl As ListView = Main.SList
        With Main.FList
            .Items.Clear()
            If sl.Items.Count = 0 Then Exit Sub
            .SmallImageList = Main.ImgList
            For iIndex = 0 To sl.Items.Count - 1
                dGubn = sl.Items(iIndex).SubItems(1).Text
                ' Daisy is True for rows whose column 11 is Audio&Document; such rows may join any
                ' audio filter and the Document filter.
                If sl.Items(iIndex).SubItems(11).Text = "Audio&Document" Then
                    Daisy = True
                Else
                    Daisy = False
                End If
                ' Example: the filter "Podcasts" on an "Audio Books" row rewrites column 1 to
                ' "Podcasts" and column 10 to the Podcasts transfer folder plus the name in column
                ' 6 and a backslash.
                If SubData <> "ALL" And SubData <> dGubn Then
                    If SubData = "Podcasts" And (dGubn = "Audio" Or dGubn = "Misc audio" Or dGubn = "Audio Books" Or Daisy = True) Then
                        sl.Items(iIndex).SubItems(1).Text = SubData
                        TargetFolder = GetTransferFolder(SubData)
                        sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                    ElseIf SubData = "Misc audio" And (dGubn = "Audio" Or dGubn = "Podcasts" Or dGubn = "Audio Books" Or Daisy = True) Then
                        sl.Items(iIndex).SubItems(1).Text = SubData
                        TargetFolder = GetTransferFolder(SubData)
                        sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                    ElseIf SubData = "Audio" And (dGubn = "Misc audio" Or dGubn = "Podcasts" Or dGubn = "Audio Books" Or Daisy = True) Then
                        sl.Items(iIndex).SubItems(1).Text = SubData
                        TargetFolder = GetTransferFolder(SubData)
                        sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                    ElseIf SubData = "Audio Books" And (dGubn = "Misc audio" Or dGubn = "Podcasts" Or dGubn = "Audio" Or Daisy = True) Then
                        sl.Items(iIndex).SubItems(1).Text = SubData
                        TargetFolder = GetTransferFolder(SubData)
                        sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                    ElseIf SubData = "Document" And Daisy = True Then
                        sl.Items(iIndex).SubItems(1).Text = SubData
                        TargetFolder = GetTransferFolder(SubData)
                        sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                    ElseIf (SubData = "BookShare" Or SubData = "NLS" Or SubData = "RFB&D" Or SubData = "DAISY") AndAlso sl.Items(iIndex).SubItems(12).Text <> "" Then
                        CumCnt = InStr(sl.Items(iIndex).SubItems(12).Text, SubData)
                        If CumCnt > 0 Then
                            sl.Items(iIndex).SubItems(1).Text = SubData
                            TargetFolder = GetTransferFolder(SubData)
                            sl.Items(iIndex).SubItems(10).Text = TargetFolder & sl.Items(iIndex).SubItems(6).Text & "\"
                        Else
                            Continue For
                        End If
                    Else
                        ' Any other category mismatch leaves the row out of the view.
                        Continue For
                    End If
                End If
                ItmX = .Items.Add(sl.Items(iIndex).Text)

                ' Rows that are already queued keep the ADD icon (index 8).
                If sl.Items(iIndex).SubItems(3).Text = "ADD" Then
                    ItmX.ImageIndex = 8
                Else
                    ItmX.ImageIndex = GetImageIndex(sl.Items(iIndex).SubItems(1).Text, sl.Items(iIndex).SubItems(8).Text)
                End If
                For CumCnt = 1 To 12
                    ItmX.SubItems.Insert(CumCnt, New ListViewItem.ListViewSubItem(Nothing, sl.Items(iIndex).SubItems(CumCnt).Text))
                Next
                If SubData = "ALL" Then
                    ' In the ALL view, DAISY rows are shown with category "ALL" and icon 0; only
                    ' the FList copy changes, not SList.
                    If Daisy = True Or ItmX.SubItems(12).Text <> "" Then '뭔가 서브 카테고리 값이 있으면' 
                        ItmX.SubItems(1).Text = "ALL"
                        ItmX.ImageIndex = 0
                    End If
                End If
                ' Adds to the lCount(1) folder and file tallies; this method does not reset them.
                If ItmX.SubItems(8).Text = "D" Then
                    lCount(1).dCnt += 1
                Else
                    lCount(1).fCnt += 1
                End If
            Next iIndex
            ' Columns are removed from the end down to index 5, so the indexes still to be removed
            ' stay valid. Only columns 0-4 stay visible, while sub-items 5-12 still hold their
            ' data.
            For iIndex = .Columns.Count - 1 To 5 Step -1
                .Columns.Remove(.Columns(iIndex))
            Next
            .Enabled = IIf(.Items.Count = 0, False, True)
        End With
    End Sub

    ''' <summary>
    ''' Marks each FList row whose path (column 5) and category (column 1) match a queue row. Every
    ''' queue row is compared with every FList row, so the cost grows with the product of the two
    ''' list sizes.
    ''' </summary>
    Sub SetFileListQueue()
        Dim fData2 As String
        Dim sData As String
        Dim fData As String
        Dim tData As String
        Dim iIndex As Integer
        Dim Cum1 As Integer
        Dim ql As ListView = Main.QList
        With Main.FList
            For iIndex = 0 To ql.Items.Count - 1
                For Cum1 = 0 To .Items.Count - 1
                    fData = ql.Items(iIndex).SubItems(5).Text
                    fData2 = .Items(Cum1).SubItems(5).Text
                    sData = ql.Items(iIndex).SubItems(1).Text
                    tData = .Items(Cum1).SubItems(1).Text
                    If fData = fData2 And sData = tData Then
                        .Items(Cum1).SubItems(3).Text = "ADD"
                        .Items(Cum1).ImageIndex = GetImageIndex("ADD", "")
                    End If
                Next Cum1
            Next iIndex
        End With
    End Sub

    ''' <summary>
    ''' Removes FList rows with an empty category. The index advances only when nothing was removed,
    ''' because a removal shifts the next row into the current index.
    ''' </summary>
    Sub SetListDataClear()
        Dim iIndex As Integer
        With Main.FList
            iIndex = 0
            Do While .Items.Count > iIndex
                If .Items(iIndex).SubItems(1).Text = "" Then
                    .Items(iIndex).Remove()
                Else
                    iIndex += 1
                    If .Items.Count < iIndex Then Exit Do
                End If
            Loop
        End With
    End Sub
    
    ''' <summary>
    ''' Copies FList row fInx into the queue with column 3 blank, then marks the FList row "ADD" so
    ''' FListDoubleClick and CheckAddRemoveBtn treat it as already queued.
    ''' </summary>
    Sub File2Queue(ByVal fInx As Integer)
        Dim CumCnt As Integer
        Dim fl As ListView = Main.FList
        With Main.QList
            ItmX = .Items.Add(fl.Items(fInx).Text)
            For CumCnt = 1 To 12
                ItmX.SubItems.Insert(CumCnt, New ListViewItem.ListViewSubItem(Nothing, fl.Items(fInx).SubItems(CumCnt).Text))
                If CumCnt = 3 Then ItmX.SubItems(CumCnt).Text = ""
            Next
            fl.Items(fInx).SubItems(3).Text = "ADD"
            fl.Items(fInx).ImageIndex = GetImageIndex("ADD", "")
            ' Same trimming as in SetFileListView: only columns 0-4 stay visible.
            For CumCnt = .Columns.Count - 1 To 5 Step -1
                .Columns.Remove(.Columns(CumCnt))
            Next
            QListTitleInfo()
        End With
    End Sub

    ''' <summary>
    ''' Undoes a queue entry. With qGubn "F", sInx indexes Main.FList and the matching row in vlist
    ''' is removed; otherwise sInx indexes Main.QList, that queue row is removed first, and the
    ''' matching row in vlist is unmarked and gets its category icon back.
    ''' </summary>
    Sub RemoveList(ByVal vlist As ListView, ByVal sInx As Integer, ByVal qGubn As String)
        Dim cpFolder As String
        Dim iIndex As Integer
        Dim MoveInx As Integer
        If sInx < 0 Then Exit Sub
        If qGubn = "F" Then
            cpFolder = Main.FList.Items(sInx).SubItems(5).Text
        Else
            cpFolder = Main.QList.Items(sInx).SubItems(5).Text
            Main.QList.Items(sInx).Selected = False
            Main.QList.Items(sInx).Focused = False
            Main.QList.Items(sInx).Remove()
            MoveInx = sInx
        End If
        With vlist
            ' Rows are matched by full path alone, ignoring category, unlike SetFileListQueue;
            ' Exit For stops at the first match.
            For iIndex = 0 To .Items.Count - 1 : If .Items(iIndex).SubItems(5).Text = cpFolder Then
                    If qGubn = "F" Then
                        .Items(iIndex).Remove()
                        Main.FList.Items(sInx).SubItems(3).Text = ""
                        Main.FList.Items(sInx).ImageIndex = GetImageIndex(Main.FList.Items(sInx).SubItems(1).Text, Main.FList.Items(sInx).SubItems(8).Text)
                    Else
                        .Items(iIndex).SubItems(3).Text = ""
                        .Items(iIndex).ImageIndex = GetImageIndex(.Items(iIndex).SubItems(1).Text, .Items(iIndex).SubItems(8).Text)
                    End If
                    Exit For
                End If
            Next
        End With
        Main.QList.Enabled = IIf(Main.QList.Items.Count = 0, False, True)
        CheckAddRemoveBtn()
        ' When the queue is empty, focus returns to FList at the index CheckAddRemoveBtn saved in
        ' pListInx(1); otherwise the queue row now at the removed index is selected.
        If Main.QList.Items.Count = 0 Then
            Main.FList.Focus()
            If Main.FList.Items.Count - 1 >= pListInx(1) Then Main.FList.Items(pListInx(1)).Selected = True
        Else
            Main.QList.Focus()
            For iIndex = 0 To Main.QList.Items.Count - 1
                If Main.QList.Items(iIndex).Selected = True Then Main.QList.Items(iIndex).Selected = False
                If Main.QList.Items(iIndex).Focused = True Then Main.QList.Items(iIndex).Focused = False
            Next
            ' Clamps to the last row, e.g. removing index 4 from five rows leaves indexes 0-3, so
            ' row 3 is selected. In the "F" case MoveInx stays 0, so the first queue row is
            ' selected.
            If MoveInx > Main.QList.Items.Count - 1 Then MoveInx = Main.QList.Items.Count - 1
            Main.QList.Items(MoveInx).Selected = True
            Main.QList.Items(MoveInx).Focused = True
        End If
        QListTitleInfo()
    End Sub

    ''' <summary>
    ''' Toggles the selected FList rows, selecting the first row if none is selected. The first pass
    ''' looks for any selected row not yet queued. If one exists, every selected unqueued row is
    ''' queued; otherwise every selected row is removed from the queue, so a mixed selection only
    ''' adds.
    ''' </summary>
    Sub FListDoubleClick()
        Dim iIndex As Integer
        Dim iFlag As Boolean
        Dim sInx As Integer
        iFlag = False
        With Main.FList
            If .Items.Count = 0 Then Exit Sub
            If .SelectedItems.Count = 0 Then .Items.Item(0).Selected = True
            For iIndex = 0 To .Items.Count - 1
                If .Items(iIndex).Selected = True Then
                    sInx = iIndex
                    ItmX = .Items(sInx)
                    If ItmX.SubItems(3).Text = "" Then iFlag = True : Exit For
                End If
            Next
        End With
        With Main.FList
            If .Items.Count = 0 Then Exit Sub
            For iIndex = 0 To .Items.Count - 1
                If .Items(iIndex).Selected = True Then
                    sInx = iIndex
                    ItmX = .Items(sInx)
                    If iFlag Then
                        If ItmX.SubItems(3).Text = "" Then File2Queue(sInx)
                    ElseIf ItmX.SubItems(3).Text = "ADD" Then
                        RemoveList(Main.QList, sInx, "F")
                    End If
                    CheckAddRemoveBtn()
                End If
            Next
            .Focus()
            ' Selects the focused row again after the toggles changed icons and focus.
            .Items(.FocusedItem.Index).Selected = True
        End With
        If Main.QList.Items.Count > 0 Then
            Main.QList.Enabled = True
            ' Focuses the newest queue row.
            Main.QList.Items(Main.QList.Items.Count - 1).Focused = True
        End If
        QListTitleInfo()
    End Sub

    ''' <summary>
    ''' Sets the add and queue buttons from the focused FList row and the queue size, and stores the
    ''' focused index in pListInx(1) for RemoveList. The add buttons are enabled only when the
    ''' focused row is not queued, and the transfer buttons also need LinkDevice. Any exception is
    ''' caught and ignored.
    ''' </summary>
    Sub CheckAddRemoveBtn()
        Try
            With Main.FList
                Main.aAddRemove.Enabled = False
                Main.bAddRemoveQ.Enabled = False
                If .Items.Count > 0 AndAlso .FocusedItem IsNot Nothing Then
                    pListInx(1) = .FocusedItem.Index
                    If .Items(pListInx(1)).SubItems(3).Text = "ADD" Then
                        Main.aAddRemove.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_ADD
                        Main.bAddRemoveQ.Text = My.Resources.SenseMaster.MAIN_ADD_LIST

                    Else
                        Main.aAddRemove.Enabled = True
                        Main.bAddRemoveQ.Enabled = True
                        Main.aAddRemove.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_ADD
                        Main.bAddRemoveQ.Text = My.Resources.SenseMaster.MAIN_ADD_LIST

                    End If
                End If
            End With

            Main.bRemoveIQ.Enabled = False
            Main.bRemoveAQ.Enabled = False
            Main.bTransfer.Enabled = False
            Main.aDelete.Enabled = False
            Main.aTransfer.Enabled = False
            Main.aClear.Enabled = False
            If Main.QList.Items.Count > 0 Then
                Main.bRemoveIQ.Enabled = True
                Main.bRemoveAQ.Enabled = True
                Main.aDelete.Enabled = True
                Main.aClear.Enabled = True
                Main.bTransfer.Enabled = LinkDevice
                Main.aTransfer.Enabled = LinkDevice
            End If
        Catch ex As Exception

        End Try
    End Sub
   
    ''' <summary>
    ''' Empties the queue and clears the ADD mark and icon on every FList row, so the two lists
    ''' agree again.
    ''' </summary>
    Sub ClearQueueList()
        Dim iIndex As Integer
        Main.QList.Items.Clear()
        Main.QList.Enabled = False
        With Main.FList
            For iIndex = 0 To .Items.Count - 1
                If .Items(iIndex).SubItems(3).Text <> "" Then
                    .Items(iIndex).SubItems(3).Text = ""
                    .Items(iIndex).ImageIndex = GetImageIndex(.Items(iIndex).SubItems(1).Text, .Items(iIndex).SubItems(8).Text)
                End If
            Next
            CheckAddRemoveBtn()
        End With
        CheckAddRemoveBtn()
        Main.FList.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes lCount(2) from the queue and writes the result into the GroupBox2 caption. Rows
    ''' of kind D count as folders and all others as files, and the raw sizes in column 7 are summed
    ''' when numeric. Counts use "#,##0", so 1234 files show as "1,234".
    ''' </summary>
    Sub QListTitleInfo()
        Dim Cum1 As Integer
        Dim FileTitle As String

        FileTitle = " " & My.Resources.SenseMaster.MAIN_TRANSFER_LIST & " "
        On Error Resume Next
        lCount(2).fCnt = 0
        lCount(2).dCnt = 0
        lCount(2).Size = 0
        With Main.QList
            If .Items.Count > 0 Then
                For Cum1 = 0 To .Items.Count - 1
                    If .Items(Cum1).SubItems(8).Text = "D" Then
                        lCount(2).dCnt += 1
                    Else
                        lCount(2).fCnt += 1
                    End If
                    If IsNumeric(.Items(Cum1).SubItems(7).Text) Then lCount(2).Size += CLng(.Items(Cum1).SubItems(7).Text)
                Next Cum1
                FileTitle = FileTitle & "(" & My.Resources.SenseMaster.COMMON_FILE & ": " & Format(lCount(2).fCnt, "#,##0") & " " & My.Resources.SenseMaster.COMMON_FOLDER & ": " & Format(lCount(2).dCnt, "#,##0") & " " & My.Resources.SenseMaster.COMMON_SIZE & ": " & FileSizeIs(lCount(2).Size) & ") "
            End If
        End With
        Main.GroupBox2.Text = FileTitle
    End Sub

    ''' <summary>
    ''' Marks every slot of ExtFolderIs as free.
    ''' </summary>
    Sub ExtFolder_Ini()
        Dim sIndex As Integer
        For sIndex = 0 To UBound(ExtFolderIs)
            ExtFolderIs(sIndex) = ""
        Next
    End Sub

    ''' <summary>
    ''' Stores the path in the first free slot. When every slot is taken, the loop ends with sIndex
    ''' one past UBound, so the last slot is overwritten.
    ''' </summary>
    Sub ExtFolder_Add(ByVal ExtfName As String)
        Dim sIndex As Integer
        For sIndex = 0 To UBound(ExtFolderIs)
            If ExtFolderIs(sIndex) = "" Then
                ExtFolderIs(sIndex) = ExtfName
                Exit For
            End If
        Next
        If sIndex > UBound(ExtFolderIs) Then ExtFolderIs(UBound(ExtFolderIs)) = ExtfName
    End Sub

    ''' <summary>
    ''' Deletes each recorded temporary folder with all its contents, ignoring errors such as a
    ''' folder that is already gone, then frees every slot.
    ''' </summary>
    Sub ExtFolder_Del()
        On Error Resume Next
        Dim sIndex As Integer
        For sIndex = 0 To UBound(ExtFolderIs)
            If ExtFolderIs(sIndex) <> "" Then My.Computer.FileSystem.DeleteDirectory(ExtFolderIs(sIndex), FileIO.DeleteDirectoryOption.DeleteAllContents)
        Next
        ExtFolder_Ini()
    End Sub
End Module
