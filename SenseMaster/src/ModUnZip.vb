' Extracts a zip archive with Ionic.Zip on a BackgroundWorker so the form stays responsive,
' showing progress for each entry on a ProgressBar and RichTextBox handed in by the caller.
' ExtractZipFile checks the paths and calls KickoffExtract, which runs UnzipFile on a worker
' thread. The library's progress events go through zip_ExtractProgress to StepEntryProgress, and
' UnzipFile ends with ResetUI. Callers set ExtMode and TmpZipPswd beforehand, poll ZipWork until
' it reads "E", then read ZipSucc and ZipPass for the outcome. The progress controls are updated
' through Invoke when the call comes from off the UI thread.
Imports System.ComponentModel
Imports Ionic.Zip
Imports Ionic.Crc
Imports Microsoft.Win32
Imports System.IO.Path


Module ModUnZip
    ''' <summary>
    ''' Checked in each progress event; when True the library is told to cancel. ExtractZipFile
    ''' resets it to False before each start.
    ''' </summary>
    Public _operationCanceled As Boolean
    Private _backgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private nFilesCompleted As Int32
    Private totalEntriesToProcess As Int32
    ''' <summary>
    ''' UnzipFile clears all 101 entries at the start of every run.
    ''' </summary>
    Public ZfList(100) As String
    Public ExtMode As String
    Public TmpZipPswd As String
    Private _appCuKey As RegistryKey
    Private AppRegyPath As String = "Software\Ionic\VBunZip"
    Private rvn_ZipFile As String = "zipfile"
    Private rvn_ExtractDir As String = "extractdir"
    Public ZipJobFlag As Boolean
    Public gExtFolder As String
    Public gZipFileNM As String
    ''' <summary>
    ''' Completion flag: "" before a run, "S" once the worker is started, and "E" when the run has
    ''' ended, whether or not it succeeded.
    ''' </summary>
    Public ZipWork As String
    Public ZipSucc As Boolean
    ''' <summary>
    ''' Set from the latest ExtractZipFile call; the progress helpers read these fields rather than
    ''' parameters.
    ''' </summary>
    Public UnZipPBar As ProgressBar
    Public UnZipText As RichTextBox
    ''' <summary>
    ''' ExtractZipFile sets this to 0. In mode "E", a first failure while it is 0 sets it to 9 and
    ''' triggers one more attempt.
    ''' </summary>
    Public UnZcnt As Int32

    ''' <summary>
    ''' This returns as soon as the worker starts, and completion is signalled by ZipWork becoming
    ''' "E". A missing or empty file name fails File.Exists, shows the message, and leaves ZipWork
    ''' as "".
    ''' </summary>
    Public Sub ExtractZipFile(ByVal ExtFolder As String, ByVal ZipFileNM As String, ByVal ZipPBar As ProgressBar, ByVal ZipText As RichTextBox)
        Try
            UnZipPBar = ZipPBar
            UnZipText = ZipText
            WorkFlag = True
            ZipWork = ""
            UnZcnt = 0
            If IO.File.Exists(ZipFileNM) = False Then
                MessageBox.Show("That file does not exist", "Cannot Unzip", MessageBoxButtons.OK)
                Exit Sub
            End If
            ' An empty ExtFolder skips extraction without a message: ZipWork stays "" and WorkFlag
            ' stays True.
            If String.IsNullOrEmpty(ZipFileNM) = False And String.IsNullOrEmpty(ExtFolder) = False Then
                ' We run on a dedicated thread.  This prevents the UI from hanging.
                ' BEGIN Prepare for background thread
                If (Not System.IO.Directory.Exists(ExtFolder)) Then
                    System.IO.Directory.CreateDirectory(ExtFolder)
                End If
                ZipWork = "S"
                ' The counter and cancel flag are reset on the calling thread before the worker
                ' exists, so the first progress event counts from 1.
                nFilesCompleted = 0
                _operationCanceled = False
                KickoffExtract(ExtFolder, ZipFileNM, ZipPBar, ZipText)
                Application.DoEvents()
            End If
        Catch exc1 As Exception
            ' Clearing WorkFlag also stops the entry loop in UnzipFile.
            WorkFlag = False
        End Try
    End Sub
    ''' <summary>
    ''' Packs the archive path and the folder into a string array (indices 0 and 1), which UnzipFile
    ''' reads back from e.Argument. A new BackgroundWorker is created for each call without progress
    ''' reporting or cancellation of its own, so progress comes from the zip events instead.
    ''' </summary>
    Private Sub KickoffExtract(ByVal ExtFolder As String, ByVal ZipFileNM As String, ByVal ZipPBar As ProgressBar, ByVal ZipText As RichTextBox)
        Dim userState(2) As String
        userState(0) = ZipFileNM
        userState(1) = ExtFolder
        _backgroundWorker1 = New BackgroundWorker()

        ' Tell the BackgroundWorker to raise the "DoWork" event, 
        ' when you call RunWorkerAsync.
        _backgroundWorker1.WorkerSupportsCancellation = False
        _backgroundWorker1.WorkerReportsProgress = False
        AddHandler _backgroundWorker1.DoWork, AddressOf UnzipFile
        _backgroundWorker1.RunWorkerAsync(userState)
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Runs on the worker thread. The Do loop ends with Exit Do, so it runs once; the only repeat
    ''' is the Continue Do retry in the handler. Success leaves ZipSucc and ZipPass True, and each
    ''' failed path sets both False. Every path except the password retry reaches ResetUI, which
    ''' sets ZipWork to "E".
    ''' </summary>
    Private Sub UnzipFile(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim Cancel As Boolean = False
        Dim userState() As String
        userState = e.Argument
        Dim zipFileNm As String = userState(0)
        Dim ExtractDir As String = userState(1)
        ZipSucc = True
        ZipPass = True
        Dim PIdx As Int32
        For PIdx = 0 To UBound(ZfList)
            ZfList(PIdx) = ""
        Next
        PIdx = 0

        Do
            Try
                ' Using disposes of the archive even when an entry throws, before the Catch runs.
                Using zip As ZipFile = ZipFile.Read(zipFileNm)
                    totalEntriesToProcess = zip.Entries.Count
                    ' The maximum is set on each attempt, so a retry restarts the bar from 0.
                    SetProgressBarMax(zip.Entries.Count)

                    AddHandler zip.ExtractProgress, AddressOf zip_ExtractProgress
                    For Each zipEntry As ZipEntry In zip
                        ' WorkFlag cleared elsewhere stops extraction between entries.
                        If WorkFlag = False Then Exit For
                        zipEntry.UseUnicodeAsNecessary = True

                        If WorkFlag = False Or ZipPass = False Then Exit For
                        ZipPass = True
                        ' Mode "E" extracts every entry and uses TmpZipPswd for encrypted ones.
                        ' Any other mode extracts only the first .opf, ncc.htm or ncc.html entry,
                        ' compared case-insensitively, with TmpZipPswd too, and then stops.
                        If ExtMode = "E" Then
                            If zipEntry.UsesEncryption = True Then
                                zipEntry.ExtractWithPassword(ExtractDir, ExtractExistingFileAction.OverwriteSilently, TmpZipPswd)
                            Else
                                zipEntry.Extract(ExtractDir, ExtractExistingFileAction.OverwriteSilently)
                            End If
                        Else
                            If UCase(zipEntry.FileName) Like "*.OPF" Or UCase(zipEntry.FileName) Like "*NCC.HTM" _
                                Or UCase(zipEntry.FileName) Like "*NCC.HTML" Then

                                zipEntry.ExtractWithPassword(ExtractDir, ExtractExistingFileAction.OverwriteSilently, TmpZipPswd)
                                Exit For
                            End If

                        End If
                        Application.DoEvents()
                    Next zipEntry
                End Using

            Catch exp1 As Exception
                ' On a first failure in mode "E" with UnZcnt at 0, mark it with 9, reset the
                ' counter and read the archive again. A second failure falls through to the
                ' branches below.
                If ExtMode = "E" And UnZcnt = 0 Then
                    UnZcnt = 9
                    nFilesCompleted = 0
                    Continue Do
                ElseIf exp1.Message = mData(50) Then
                    Dim PswdDialog As DialogResult
                    Dim DoReExtract As Boolean
                    If TmpZipPswd <> "" Then
                        PswdDialog = MessageBox.Show(exp1.Message & mData(51), _
                                                     "Password Error", MessageBoxButtons.OKCancel)
                        If PswdDialog = Windows.Forms.DialogResult.OK Then
                            DoReExtract = True
                        Else
                            DoReExtract = False
                        End If
                    Else
                        DoReExtract = True
                    End If
                    If DoReExtract Then
                        CallMenu = False
                        Dim PassFrm As New BooksharePassword
                        PassFrm.ShowDialog()
                        If PassOk Then
                            UnZcnt = 9
                            ' ExtractZipFile starts a new worker and sets ZipWork to "" and then
                            ' "S". The Exit Sub below skips ResetUI, so only that new run reports
                            ' "E".
                            ExtractZipFile(ExtractDir, zipFileNm, UnZipPBar, UnZipText)
                            System.Threading.Thread.Sleep(50)
                        Else
                            ZipSucc = False
                            ZipPass = False
                            Exit Do
                        End If
                    Else
                        ZipSucc = False
                        ZipPass = False
                        Exit Do
                    End If
                    Exit Sub
                Else
                    ' Any other error ends the run as failed.
                    ZipSucc = False
                    ZipWork = "E"
                    ZipPass = False
                End If
            End Try
            Exit Do
        Loop
        ResetUI()

    End Sub

    Private Delegate Sub ZipProgress(ByVal e As ExtractProgressEventArgs)
    ''' <summary>
    ''' Raised by the library on the worker thread. Only the after-entry event advances progress, so
    ''' 12 entries step the bar 12 times.
    ''' </summary>
    Private Sub zip_ExtractProgress(ByVal sender As Object, ByVal e As ExtractProgressEventArgs)
        If _operationCanceled Then
            e.Cancel = True
        Else
            If (e.EventType = ZipProgressEventType.Extracting_AfterExtractEntry) Then
                StepEntryProgress(e)
            ElseIf (e.EventType = ZipProgressEventType.Extracting_BeforeExtractAll) Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called from the worker thread, it re-calls itself through Invoke, which waits for the UI
    ''' thread. There it steps the bar, pauses 100 ms and shows text such as "Extracting 3 of 12
    ''' files...(book/ncc.html)". The pause runs on the UI thread, so 12 entries add about 1.2
    ''' seconds.
    ''' </summary>
    Private Sub StepEntryProgress(ByVal e As ExtractProgressEventArgs)
        If UnZipPBar.InvokeRequired Then
            UnZipPBar.Invoke(New ZipProgress(AddressOf StepEntryProgress), New Object() {e})
        Else
            UnZipPBar.PerformStep()
            System.Threading.Thread.Sleep(100)
            nFilesCompleted += 1
            UnZipText.Text = "Extracting " & String.Format("{0} of {1} files...({2})", nFilesCompleted, totalEntriesToProcess, e.CurrentEntry.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Called from the worker thread, it runs itself once on the bCancel button's thread through
    ''' Invoke and then continues, so ZipWork is set to "E" on both threads with the same value.
    ''' </summary>
    Private Sub ResetUI()
        If FileTransfer.bCancel.InvokeRequired Then
            FileTransfer.bCancel.Invoke(New Action(AddressOf ResetUI))
        End If
        ZipWork = "E"
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Value is zeroed before Maximum is set, and Step is 1, so each PerformStep marks one entry.
    ''' </summary>
    Private Sub SetProgressBarMax(ByVal n As Int32)
        If UnZipPBar.InvokeRequired Then
            UnZipPBar.Invoke(New Action(Of Int32)(AddressOf SetProgressBarMax), New Object() {n})
        Else
            UnZipPBar.Value = 0
            UnZipPBar.Maximum = n
            UnZipPBar.Step = 1
        End If

    End Sub
End Module
