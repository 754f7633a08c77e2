Option Strict Off
Option Explicit On
Module ModEnvInfo
	
	''' <summary>
	''' Settings from BasicInfo.TXT, stored by index. EnvInfoRead maps each two-character key to its
	''' index, and BasicInfoWrite maps them back.
	''' </summary>
	Public eData(20) As String
    ''' <summary>
    ''' Message texts indexed by the number at the start of each message-file line. A number above
    ''' 100 raises inside the Try, which stops the reading there.
    ''' </summary>
    Public mData(100) As String
    Public fReadme As String
	
	Public Sub EnvInfoRead()
		Dim fPath As String
		Dim tmpStr As String
		Dim ItemStr As String
		Dim K As Integer
		
		' Cleared first so that a setting missing from the file gets the defaults set below.
		For K = 0 To UBound(eData)
			eData(K) = ""
		Next K
		
		Try
			fPath = My.Application.Info.DirectoryPath & "\Data\AppFiles\BasicInfo.TXT"
			FileOpen(1, fPath, OpenMode.Input, OpenAccess.Default)
			Do Until EOF(1)
				tmpStr = LineInput(1)
				' Lines of two characters or fewer are skipped. For example, "D1Books" gives key
				' "D1" and stores "Books" in eData(3).
				If Len(tmpStr) > 2 Then
					fPath = Mid(tmpStr, 1, 2)
					ItemStr = Mid(tmpStr, 3)
                    Select Case fPath
                        Case "00"
                            '...non used.
                        Case "P1" '...setup password.
                            eData(1) = ItemStr
                        Case "P2" '...user password.
                            eData(2) = ItemStr
                        Case "D1"
                            eData(3) = ItemStr
                        Case "D2"
                            eData(4) = ItemStr
                        Case "U1"
                            eData(5) = ItemStr
                        Case "U3"
                            eData(6) = ItemStr
                        Case "U9"
                            eData(7) = ItemStr
                        Case "X1"
                            eData(8) = ItemStr
                        Case "X2"
                            eData(9) = ItemStr
                        Case "X3"
                            eData(10) = ItemStr
                        Case "X4"
                            eData(12) = ItemStr
					Case "U4"
						eData(11) = ItemStr
					End Select
				End If
			Loop 
			' A stored "1" becomes "-1" in memory, which is the value Main and AutoUpdate test.
			' "-1" written back is kept as it is on the next read.
			If eData(4) = "1" Then eData(4) = "-1" '...username well used.
			If eData(5) = "1" Then eData(5) = "-1" '...autoupdate well used.
			If eData(11) = "1" Then eData(11) = "-1"
			FileClose(1)
		Catch ex As Exception
			FileClose(1)
		End Try
		
		If eData(2) = "" Then eData(2) = "0"
		If eData(4) = "" Then eData(4) = "0"
		If eData(5) = "" Then eData(5) = "0"
		If eData(7) = "" Then eData(7) = "0054"
        If eData(11) = "" Then eData(11) = "0"

        TmpZipPswd = eData(1)
		
		AutoUpdate = False
		If eData(5) = "-1" Then AutoUpdate = True
		
        If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Then
            fReadme = My.Application.Info.DirectoryPath & "\Data\AppFiles\ReadMeKr.txt"
        ElseIf Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
            fReadme = My.Application.Info.DirectoryPath & "\Data\AppFiles\ReadMeAr.txt"
        Else
            fReadme = My.Application.Info.DirectoryPath & "\Data\AppFiles\ReadMe.txt"
        End If

        SDCardDrv = ""
		Try
            If Main.dwLocaleID = 18 Or Main.dwLocaleID = 1042 Then
                fPath = My.Application.Info.DirectoryPath & "\Data\AppFiles\MsgListKr.TXT"
            ElseIf Main.dwLocaleID = 1 Or Main.dwLocaleID = 14337 Then
                fPath = My.Application.Info.DirectoryPath & "\Data\AppFiles\MsgListAr.TXT"
            Else
                fPath = My.Application.Info.DirectoryPath & "\Data\AppFiles\MsgList.TXT"
            End If
			
			FileOpen(1, fPath, OpenMode.Input, OpenAccess.Default)
            Do Until EOF(1)
                tmpStr = LineInput(1)
                ' A line needs more than six characters. The number sits in columns 1 to 4 with
                ' spaces removed, and the text starts at column 6. For example, "  40 Done" stores
                ' "Done" in mData(40).
                If Len(tmpStr) > 6 Then
                    fPath = Replace(Mid(tmpStr, 1, 4), " ", "")
                    If fPath <> "" Then
                        ItemStr = Mid(tmpStr, 6)
                        If IsNumeric(fPath) Then
                            mData(CShort(fPath)) = ItemStr
                        End If
                    End If
                End If
            Loop
			FileClose(1)
		Catch ex As Exception
			FileClose(1)
		End Try
		
		ExtListDir = My.Application.Info.DirectoryPath & "\Data\ExtractFiles"
        With Main.CatFilter
            .Items.Clear()
            .Items.Add("ALL")
            For K = 0 To 10
                If sDir(K, 0) <> "" Then
                    .Items.Add(sDir(K, 0))
                End If
            Next K
            ' After Clear the index is -1, so setting it to 0 raises
            ' CatFilter_SelectedIndexChanged in Main, which rebuilds FList from SList.
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        ' Reset on every read, so transfer and label changes stay unavailable until LinkDevice is
        ' set again.
        LinkDevice = False
		IntCont = False
		
	End Sub
	
	
	Public Sub BasicInfoWrite()
		Dim fPath As String
		
		Try
			fPath = My.Application.Info.DirectoryPath & "\Data\AppFiles\BasicInfo.TXT"
			' Output mode replaces the whole file. The keys written match the cases EnvInfoRead
			' reads, and "00" is never written.
			FileOpen(1, fPath, OpenMode.Output, OpenAccess.Default)
            If IsNumeric(eData(4)) = False Then eData(4) = "0"
            If IsNumeric(eData(5)) = False Then eData(5) = "0"
			PrintLine(1, ("P1" & eData(1)))
			PrintLine(1, ("P2" & eData(2)))
			PrintLine(1, ("D1" & eData(3)))
			PrintLine(1, ("D2" & eData(4)))
			PrintLine(1, ("U1" & eData(5)))
			PrintLine(1, ("U4" & eData(11)))
			PrintLine(1, ("U3" & eData(6)))
			PrintLine(1, ("U9" & eData(7)))
			PrintLine(1, ("X1" & eData(8)))
			PrintLine(1, ("X2" & eData(9)))
			PrintLine(1, ("X3" & eData(10)))
			PrintLine(1, ("X4" & eData(12)))
			FileClose(1)
		Catch ex As Exception
			FileClose(1)
            MessageBox.Show(ex.Message)
		End Try
		
	End Sub
End Module
