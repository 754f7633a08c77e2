''' <summary>
''' Password dialog that shows the stored password and "remember" flag from eData, then on OK writes
''' them back and sets PassOk and TmpZipPswd, or on Cancel clears PassOk. Pressing Enter on the form
''' or in the text box runs the OK handler. When CallMenu is set, the remember option is hidden and
''' forced on.
''' </summary>
Public Class BooksharePassword

    Private Sub BooksharePassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            bOk_Click(sender, e)
        End If
    End Sub

    Private Sub BooksharePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' KeyPreview lets the form's KeyDown handler see Enter even while a child control has
        ' focus.
        Me.KeyPreview = True
        ' Pinning both limits to the current size keeps the dialog from being resized.
        MaximumSize = Size : MinimumSize = Size


        If CallMenu Then
            cSavePass.Visible = False : cSavePass.Checked = True
        Else
            ' CBool needs text it can convert, such as the "-1" or "0" that bOk_Click writes.
            cSavePass.Visible = True : cSavePass.Checked = CBool(eData(2))
        End If

        tBookPswd.Text = eData(1)
        tBookPswd.Focus()

        '翻译
        Label1.Text = My.Resources.SenseMaster.BOOKSHARE_PASSWORD_LABEL
        cSavePass.Text = My.Resources.SenseMaster.BOOKSHARE_PASSWORD_REMEMBER
        bOk.Text = My.Resources.SenseMaster.COMMON_OK
        bCancel.Text = My.Resources.SenseMaster.COMMON_CANCEL
        Text = My.Resources.SenseMaster.BOOKSHARE_PASSWORD_DIALOG


        Application.DoEvents()

    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        PassOk = True
        TmpZipPswd = tBookPswd.Text
        If cSavePass.Checked Then
            ' "-1" and "0" are read back by CBool at load as True and False. The password is
            ' stored only when remembering is on; turning it off drops the stored one.
            eData(2) = "-1" : eData(1) = tBookPswd.Text
        Else
            eData(2) = "0" : eData(1) = ""
        End If
        Me.Close()
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        PassOk = False : Me.Close()
    End Sub

    Private Sub tBookPswd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tBookPswd.KeyDown
        If e.KeyCode = Keys.Enter Then
            bOk_Click(sender, e)
        End If
    End Sub

    Private Sub tBookPswd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tBookPswd.TextChanged
        ' TmpZipPswd tracks every edit, so it holds the typed text even after Cancel. Only PassOk
        ' shows which button closed the dialog.
        TmpZipPswd = tBookPswd.Text
    End Sub
End Class
