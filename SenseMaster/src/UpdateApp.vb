''' <summary>
''' Checks the installed application version against the latest one, then downloads and extracts the
''' update package and hands off to a restart helper. Load shows the form, looks up both versions
''' and either starts the download at once (when AutoDown is set) or closes if no update is needed.
''' The download handler fetches the file, extracts it into ZipFolder while polling ZipWork, records
''' the new version in eData(8) and arms Timer1, which closes this form and Main and then launches
''' SenseMasterRestart.EXE. Shared flags such as WorkFlag, AutoDown, EscDownload and EscExtract
''' coordinate these steps with the key handler and both timers.
''' </summary>
Public Class UpdateApp

    ''' <summary>
    ''' While work is running, Enter sets both escape flags and clears WorkFlag instead of closing.
    ''' Escape only closes when the form is idle, so a running download cannot be dropped by Escape
    ''' alone.
    ''' </summary>
    Private Sub UpdateApp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            If WorkFlag Then
                EscDownload = True
                EscExtract = True
                WorkFlag = False
            Else
                Close()
            End If
            Application.DoEvents()
        ElseIf e.KeyCode = Keys.Escape Then
            If Not WorkFlag Then
                Close()
            End If
        End If
    End Sub

    Private Sub UpdateApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        ' Setting both limits to the current size keeps the form from being resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        Me.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_FIRMWARE
        Me.GBox1.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_LABEL
        Me.bDownload.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_UPDATE
        Me.bClose.Text = My.Resources.SenseMaster.COMMON_CANCEL

        Me.Label1.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_CURRENT_VERSION
        Me.Label3.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_LATEST_VERSION

        ' Showing the form and pumping messages first lets it paint before the blocking version
        ' and internet checks run.
        Me.Show()
        Application.DoEvents()
        Try
            WorkIn(Me)
            WorkFlag = True
            interConnIs = True
            Application.DoEvents()

            LastVersion = False
            RemTxt = ""
            lState.Text = mData(42)

            SetEnvInfoApp()
            FileZipFolder = ZipFolder

            lCurVersion.Text = FileVersionIs(eData(8))

            If CheckInternet() = False Then
                AutoDown = False
                bDownload.Enabled = False
                Application.DoEvents()
                MessageBox.Show(mData(1), Me.Text) 'No internet connection
                WorkOut(Me)
                Me.Close()
                Exit Sub
            Else
                ' In AutoDown mode the latest version is not fetched here, so lLasVersion stays
                ' unset and NewVerText keeps whatever value it already had.
                If Not AutoDown Then
                    GetAppVersion()
                    lLasVersion.Text = FileVersionIs(NewVerText)
                End If
                Application.DoEvents()
            End If


            If Not interConnIs Then
                AutoDown = False
                WorkOut(Me)
                Me.Close()
                Exit Sub
            Else
                Me.Show()
                Application.DoEvents()
                If AutoDown Then
                    bDownload_Click(sender, e)
                Else
                    ' If GetNeedUpdate reports no newer version, the message is shown and the form
                    ' closes without offering a download.
                    If Not GetNeedUpdate() Then
                        MessageBox.Show(mData(2))
                        bDownload.Enabled = False
                        Me.Close()
                        Exit Sub
                    End If
                End If
                AutoDown = False
                WorkFlag = False
                bDownload.Focus()
            End If
            Application.DoEvents()

            WorkOut(Me)
        Catch ex As Exception
            WorkOut(Me)
            MessageBox.Show(ex.Message, Me.Text)
        End Try

    End Sub

    Private Sub bDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDownload.Click
        Dim n As Integer
        Dim msgtext As String
        Try
            ' In AutoDown mode the internet check is skipped because Load has just performed it.
            If Not AutoDown Then
                lState.Text = My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_CHECK
                Application.DoEvents()
                If Not CheckInternet() Then
                    MessageBox.Show(mData(1), Me.Text) ''No internet connection
                    Exit Sub
                End If
            End If
            lState.Text = ""
            ErrorFlag = False
            WorkFlag = True
            EscDownload = False
            EscExtract = False
            bDownload.Enabled = False

            Application.DoEvents()

            DownloadFile = HttpServer & "/Upgrade/SenseMaster/" & NewVerText
            LocDownFile = LocalDownloadFile(NewVerText)
            ' Any earlier copy of the package is removed so the download starts from an empty
            ' file.
            IO.File.Delete(LocDownFile)
            msgtext = GetVersionInfo(DownloadFile, False, True)
            ' The handler only gives up early when the lookup returned no text and no size. In
            ' AutoDown mode it continues even in that case.
            If msgtext = "" And DownloadFileSize = 0 And Not AutoDown Then
                bDownload.Enabled = True
                WorkFlag = False
                Exit Sub
            End If

            lState.Text = mData(43) & " (" & My.Resources.SenseMaster.DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_FILE & " " & FileSizeIs(DownloadFileSize) & ")"
            ' The pause length is 100 ms per MiB of download. For example, a 5,242,880-byte file
            ' gives 5 × 100 = 500 ms, and the value is rounded to an Integer on assignment.
            n = (DownloadFileSize / (1024 * 1024) * 100)

            DownFlag = True
            Application.DoEvents()
            DownFlag = GetDownloadFile(DownloadFile, LocDownFile)
            Application.DoEvents()
            Me.Activate()
            If DownFlag Then

                lState.Text = mData(23) 'Extract file to the zip folder...
                Application.DoEvents()

                DeleteFolder(ZipFolder, True)

                ExtMode = "E"
                GBox1.Visible = True
                ExtractZipFile(ZipFolder, LocDownFile, PBar1, rStatus)
                Application.DoEvents()
                System.Threading.Thread.Sleep(n)
                ' Extraction reports progress through ZipWork, and the loop keeps the UI
                ' responsive until it stops being "S".
                Do While ZipWork = "S"
                    Application.DoEvents()
                Loop
                GBox1.Visible = False
                If Not ZipSucc Then ErrorFlag = True

                If Not ErrorFlag Then
                    ' The new version is recorded only after a successful extraction, so a failed
                    ' update leaves the current version in place.
                    eData(8) = NewVerText ''AppVersion
                    lState.Text = mData(33) 'Update finished.
                    Application.DoEvents()
                    Timer1.Enabled = True
                End If
            End If

            ' After an error the form closes. Otherwise the button is re-enabled and the form
            ' waits for Timer1 to restart the application.
            If ErrorFlag Then
                Close()
            Else
                bDownload.Enabled = True
                WorkFlag = False
            End If
        Catch ex As Exception
            WorkFlag = False
            GBox1.Visible = False
            bDownload.Enabled = True
            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Errors are ignored so that a failure while closing either form still lets the restart
        ' helper launch.
        On Error Resume Next
        Timer1.Enabled = False
        Me.Close()
        Main.Close()
        ' Passing False for Wait returns immediately, so this process can exit while the helper
        ' runs.
        Shell(My.Application.Info.DirectoryPath & "\SenseMasterRestart.EXE", AppWinStyle.NormalFocus, False)
    End Sub

    ''' <summary>
    ''' The timer fires once, disables itself and then starts the download through the same path as
    ''' the button.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        bDownload_Click(sender, e)
    End Sub

End Class
