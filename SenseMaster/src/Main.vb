''' <summary>
''' The main window of the app. Load fills the menus and labels from resources, reads the saved
''' settings and message texts, builds the category filter, then calls GetUSBHubDriveInfo with the
''' eData(7) setting. Shown ends a second running copy and may start an automatic update. Closing
''' saves the settings and deletes the zip extraction folders. List work goes to ModMain: a search
''' fills SList, SetFileListView filters it into FList, SetFileListQueue marks rows already in
''' QList, and CheckAddRemoveBtn sets the buttons. Handlers call these in that order, because each
''' step reads what the one before it wrote.
''' </summary>
Public Class Main

    ''' <summary>
    ''' The user's locale id. 18/1042 (Korean) and 1/14337 (Arabic) pick the six-category layout
    ''' and the localised message files.
    ''' </summary>
    Public dwLocaleID As Integer

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim K As Integer

        ' This must be read before EnvInfoRead, which picks the readme and message files from
        ' dwLocaleID.
        dwLocaleID = System.Globalization.CultureInfo.CurrentCulture.LCID
        ' Blank placeholders for the list icons 0 to 8 that GetImageIndex hands out.
        For K = 0 To 8
            ImgList.Images.Add(New Bitmap(16, 16))
        Next K

        mFile.Text = My.Resources.SenseMaster.MENU_FILE
        mAction.Text = My.Resources.SenseMaster.MENU_FILE_ACTION
        aAddRemove.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_ADD
        aDelete.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_DEL
        aClear.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_CLEAR
        aTransfer.Text = My.Resources.SenseMaster.MENU_FILE_ACTION_TRANSFER
        mExit.Text = My.Resources.SenseMaster.MENU_FILE_EXIT
        mView.Text = My.Resources.SenseMaster.MENU_FILE_VIEW
        mSelect.Text = My.Resources.SenseMaster.MENU_FILE_VIEW_SELECT
        mSearch.Text = My.Resources.SenseMaster.MENU_FILE_VIEW_SEARCH
        mTools.Text = My.Resources.SenseMaster.MENU_FILE_TOOLS
        mBookshare.Text = My.Resources.SenseMaster.MENU_FILE_TOOLS_BOOKSHARE
        mOptions.Text = My.Resources.SenseMaster.MENU_FILE_TOOLS_OPTIONS
        mSDLabel.Text = My.Resources.SenseMaster.MENU_FILE_TOOLS_SD
        mStatus.Text = My.Resources.SenseMaster.MENU_FILE_TOOLS_STATUS
        mHelp.Text = My.Resources.SenseMaster.MENU_FILE_HELP
        mFirmware.Text = My.Resources.SenseMaster.MENU_FILE_HELP_DOWNLOAD
        mUpdate.Text = My.Resources.SenseMaster.MENU_FILE_HELP_UPDATE
        mReadme.Text = My.Resources.SenseMaster.MENU_FILE_HELP_README
        mInfo.Text = My.Resources.SenseMaster.MENU_FILE_HELP_INFO

        Label1.Text = My.Resources.SenseMaster.MAIN_FOLDER
        Label2.Text = My.Resources.SenseMaster.MAIN_CATEGORY
        bSearch.Text = My.Resources.SenseMaster.MAIN_SEARCH
        GroupBox1.Text = My.Resources.SenseMaster.MAIN_FILE_LIST
        bAddRemoveQ.Text = My.Resources.SenseMaster.MAIN_ADD_LIST
        bRemoveIQ.Text = My.Resources.SenseMaster.MAIN_DELETE
        bRemoveAQ.Text = My.Resources.SenseMaster.MAIN_CLEAR
        bTransfer.Text = My.Resources.SenseMaster.MAIN_TRANSFER
        fTitle.Text = My.Resources.SenseMaster.COMMON_TITLE : qTitle.Text = fTitle.Text
        fCategory.Text = My.Resources.SenseMaster.MAIN_CATEGORY : qCategory.Text = fCategory.Text
        fSize.Text = My.Resources.SenseMaster.COMMON_SIZE : qSize.Text = fSize.Text
        fStatus.Text = My.Resources.SenseMaster.COMMON_STATUS : qStatus.Text = fStatus.Text
        fLocation.Text = My.Resources.SenseMaster.COMMON_LOCATION : qLocation.Text = fLocation.Text

        ' EnvInfoRead fills CatFilter from sDir, so the categories come first.
        SetCategoryInfo()
        EnvInfoRead()
        ' eData(3) is the D1 line of BasicInfo.TXT. Main_FormClosing writes the current folder
        ' back to it only when eData(4) is "-1".
        sFolder.Text = eData(3)
        GetUSBHubDriveInfo(eData(7))
        ' At startup QList is empty, so the remove, clear and transfer actions start disabled and
        ' the queue title shows no counts.
        CheckAddRemoveBtn()
        QListTitleInfo()
    End Sub

    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Once this window is up it counts itself, so True means another copy is already running.
        If IsRunProcess(Process.GetCurrentProcess().ProcessName) Then
            ' Close still raises Main_FormClosing, so a second copy also writes BasicInfo.TXT and
            ' runs ExtFolder_Del before it ends.
            Me.Close()
            Exit Sub
        End If
        ' The auto-update path of UpdateApp skips the version check, so it is made here first.
        If AutoUpdate AndAlso CheckInternet() Then
            SetEnvInfoApp()
            GetAppVersion()
            ' interConnIs and GetNeedUpdate must both hold before AutoDown is set and the updater
            ' is shown.
            If interConnIs AndAlso GetNeedUpdate() Then
                AutoDown = True
                ShowUpdateApp()
            End If
        End If
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' eData(4) becomes "-1" when the file stored "1". Otherwise the folder read at load is
        ' written back unchanged.
        If eData(4) = "-1" Then eData(3) = sFolder.Text
        BasicInfoWrite()
        ' This deletes every extraction folder recorded by ExtFolder_Add during searches, then
        ' empties the record.
        ExtFolder_Del()
    End Sub

    Private Sub mExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mExit.Click
        Me.Close()
    End Sub

    Private Sub mSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSelect.Click
        ' The browser starts at the current folder. Cancel leaves sFolder as it was.
        FolderBrowser.SelectedPath = sFolder.Text
        If FolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFolder.Text = FolderBrowser.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' MainSearch scans sFolder into SList inside its Load and closes itself; the list then shows
    ''' the result under the current category.
    ''' </summary>
    Private Sub bSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSearch.Click, mSearch.Click
        MainSearch.Show()
        ' FList is rebuilt first because SetFileListQueue marks FList rows by path and category,
        ' and CheckAddRemoveBtn reads FList's focused row.
        SetFileListView()
        SetFileListQueue()
        CheckAddRemoveBtn()
    End Sub

    Private Sub CatFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CatFilter.SelectedIndexChanged
        ' SetFileListView can rewrite the category and destination of SList rows for the chosen
        ' filter, so the queue marks are applied again afterwards.
        SetFileListView()
        SetFileListQueue()
        CheckAddRemoveBtn()
    End Sub

    Private Sub FList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FList.DoubleClick, bAddRemoveQ.Click, aAddRemove.Click
        ' The double-click, the add button and the menu item share this path. FListDoubleClick
        ' decides from the selected rows whether to add or remove.
        FListDoubleClick()
    End Sub

    Private Sub FList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FList.SelectedIndexChanged, FList.GotFocus
        CheckAddRemoveBtn()
    End Sub

    Private Sub bRemoveIQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemoveIQ.Click, aDelete.Click
        ' Only the first selected queue row is removed. RemoveList with "Q" clears the "ADD" flag
        ' on the FList row with the same full path.
        If QList.SelectedIndices.Count > 0 Then RemoveList(FList, QList.SelectedIndices(0), "Q")
    End Sub

    Private Sub bRemoveAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemoveAQ.Click, aClear.Click
        ClearQueueList()
        ' ClearQueueList empties QList, so the title is rebuilt without counts.
        QListTitleInfo()
    End Sub

    Private Sub bTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTransfer.Click, aTransfer.Click
        ' Drive info is refreshed just before the dialog opens. Disposing the default instance
        ' makes the next ShowDialog create a fresh form.
        GetUSBHubDriveInfo(eData(7))
        FileTransfer.ShowDialog()
        FileTransfer.Dispose()
    End Sub

    Private Sub mBookshare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBookshare.Click
        CallMenu = True
        Dim PassFrm As New BooksharePassword
        PassFrm.ShowDialog()
    End Sub

    Private Sub mOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOptions.Click
        Dim OptFrm As New OptionInfo
        OptFrm.ShowDialog()
    End Sub

    Private Sub mSDLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSDLabel.Click
        GetUSBHubDriveInfo(eData(7))
        ' ChangeLabel reads LinkDevice, SDCardDrv and SDCardNM, so drive info is refreshed first.
        ' Disposing makes its Load run again next time with the current name.
        ChangeLabel.ShowDialog()
        ChangeLabel.Dispose()
    End Sub

    Private Sub mStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mStatus.Click
        GetUSBHubDriveInfo(eData(7))
        Dim StatusFrm As New UsbDevices
        StatusFrm.ShowDialog()
    End Sub

    Private Sub mFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFirmware.Click
        UpdateFirm.ShowDialog()
        UpdateFirm.Dispose()
    End Sub

    Private Sub mUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mUpdate.Click
        ShowUpdateApp()
    End Sub

    ''' <summary>
    ''' A finished update closes this window from inside UpdateApp. Mono then posts no quit message
    ''' (the dialog's loop is current), so the process would keep running; it is posted here.
    ''' </summary>
    Private Sub ShowUpdateApp()
        UpdateApp.ShowDialog()
        UpdateApp.Dispose()
        ' Type.GetType("Mono.Runtime") returns Nothing outside Mono, so ExitThread runs only when
        ' this window was closed and Mono is the runtime.
        If IsDisposed AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
            My.Application.ApplicationContext.MainForm = Nothing
            My.Application.ApplicationContext.ExitThread()
        End If
    End Sub

    Private Sub mReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mReadme.Click
        Try
            ' fReadme was chosen by locale in EnvInfoRead. A missing file, or one with no
            ' associated program, raises, and the message is shown under this window's title.
            Process.Start(fReadme)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub mInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mInfo.Click
        Dim InfoFrm As New WhatSM
        InfoFrm.ShowDialog()
    End Sub
End Class
