' A fixed-size dialog that renames a drive's volume through the Windows SetVolumeLabel API. It
' opens showing the shared SDCardNM. On OK or Enter it applies tSDLabel's text to the drive in
' SDCardDrv. On success it stores the new name in SDCardNM and the matching USBDisk entry, then
' closes.
Option Strict Off

Public Class ChangeLabel

    Private Declare Function SetVolumeLabel Lib "kernel32" Alias "SetVolumeLabelA" (ByVal lpRootPathName As String, ByVal lpVolumeName As String) As Integer

    Private Sub ChangeLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.KeyPreview = True

        ' Equal maximum and minimum sizes lock the form at its designer size.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        tSDLabel.Text = SDCardNM
        Label1.Text = My.Resources.SenseMaster.CHANGE_SD_DIALOG_LABEL
        bOK.Text = My.Resources.SenseMaster.COMMON_OK
        bClose.Text = My.Resources.SenseMaster.COMMON_CANCEL
        Me.Text = My.Resources.SenseMaster.CHANGE_SD_DIALOG
        tSDLabel.Focus()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        Me.Close()
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Dim i As Integer


        ' When LinkDevice is False, message mData(49) is shown and nothing is renamed.
        If LinkDevice = False Then
            MessageBox.Show(mData(49), Me.Text)
            Exit Sub
        Else

            Application.DoEvents()

            ' If the rename fails, the dialog stays open with no message.
            If ChangeVolumeLabel(SDCardDrv, tSDLabel.Text) = True Then
                SDCardNM = tSDLabel.Text
                ' Only the first USBDisk slot in 1 to 10 whose DeviceID equals SDCardDrv's first
                ' character is updated.
                For i = 1 To 10
                    If USBDisk(i).DeviceID = Mid(SDCardDrv, 1, 1) Then
                        USBDisk(i).DeviceNM = SDCardNM
                        Exit For
                    End If
                Next i

                MessageBox.Show(mData(40), Me.Text)

                Me.Close()
            End If


        End If

    End Sub

    Public Function ChangeVolumeLabel(ByVal DriveLetter As String, ByVal NewDriveVolume As String) As Boolean

        Dim r As Long

        On Error Resume Next
        ' Appending a backslash forms the root path the API expects. Any error leaves r at 0, so
        ' the function returns False.
        r = SetVolumeLabel(DriveLetter & "\", NewDriveVolume)
        ChangeVolumeLabel = IIf(r = 0, False, True)

    End Function

    Private Sub tSDLabel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tSDLabel.KeyDown

        ' Ctrl+Z restores the last saved name instead of undoing a single edit.
        If e.Control And e.KeyCode = Keys.Z Then
            tSDLabel.Text = SDCardNM
        End If

        If e.KeyCode = Keys.Enter Then
            bOK_Click(sender, e)
        End If

    End Sub
End Class
