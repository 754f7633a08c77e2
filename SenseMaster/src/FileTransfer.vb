''' <summary>
''' A dialog for copying the queued transfer list to a chosen drive, with overall and per-file
''' progress bars. Load localizes the captions and calls InitForm, which fills the drive list,
''' reselects the drive saved in eData(6) and rebuilds the transfer list. The OK handler runs the
''' copy through ModFileTransfer.QListFileTransfer and stores the chosen drive letter back in
''' eData(6). The shared WorkFlag is True only while a copy is running. Escape, Stop and Close clear
''' it, and Escape and Close shut the dialog at once only when it is already False.
''' </summary>
Public Class FileTransfer

    Private Sub FileTransfer_KeyDown(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, DriveList.KeyDown

        ' KeyPreview, set in Load, lets Escape reach this handler whichever control has focus.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If WorkFlag = False Then
                Me.Close()
            Else
                ' While a copy runs, Escape does not close the form; it shows the message at index
                ' 36 of mData and clears WorkFlag, the same as the Stop button.
                rTransInfo.Text = mData(36)
                MessageBox.Show(rTransInfo.Text)
                Application.DoEvents()
                WorkFlag = False
            End If
        End If
        Application.DoEvents()
    End Sub
    Private Sub FileTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.KeyPreview = True
        ' Setting the maximum and minimum size to the current size keeps the dialog from being
        ' resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        Label1.Text = My.Resources.SenseMaster.TRANSFER_DIALOG_DEVICE

        GroupBox1.Text = My.Resources.SenseMaster.TRANSFER_DIALOG_STATUS
        Label3.Text = My.Resources.SenseMaster.TRANSFER_DIALOG_WHOLE
        Label4.Text = My.Resources.SenseMaster.TRANSFER_DIALOG_CURRENT

        bTransfer.Text = My.Resources.SenseMaster.COMMON_OK
        bClose.Text = My.Resources.SenseMaster.COMMON_CANCEL
        bCancel.Text = My.Resources.SenseMaster.TRANSFER_DIALOG_STOP

        tName.Text = My.Resources.SenseMaster.COMMON_TITLE
        cName.Text = My.Resources.SenseMaster.MAIN_CATEGORY
        fSize.Text = My.Resources.SenseMaster.COMMON_SIZE
        Status.Text = My.Resources.SenseMaster.COMMON_STATUS

        Me.Text = My.Resources.SenseMaster.TRANSFER_DIALOG

        InitForm()
    End Sub
    ''' <summary>
    ''' Resets the dialog to its idle state. It is also called at the start of every transfer, so it
    ''' must not depend on Load having just run.
    ''' </summary>
    Private Sub InitForm()

        FTMode = 0
        PBar1.Value = 0
        PBar2.Value = 0

        TList.Items.Clear()

        bCancel.Enabled = False
        rTransInfoCurrent.Enabled = False
        rTransInfo.Enabled = False

        ModFileTransfer.SetDriveList(DriveList)


        ' Reselects the drive whose letter the last completed transfer stored in eData(6), for
        ' example "E" for a drive text beginning "E:\".
        SeekCombo(DriveList, eData(6))

        TList.Items.Clear()
        SetTransferList()

        DriveList.Focus()

        Application.DoEvents()

    End Sub
    Private Sub bTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTransfer.Click

        Dim cnt As Integer

        Try
            ' Clears the failure entries from index 1 upward, so index 0 is left as it was.
            For cnt = 1 To UBound(FailList)
                FailList(cnt) = ""
            Next

            ' InitForm rebuilds the drive list and reselects the saved drive, so the user's
            ' current choice is saved here and restored afterwards.
            cnt = Me.DriveList.SelectedIndex
            Call InitForm()

            Me.DriveList.SelectedIndex = cnt
            wFileCnt = 0
            tFileCnt = 0

            rTransInfoCurrent.Enabled = True
            rTransInfo.Enabled = False
            bTransfer.Enabled = False
            bCancel.Enabled = True
            bClose.Enabled = False
            rTransInfoCurrent.Text = "Extracting...."

            rTransInfoCurrent.Focus()
            Application.DoEvents()

            ' Must be set before the copy call, because Stop, Escape and Close look at this flag
            ' to decide between cancelling and closing.
            WorkFlag = True
            ErrorFlag = False

            Call WorkIn(Me)


            ' The first character of the drive text is saved as the default drive, and the first
            ' two are passed to the copy. For "E:\" these are "E" and "E:".
            eData(6) = Mid$(DriveList.Text, 1, 1)
            FTMode = 1
            rTransInfoCurrent.Text = mData(31)
            Application.DoEvents()
            ModFileTransfer.QListFileTransfer(Mid$(DriveList.Text, 1, 2), PBar1, PBar2, rTransInfo, rTransInfoCurrent, bCancel)

            Call WorkOut(Me)

            ' ErrorFlag set during the copy skips the completed state and the tray notice.
            If ErrorFlag Then
                Call WorkOut(Me)
                bClose.Enabled = True
                WorkFlag = False
                Exit Sub
            End If

            WorkFlag = False
            Application.DoEvents()

            Call WorkOut(Me)

            DriveList.Enabled = False
            bTransfer.Enabled = False
            bCancel.Enabled = False
            bClose.Enabled = True
            bClose.Text = "&Close"

            ' The tray balloon appears only on the path with no error and no exception.
            Main.NotifyIcon.BalloonTipText = "Transfer completed."
            Main.NotifyIcon.ShowBalloonTip(0)
            Application.DoEvents()
        Catch ex As Exception
            ' On an exception, OK and Close are enabled again, so the user can retry or leave.
            Call WorkOut(Me)
            bTransfer.Enabled = True
            bClose.Enabled = True
            WorkFlag = False

            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        WorkFlag = False
        rTransInfo.Text = mData(36)
        Application.DoEvents()
    End Sub

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        If WorkFlag Then
            WorkFlag = False
            ' Clearing WorkFlag cancels the copy. The close itself waits for the timer's tick
            ' instead of happening inside this handler.
            Timer1.Enabled = True
        Else
            Me.Close()
        End If
        Application.DoEvents()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs only after Close was pressed during a copy, and shuts the dialog on the first tick.
        Me.Close()
    End Sub

    Private Sub DriveList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DriveList.KeyPress

    End Sub


    ''' <summary>
    ''' Enter in the drive list starts the transfer, the same as OK, and only while OK is enabled.
    ''' </summary>
    Private Sub DriveList_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles DriveList.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            bTransfer.PerformClick()
        End If
    End Sub

End Class
