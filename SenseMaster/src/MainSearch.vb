''' <summary>
''' Runs a folder scan while showing progress, then closes itself. On load, SetSourceData shows the
''' form, has SetRetrieveBar count the folder tree through DetailFolderTreeInfo to size PBar1, and
''' then has SetFolderFiles fill Main's SList with PBar1, PBar2, rSearch and rUnZip as its progress
''' controls. The shared WorkFlag is set true for the scan. Escape, Cancel and closing the form set
''' it false so other code that reads it can stop.
''' </summary>
Public Class MainSearch

#Region "Common"
  Private Sub MainSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    WorkFlag = False
    Application.DoEvents()

  End Sub

  Private Sub MainSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    ' The first Escape during a scan only clears WorkFlag. Escape closes the form only when no
    ' work is flagged.
    If e.KeyCode = Keys.Escape Then
      If WorkFlag Then
        WorkFlag = False
      Else
        Me.Close()
      End If
    End If
    Application.DoEvents()

  End Sub

  Private Sub MainSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    bCancel.Text = My.Resources.SenseMaster.COMMON_CANCEL
    Me.Text = My.Resources.SenseMaster.MAIN_SEARCH_DIALOG

    SetSourceData()
    Me.Close()

  End Sub

#End Region

#Region "Specific"
  Private Sub SetSourceData()

    Try
      Me.KeyPreview = True
      ' Setting both size limits to the current size stops the dialog from being resized.
      Me.MaximumSize = Me.Size
      Me.MinimumSize = Me.Size

      'Work Animation
      Call WorkIn(Me)
      ' The form is shown and pumped here because Load has not returned yet, so without this
      ' nothing would paint before the scan starts.
      Me.Show()
      Application.DoEvents()

      'Data Initialize
      rSearch.Text = ""
      rSearch.Focus()
      WorkFlag = True

      'Get Working Folder
      Dim sFolder As String = My.Forms.Main.sFolder.Text

      'Initialize Folder State Info.
      SetRetrieveBar(sFolder)
      Application.DoEvents()

      'Initialize File Count
      FileCnt = 0
      ExtMode = "L"
      My.Forms.Main.SList.Items.Clear()
      SetFolderFiles(sFolder, My.Forms.Main.SList, PBar1, rSearch, PBar2, rUnZip, True)
      Application.DoEvents()

      Call WorkOut(Me)
      Me.Close()

    Catch ex As Exception
      Call WorkOut(Me)
      MessageBox.Show(ex.Message, Me.Text)
      Me.Close()

    End Try

  End Sub

  Private Sub SetRetrieveBar(ByVal sFolder As String)

    FolderInfo.FileCount = 0
    FolderInfo.FoldCount = 0
    ' Marquee runs while the totals are unknown. Once DetailFolderTreeInfo has filled FolderInfo,
    ' the bar becomes Blocks with Maximum set to files plus folders, so 40 files and 5 folders
    ' give 45.
    PBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
    rSearch.Text = mData(52)
    Application.DoEvents()

    Call DetailFolderTreeInfo(sFolder)
    PBar1.Style = System.Windows.Forms.ProgressBarStyle.Blocks
    Application.DoEvents()

    PBar1.Maximum = FolderInfo.FileCount + FolderInfo.FoldCount
    PBar1.Value = 0
    PBar2.Value = 0
    Application.DoEvents()

  End Sub

#End Region

#Region "Button Event"

  Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click

    WorkFlag = False
    ' Closing is deferred to Timer1's tick instead of happening inside the click handler. The tick
    ' disables the timer first, so it closes only once.
    Timer1.Enabled = True
    Application.DoEvents()

  End Sub
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    Timer1.Enabled = False
    Me.Close()

  End Sub

#End Region

End Class
