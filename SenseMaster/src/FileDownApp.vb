Option Strict Off
Option Explicit On
''' <summary>
''' Holds the shared state and helpers for checking whether a newer application build exists on an
''' update server. SetEnvInfoApp must run first: it sets HttpServer and RemTxt from the locale, sets
''' the local folders and puts the current version on UpdateApp. GetAppVersion then fetches the
''' remote version text and shows its version on the same form. GetNeedUpdate compares the two label
''' texts. UpgradeFileName and FileVersionIs read a list file and cut a version out of a file name
''' for these steps.
''' </summary>
Module FileDownApp
	
    Public fsize As Integer
    Public fdown As Integer
    Public FileZipFolder As String
    Public tRate As Double
	Public BeginTime As Single
    Public DownProg As String
    Public HttpServer As String
    Public RemTxt As String
    Public LocTxt As String
    Public RemUpg As String
    Public LocUpg As String
    Public FormClose As Boolean
	Public JobFlag As Boolean
    Public ModelNM As String
	Public AutoDown As Boolean
    Public A52FOpen As Boolean
	
    Public ZipFolder As String
	Public CurVersion As String
	Public NewVersion As String
	Public CurVerText As String
    Public NewVerText As String = ""
	Public LocFolder As String
	Public DownFlag As Boolean
	Public UtlMesg As String
	Public DownMesg As String
	Public LastVersion As Boolean
    Public IsWorking As Boolean
    Public DownloadFile As String
    Public LocDownFile As String
	
	''' <summary>
	''' Returns the last line that matches: with DownProg "U" that is any line, and with "F" a line
	''' whose XT match agrees with ModelNM. Any other DownProg gives "". On error it closes file 1,
	''' shows the message and returns Nothing.
	''' </summary>
	Public Function UpgradeFileName(ByRef LocalFile As String) As String
        On Error GoTo L0
        Dim TmpStr As String
		Dim RetStr As String
		
		RetStr = ""
		FileOpen(1, LocalFile, OpenMode.Input, OpenAccess.Default)
		Do Until EOF(1)
			TmpStr = LineInput(1)
			If DownProg = "U" Then
				RetStr = TmpStr
            ElseIf DownProg = "F" Then
                If ModelNM = "XT" Then
                    If TmpStr Like "*XT*" Then RetStr = TmpStr
                Else
                    If Not TmpStr Like "*XT*" Then RetStr = TmpStr
                End If
			End If
		Loop 
		FileClose(1)
		
        UpgradeFileName = RetStr
        Exit Function
L0:
        FileClose(1)
        MsgBox(Err().Number & ": " & Err().Description)
	End Function
	
	Public Function FileVersionIs(ByRef fStr As String) As String
		Dim RetStr As String
		
        On Error Resume Next
		RetStr = ExtName(fStr, "_")
		' Drops the last four characters, such as a ".zip" ending. If the text is shorter, Mid
		' raises an error, Resume Next skips it, and the ExtName result stays.
		RetStr = Mid(RetStr, 1, Len(RetStr) - 4)
        ' The "none" text makes GetNeedUpdate report that an update is needed.
        If RetStr = "" Then RetStr = My.Resources.SenseMaster.COMMON_NONE
		
		FileVersionIs = RetStr
	End Function
	
	''' <summary>Where a file the server names is saved: its name alone, in LocFolder.</summary>
	Public Function LocalDownloadFile(ByVal ServerFile As String) As String
		' Turning backslashes into slashes makes GetFileName keep only the last segment, so
		' "a\b\c.zip" gives LocFolder & "c.zip".
		Return LocFolder & IO.Path.GetFileName(Replace(ServerFile, "\", "/"))
	End Function
	
	Public Sub SetEnvInfoApp()
        If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Then
            HttpServer = "HTTP://www.intl-updates.example"
            RemTxt = "/Upgrade/SenseMaster/CompanionUpgradeKr.txt"
        ElseIf Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
            HttpServer = "HTTP://www.intl-updates.example"
            RemTxt = "/Upgrade/SenseMaster/CompanionUpgradeAr.txt"
        Else
            HttpServer = "HTTP://www.updates.example"
            RemTxt = "/Upgrade/SenseMaster/CompanionUpgrade.txt"
        End If
		UpdateApp.lCurVersion.Text = FileVersionIs(eData(8))
		LocFolder = My.Application.Info.DirectoryPath & "\Data\DownloadFiles\AppFiles\"
		ZipFolder = My.Application.Info.DirectoryPath & "\Data\DownloadFiles\AppFiles\ExtractFiles"
		DownMesg = mData(17)
		System.Windows.Forms.Application.DoEvents()
	End Sub

	Public Sub GetAppVersion()
		NewVerText = GetVersionInfo(HttpServer & RemTxt, True, True)
		' Both an empty version text and a zero size are needed to mark the connection as down.
		If NewVerText = "" And DownloadFileSize = 0 Then
			interConnIs = False
		End If
        UpdateApp.lLasVersion.Text = FileVersionIs(NewVerText)
        System.Windows.Forms.Application.DoEvents()
	End Sub
	
	Public Function GetNeedUpdate() As Boolean
		
		' The comparison is by text, not by number, so "10" ranks below "9". A "none" on either
		' label forces True.
		If UpdateApp.lLasVersion.Text = My.Resources.SenseMaster.COMMON_NONE Or UpdateApp.lCurVersion.Text = My.Resources.SenseMaster.COMMON_NONE Or UCase(UpdateApp.lLasVersion.Text) > UCase(UpdateApp.lCurVersion.Text) Then
			GetNeedUpdate = True
		Else
			GetNeedUpdate = False
		End If
		
	End Function
	
End Module
