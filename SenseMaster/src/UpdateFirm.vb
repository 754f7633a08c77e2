Imports sys = System
Imports SI = System.IO

Public Class UpdateFirm
    '################### Getting File information to Download BookSense Firmware Local and Remote Folder######################
    Public DownloadFile, LocDownFile As String
    Public DownFlag As Boolean
    ''' <summary>
    ''' nText holds up to eleven archive names, but VersionInfo fills only entries 0 to 2. ModelNM
    ''' is "XT", "DS" or "NA" and picks both the entry in nText and the eData slot used for that
    ''' model.
    ''' </summary>
    Public nText(10), ModelNM, SubFolder, RootFolder As String

    Private Sub UpdateFirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            WorkFlag = False
            ' fUpdateF acts as the form's state: "N" idle, "D" downloading, "T" transferring.
            ' Escape closes the form only when idle; during a transfer it raises the cancel flags,
            ' and during a download it resets the state to "N".
            Select Case fUpdateF
                Case "N"
                    Me.Close()

                Case "T"
                    EscTransfer = True
                    EscExtract = True
                    _operationCanceled = True
                Case "D"
                    fUpdateF = "N"
            End Select
            ' Pumps pending messages so that loops polling these flags see the change at once.
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
 
    Private Sub UpdateFirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
       
        Me.KeyPreview = True
        '#########################   Min Window Size #################
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        interConnIs = True
        Me.KeyPreview = True
        LastVersion = False
        fUpdateF = "N"
        RemTxt = ""
        HttpServer = ""
        rStatus.Text = mData(42)
        ' The connection check must run before SetEnvInfo, because SetEnvInfo uses interConnIs to
        ' decide whether to query the server and enable Download.
        interConnIs = CheckInternet()
        SetEnvInfo()
        FileZipFolder = ZipFolder
        cModelList.Focus()

        '################################# Labeling control parameters ############################
        Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE
        Label2.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE_MODEL
        Label3.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE_LATEST_VERSION
        Label1.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE_CURRENT_VERSION
        bDownload.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE_DOWNLOAD
        bTransfer.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSE_FIRMWARE_TRNSFER
        bClose.Text = My.Resources.SenseMaster.COMMON_CANCEL
        '################################# Label change end ############################################
        System.Windows.Forms.Application.DoEvents()
    End Sub

    '###################################### Assign corrected Http.txt file and env information  #########################
    Private Sub SetEnvInfo()
        PBar1.Value = 0
        PBar2.Value = 0
        ' The same locale grouping is repeated in bDownload_Click and in the model list below. It
        ' chooses the server, the version list file, the download path and whether the DS model is
        ' offered, so all of these places must be changed together.
        If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Then
            HttpServer = "HTTP://www.updates-asia.example"
            RemTxt = "/Upgrade/SenseMaster/UpgradeKr.txt"
        ElseIf Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
            HttpServer = "HTTP://www.updates-asia.example"
            RemTxt = "/Upgrade/SenseMaster/UpgradeAr.txt"
        Else
            HttpServer = "HTTP://www.updates-global.example"
            RemTxt = "/Upgrade/SenseMaster/Upgrade.txt"
        End If
        '################ Current Firmware version Display ###########################
        lCurVersion.Text = FileVersionIs(eData(9))
        LocFolder = My.Application.Info.DirectoryPath & "\Data\DownloadFiles\FirmWare\"

        '################# Zip Folder to extract download files  #####################
        FileDownApp.ZipFolder = My.Application.Info.DirectoryPath & "\Data\DownloadFiles\FirmWare\ExtractFiles"

        '################# Download Message Alert to further Operation ###############
        DownMesg = mData(20)

        System.Windows.Forms.Application.DoEvents()

        ' With no connection, nText stays unfilled, so the model selection below finds no remote
        ' version to offer.
        If interConnIs = False Then
            bDownload.Enabled = False
        Else
            VersionInfo()
            bDownload.Enabled = True
        End If

        '####################### Available Model Information ####################
        cModelList.Items.Clear()
        cModelList.Items.Add("BookSenseXT(White)")
        cModelList.Items.Add("BookSense(Red)")
        If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Or Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
        Else
            cModelList.Items.Add("BookSenseDS")
        End If
        ' Setting the index after Clear raises SelectedIndexChanged. By then VersionInfo has
        ' already filled nText, so the handler can pick the archive name for the first model.
        cModelList.SelectedIndex = 0
    End Sub

    '################ Get Version details ###################################
    Private Sub VersionInfo()
        NewVerText = GetVersionInfo(HttpServer & RemTxt, True, False)
        ' An empty reply together with a zero size counts as no connection. Otherwise the reply is
        ' split into three ".zip" names separated by one character each.
        If NewVerText = "" And DownloadFileSize = 0 Then
            interConnIs = False
        Else
            Dim g As Integer
            For g = 1 To Len(NewVerText)
                If Mid(NewVerText, g, 4) = ".zip" Then
                    Exit For
                End If
            Next
            ' g points at the first ".zip", so g + 3 is its last character. For
            ' "A.zip,B.zip,C.zip", g = 2 and nText(0) = "A.zip". If no ".zip" is found, g ends one
            ' past the length and nText(0) takes the whole text.
            nText(0) = Mid(NewVerText, 1, g + 3)
            Dim h As Integer
            For h = g + 4 To Len(NewVerText)
                If Mid(NewVerText, h, 4) = ".zip" Then
                    Exit For
                End If
            Next
            ' The second name starts two characters after the first one ends. For the example
            ' above, h = 8, the start is 7 and the length is 8 + 2 - 5 = 5, giving "B.zip".
            nText(1) = Mid(NewVerText, Len(nText(0)) + 2, h + 2 - Len(nText(0)))
            ' The remainder after both names and two separators is the third name. In the example
            ' it starts at 5 + 5 + 3 = 13, giving "C.zip".
            nText(2) = Mid(NewVerText, Len(nText(0)) + Len(nText(1)) + 3)
        End If
    End Sub

    '####################################### Download files from Server  ##############################################################################################
    Private Sub bDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bDownload.Click
        Try
            WorkFlag = True
            bDownload.Enabled = False
            bTransfer.Enabled = False
            bClose.Enabled = False
            ' Setting "D" here means Escape during the download only resets the state and does not
            ' close the form.
            fUpdateF = "D"
            System.Windows.Forms.Application.DoEvents()

            If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Or Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
                DownloadFile = HttpServer & "/Upgrade/" & NewVerText
            Else
                DownloadFile = HttpServer & "/Upgrade/SenseMaster/" & NewVerText
            End If
            LocDownFile = LocalDownloadFile(NewVerText)
            ' Any earlier copy of the archive is deleted first, so a failed download cannot leave
            ' a stale file that bTransChk would treat as ready.
            SI.File.Delete(LocDownFile)
            ' The URL is probed first to get DownloadFileSize, which is shown in the status text
            ' before the real download starts.
            Dim ReceiveStr As String = GetVersionInfo(DownloadFile, False, True)
            If ReceiveStr = "" And DownloadFileSize = 0 Then
                interConnIs = False
                fUpdateF = "N"
                bDownload.Enabled = True
                bClose.Enabled = True
                Exit Sub
            End If

            rStatus.Text = mData(43) & " (" & My.Resources.SenseMaster.COMMON_FILE & My.Resources.SenseMaster.COMMON_SIZE & ": " & FileSizeIs(DownloadFileSize) & ")"
            DownFlag = True
            System.Windows.Forms.Application.DoEvents()
            DownFlag = GetDownloadFile(DownloadFile, LocDownFile)

            System.Windows.Forms.Application.DoEvents()

            If DownFlag = False Then
                rStatus.Text = mData(41)
                System.Windows.Forms.Application.DoEvents()
                bDownload.Enabled = True
                bTransfer.Enabled = False
                bClose.Enabled = True
            Else

                rStatus.Text = mData(44)
                MessageBox.Show(mData(44), Text)
                bDownload.Enabled = False
                ' bTransChk is called without an argument, so it checks NewVerText, the file just
                ' downloaded, and also points LocDownFile at it for the transfer.
                bTransfer.Enabled = bTransChk()
                bClose.Enabled = True
                ' The downloaded name is stored in the same eData slot that
                ' cModelList_SelectedIndexChanged reads for this model: 9 for XT, 12 for DS and 10
                ' for the others.
                If ModelNM = "XT" Then
                    eData(9) = NewVerText
                ElseIf ModelNM = "DS" Then
                    eData(12) = NewVerText
                Else
                    eData(10) = NewVerText
                End If
            End If
            fUpdateF = "N"
        Catch ex As Exception
            WorkFlag = False
            fUpdateF = "N"
            bDownload.Enabled = True
            bClose.Enabled = True
            MessageBox.Show(ex.Message, Text)
        End Try
    End Sub

    '####################################### Mirror Files  Transfer to External device  #############################################################################################
    Private Sub bTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bTransfer.Click
        Dim m_interval As Integer
        WorkIn(Me)
        Try
            WorkFlag = True
            EscTransfer = False
            EscExtract = False
            ' "T" lets Escape set EscTransfer and EscExtract while extraction and copying run
            ' inside DoEvents loops.
            fUpdateF = "T"
            PBar1.Value = 0
            PBar2.Value = 0
            DeleteFolder(ZipFolder, True)
            System.Windows.Forms.Application.DoEvents()
            rStatus.Text = mData(23)
            System.Windows.Forms.Application.DoEvents()
            DeleteFolder(ZipFolder, True)

            ExtMode = "E"
            ZipWork = "S"
            ' Extraction reads LocDownFile, which is set by the most recent bTransChk or download.
            If EscExtract = False Then ExtractZipFile(ZipFolder, LocDownFile, PBar1, rStatus)
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(m_interval)

            ' The loop waits, pumping messages, until ZipWork no longer equals "S".
            While ZipWork = "S"
                System.Windows.Forms.Application.DoEvents()
            End While

            rStatus.Text = mData(33)
            System.Windows.Forms.Application.DoEvents()
            Dim tFileCnt As Long = DetailFolderInfo(ZipFolder)
            ' The progress bar maximum is the value DetailFolderInfo returns for the extracted
            ' folder.
            PBar1.Maximum = tFileCnt
            PBar1.Value = 0
            PBar2.Value = 0
            PBar1.Visible = True
            PBar2.Visible = True
            SubFolder = ""
            ' TransferToDevice returns the number of failed copies. Any failure clears WorkFlag,
            ' and a cleared WorkFlag selects the failure message below.
            If EscTransfer = False AndAlso TransferToDevice(ZipFolder) > 0 Then WorkFlag = False
            fUpdateF = "N"
            WorkOut(Me)
            ' No message is shown when ZipPass is False or when extraction was cancelled. A
            ' cancelled transfer is reported with mData(36).
            If ZipPass = True Then
                If EscTransfer = True Then
                    MessageBox.Show(mData(36), Text)
                ElseIf EscExtract = True Then
                Else
                    If WorkFlag = True Then MessageBox.Show(mData(45), Text) Else MessageBox.Show(mData(36) & ". " & mData(39), Text)
                End If
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text)
        End Try
    End Sub

    ''' <summary>
    ''' The function copies every file in SelFolder to FirmDrive and then recurses into each
    ''' subfolder. It returns the count of files whose copy failed, plus one for each caught
    ''' exception.
    ''' </summary>
    Private Function TransferToDevice(ByVal SelFolder As String) As Integer
        Dim Result As Integer
        Dim fso As Scripting.FileSystemObject
        fso = New Scripting.FileSystemObject
        Dim fld As Scripting.Folder
        Dim fil As Scripting.File
        Dim SelSubFolder As Scripting.Folder
        Try
            WorkFlag = True
            ' The cancel check runs before work starts and after each file. It stops on Escape or
            ' when another path has reset the state to "N".
            If (fUpdateF = "N") Or (EscTransfer = True) Then Exit Function
            fUpdateF = "T"
            fld = fso.GetFolder(SelFolder)
            For Each fil In fld.Files
                If Not CopyFileTransfer(fil.Path, FirmDrive & "\" & SubFolder & fil.Name, PBar1, PBar2, "F", FileTransfer.rTransInfo, FileTransfer.rTransInfoCurrent) Then Result = Result + 1
                If (fUpdateF = "N") Or (EscTransfer = True) Then Exit For
            Next
            If fld.SubFolders.Count > 0 Then
                For Each SelSubFolder In fld.SubFolders
                    If (fUpdateF = "N") Or (EscTransfer = True) Then Exit For
                    ' SubFolder is the folder's path relative to ZipFolder, with a trailing
                    ' backslash, and is used as the target prefix. For ZipFolder "C:\Z" and
                    ' "C:\Z\sys\bin", it is "sys\bin\".
                    SubFolder = Mid(SelSubFolder.Path, Len(ZipFolder) + 2) & "\"
                    Result = Result + TransferToDevice(SelSubFolder.Path)
                    ' The recursive call sets fUpdateF to "N" when it finishes, so "T" is restored
                    ' here. Otherwise the next loop check would stop at the following sibling
                    ' folder.
                    fUpdateF = "T"
                Next
            End If
            fUpdateF = "N"
        Catch ex As Exception
            WorkFlag = False
            Result = Result + 1
        End Try
        Return Result
    End Function

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        Me.Close()
    End Sub

    Private Sub cModelList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cModelList.SelectedIndexChanged
        NewVerText = ""
        ModelNM = "NA"
        ' A name containing "XT" gives "XT" and one containing "DS" gives "DS"; anything else
        ' stays "NA". For "BookSense(Red)" the result is "NA", so the first nText entry containing
        ' neither "XT" nor "DS" is chosen.
        If cModelList.Text Like "*XT*" Then ModelNM = "XT"
        If cModelList.Text Like "*DS*" Then ModelNM = "DS"
        For i As Integer = 0 To UBound(nText)
            If ModelNM = "NA" And nText(i) Like "*XT*" Then
                '"Not suitable"
            ElseIf ModelNM = "NA" And nText(i) Like "*DS*" Then
                '"Not suitable"
            ElseIf ModelNM = "NA" Then
                NewVerText = nText(i)
                Exit For
            ElseIf ModelNM = "XT" And nText(i) Like "*" & ModelNM & "*" Then
                NewVerText = nText(i)
                Exit For
            ElseIf ModelNM = "DS" And nText(i) Like "*" & ModelNM & "*" Then
                NewVerText = nText(i)
                Exit For
            End If
        Next
        ' Each model reads the eData slot that bDownload_Click writes for it.
        If ModelNM = "XT" Then
            lCurVersion.Text = FileVersionIs(eData(9))
            bTransfer.Enabled = bTransChk(eData(9))
        ElseIf ModelNM = "DS" Then
            lCurVersion.Text = FileVersionIs(eData(12))
            bTransfer.Enabled = bTransChk(eData(12))
        Else
            lCurVersion.Text = FileVersionIs(eData(10))
            bTransfer.Enabled = bTransChk(eData(10))
        End If
    End Sub

    ''' <summary>
    ''' With no argument, the function checks NewVerText. The check counts as ready only if the
    ''' archive exists locally and SetFirmDrive returns True.
    ''' </summary>
    Private Function bTransChk(Optional ByVal FileNM As String = "") As Boolean
        If FileNM = "" Then FileNM = NewVerText
        ' This line rewrites the LocDownFile field as a side effect, which decides which archive
        ' bTransfer_Click extracts.
        LocDownFile = LocalDownloadFile(FileNM)
        Dim FileReadyIs, FirmDriveSub As Boolean
        bTransfer.Enabled = False
        ' The label always shows the remote name NewVerText, even when a different local file name
        ' is being checked.
        lLasVersion.Text = FileVersionIs(NewVerText)
        FileReadyIs = SI.File.Exists(LocDownFile)

        FirmDriveSub = SetFirmDrive()
        Return FileReadyIs And FirmDriveSub
    End Function
End Class
