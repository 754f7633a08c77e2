''' <summary>
''' Builds the information dialog text on load, taking the build date from the short-date form of
''' the last write time of SenseMaster.exe in the application directory and placing it after fixed
''' product and version lines. Because of On Error Resume Next, an error while reading that file
''' does not stop loading, and the remaining lines are still built. Pinning the minimum and maximum
''' size to the current size prevents resizing, and OK closes the form.
''' </summary>
Public Class WhatSM

    Private Sub WhatSM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim sPath As String

        Me.KeyPreview = True

        '  'set min and max sizes to the same to prevent resizing
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        Dim fi As System.IO.FileInfo
        Dim sVer As String
        Dim sBuildDate As String
        sPath = My.Application.Info.DirectoryPath


        fi = My.Computer.FileSystem.GetFileInfo(sPath & "\SenseMaster.exe")
        sBuildDate = FormatDateTime(fi.LastWriteTime, DateFormat.ShortDate)

        sVer = ""
        sVer = sVer & vbCr
        sVer = sVer & "          BookSense Master SW" & vbCr & vbCr
        sVer = sVer & "          Version: 1.0"
        sVer = sVer & " (Build date: " & sBuildDate & ")" & vbCr & vbCr
        sVer = sVer & "          Copyright (C) 2013 GARBEVIA International Corporation" & vbCr
        Label1.Text = sVer

        Me.Text = My.Resources.SenseMaster.INFO_DIALOG
        bOK.Text = My.Resources.SenseMaster.COMMON_OK
        bOK.Focus()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Me.Close()
    End Sub
End Class
