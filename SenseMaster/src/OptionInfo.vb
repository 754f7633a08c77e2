''' <summary>
''' Edits four entries of the shared eData settings array: the default folder (3) and three flags
''' (4, 5 and 11). Load copies them into the text box and check boxes and sets the localized
''' captions. OK writes every control back and closes, while Cancel closes without writing. Pressing
''' Enter on any check box runs the same code as OK. Browse opens Main's shared FolderBrowser at the
''' typed path.
''' </summary>
Public Class OptionInfo

#Region "Override Events"

  Private Sub bBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bBrowser.Click

    ' The browser opens at the current text, and cancelling it leaves the text unchanged.
    Main.FolderBrowser.SelectedPath = sFolder.Text
    If Main.FolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
      sFolder.Text = Main.FolderBrowser.SelectedPath
    End If

  End Sub

  Private Sub OptionInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Me.KeyPreview = True
    Me.MaximumSize = Me.Size
    Me.MinimumSize = Me.Size

    'Initial Value
    sFolder.Text = eData(3)
    ' The stored strings "-1" and "0" convert to True and False under Visual Basic's numeric
    ' string conversion, which matches what bOK_Click writes.
    cRemember.Checked = eData(4)
    cUpdate.Checked = eData(5)
    cSearchSubD.Checked = eData(11)

    'Diff. Resource Reference
    Me.Text = My.Resources.SenseMaster.OPTIONS_DIALOG
    Label1.Text = My.Resources.SenseMaster.OPTIONS_DIALOG_DEFAULT_LABEL
    cRemember.Text = My.Resources.SenseMaster.OPTIONS_DIALOG_REMEMBER
    cUpdate.Text = My.Resources.SenseMaster.OPTIONS_DIALOG_UPDATE
    cSearchSubD.Text = My.Resources.SenseMaster.OPTIONS_DIALOG_SUB
    bOK.Text = My.Resources.SenseMaster.COMMON_OK
    bCancel.Text = My.Resources.SenseMaster.COMMON_CANCEL
    bBrowser.Text = My.Resources.SenseMaster.OPTIONS_DIALOG_BROWSER
    sFolder.Focus()

    Application.DoEvents()

  End Sub

#End Region

#Region "Specific Methods"

  Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click

    ' The folder text is stored as typed, without checking that it exists.
    eData(3) = sFolder.Text

    If cRemember.Checked Then
      ' "-1" is written for checked because it is the numeric value of True in Visual Basic, so
      ' the load conversion reads it back as checked.
      eData(4) = "-1"
    Else
      eData(4) = "0"
    End If

    If cUpdate.Checked Then
      eData(5) = "-1"
    Else
      eData(5) = "0"
    End If

    If cSearchSubD.Checked Then
      eData(11) = "-1"
    Else
      eData(11) = "0"
    End If

    Me.Close()

  End Sub
  Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
    Me.Close()
  End Sub

  Private Sub cRemember_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cRemember.KeyDown
    If e.KeyCode = Keys.Enter Then
      ' The KeyEventArgs is passed as the EventArgs argument, so Enter commits every setting
      ' exactly as the OK button does.
      bOK_Click(sender, e)
    End If
  End Sub

  Private Sub cUpdate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cUpdate.KeyDown
    If e.KeyCode = Keys.Enter Then
      bOK_Click(sender, e)
    End If
  End Sub

  Private Sub cSearchSubD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cSearchSubD.KeyDown
    If e.KeyCode = Keys.Enter Then
      bOK_Click(sender, e)
    End If
  End Sub

#End Region

End Class
