' Shows a fixed-size status dialog that lists the USB connection text and each populated USB disk
' slot. Load builds the whole text once from the shared USBConnInfo and USBDisk values, and
' pressing Enter closes the dialog through the same handler as the button.
Imports Microsoft.VisualBasic.FileIO

Public Class UsbDevices

    ''' <summary>
    ''' Enter reaches this handler even when a child control has focus, because Load sets
    ''' KeyPreview.
    ''' </summary>
    Private Sub UsbDevices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call bClose_Click(sender, e)
        End If
    End Sub

    Private Sub UsbDevices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim s1 As String
        Dim s2 As String

        Me.KeyPreview = True

        '  'set min and max sizes to the same to prevent resizing
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        rUSBDevice.Clear()

        s2 = "   " & USBConnInfo
        ' Slots 1 to 10 are scanned, and an empty DeviceID skips the slot, so unused slots add no
        ' blank lines.
        For i = 1 To 10
            s1 = ""
            If USBDisk(i).DeviceID <> "" Then
                If USBDisk(i).DeviceNM <> "" Then
                    s1 = "(" & USBDisk(i).DeviceNM & ")"
                End If
                ' FreeSpace is multiplied by 1048576 before FileSizeIs formats it, while
                ' TotalSpace is divided by 1024 and shown with two decimals; a TotalSpace of 16384
                ' gives "16.00 GB".
                s2 = s2 & vbCr & "   " & USBDisk(i).DeviceID & " : " & s1 & _
                    " " & ModCommon.FileSizeIs(USBDisk(i).FreeSpace * 1024 * 1024) & " of " & Format(USBDisk(i).TotalSpace / 1024, "#,##0.00") & " GB " & My.Resources.SenseMaster.COMMON_AVAILABLE
            End If
        Next i

        rUSBDevice.Text = s2

        Me.Text = My.Resources.SenseMaster.STATUS_DIALOG
        Label1.Text = My.Resources.SenseMaster.STATUS_DIALOG_LABEL
        bClose.Text = My.Resources.SenseMaster.COMMON_OK
    End Sub

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        Me.Close()
    End Sub
End Class
