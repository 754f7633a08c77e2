Option Strict Off
Option Explicit On

Module ModCommon

	''' <summary>
	''' InternetGetConnectedState returns nonzero when a connection exists and writes its flags into
	''' dwFlags.
	''' </summary>
	Public Declare Function InternetGetConnectedState Lib "wininet" (ByRef dwFlags As Integer, ByVal dwReserved As Integer) As Integer
	''' <summary>
	''' Shared by DetailFileInfo and DetailFileInfo1, so each call overwrites the previous file's
	''' details.
	''' </summary>
	Public FileList As FileInfoList
    ''' <summary>
    ''' DetailFolderTreeInfo only adds to FileCount and FoldCount, so callers must zero them before
    ''' a new count.
    ''' </summary>
    Public FolderInfo As FolderInfoList

	Public interConnIs As Boolean
	
	Structure FileInfoList
		Dim FileName As String
		Dim FileSize As String
		Dim FileDate As String
		Dim FilePath As String
		Dim FileType As String '...file or folder
	End Structure
	
	Structure FolderInfoList
		Dim FoldSize As String '...folder size
		Dim FileCount As Long '...file count
		Dim FoldCount As Long '...folder count
	End Structure

    ''' <summary>
    ''' Returns the text after the last fStr. For example, "a.b.mp3" with "." gives "mp3". Text
    ''' without fStr is returned whole, and so is "name.", because its empty tail falls back to
    ''' tStr.
    ''' </summary>
    Public Function ExtName(ByVal tStr As String, ByVal fStr As String) As String
        Dim fDot As String

        fDot = ""
        For K = Len(tStr) To 1 Step -1
            If Mid(tStr, K, 1) = fStr Then
                fDot = Mid(tStr, K + 1)
                Exit For
            End If
        Next
        If fDot = "" Then fDot = tStr
        ExtName = fDot
    End Function

    ''' <summary>
    ''' On Error Resume Next hides a missing folder or a failed delete, so the result is always
    ''' True. With CreateFlag the folder is recreated empty.
    ''' </summary>
    Public Function DeleteFolder(ByVal dFolder As String, Optional ByVal CreateFlag As Boolean = True) As Boolean
        On Error Resume Next

        My.Computer.FileSystem.DeleteDirectory(dFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        If CreateFlag Then
            IO.Directory.CreateDirectory(dFolder)
        End If

        DeleteFolder = True
    End Function
	
	Public Sub DetailFileInfo(ByVal FileFullName As String)
		
		Dim fso As New Scripting.FileSystemObject
		Dim fsoFile As Scripting.File
		
		' No error handler here, so a missing file raises to the caller and FileList keeps its old
		' values.
		fsoFile = fso.GetFile(FileFullName)
		
		With fsoFile
			FileList.FileName = .Name
			FileList.FileSize = CStr(.Size)
			FileList.FileDate = CStr(.DateLastModified)
			FileList.FilePath = .Path
			FileList.FileType = .Type
		End With
		
		fsoFile = Nothing
        fso = Nothing
		
	End Sub
	
	Public Sub DetailFileInfo1(ByVal FileFullName As String)
		
        Dim fso As New Scripting.FileSystemObject
        Dim fsoFile As Scripting.File
		
		fsoFile = fso.GetFile(FileFullName)
		
		With fsoFile
			FileList.FileName = .Name
			FileList.FileSize = CStr(.Size)
			FileList.FileDate = CStr(.DateLastModified)
			FileList.FilePath = .Path
			FileList.FileType = .Type
		End With
		
		fsoFile = Nothing
        fso = Nothing
		
	End Sub
	
	Public Function DetailFolderInfo(ByVal FolderNM As String) As Long
		
		
		Dim lFilSize As Long
        Dim fso As New Scripting.FileSystemObject
        Dim foSub As Scripting.Folder
		
		foSub = fso.GetFolder(FolderNM)
		
		With foSub
			' The Scripting Folder's Size covers the whole tree, but FileCount counts only the
			' files directly inside, and FoldCount is left unchanged.
			lFilSize = CLng(.Size) 'force to read folder's size
			FolderInfo.FoldSize = CStr(.Size)
			FolderInfo.FileCount = .Files.Count
		End With
		
		foSub = Nothing
        fso = Nothing
		
		DetailFolderInfo = lFilSize
	End Function
	
	''' <summary>
	''' Recursively sums the sizes of files in FolderNM and, when eData(11) is not "0", in its
	''' subfolders. It also adds to the FolderInfo counts. The result is assigned only at the end,
	''' so a stop through WorkFlag returns 0 for that level.
	''' </summary>
	Public Function DetailFolderTreeInfo(ByVal FolderNM As String) As Long
		
		Dim lFilSize As Long
        Dim fso As New Scripting.FileSystemObject
        Dim foSub As Scripting.Folder
        Dim child As Scripting.Folder
		
		On Error Resume Next
		foSub = fso.GetFolder(FolderNM)
		
		With foSub
			FolderInfo.FileCount = FolderInfo.FileCount + .Files.Count
			For Each fil As Scripting.File In .Files
				lFilSize = lFilSize + fil.Size
			Next
		End With
		
		If WorkFlag = False Then
            foSub = Nothing
            fso = Nothing
			Exit Function
		End If
		
		' eData(11) is the U4 setting. It is the same switch that lets SetFolderFiles enter
		' subfolders.
		If eData(11) <> "0" Then
			If foSub.SubFolders.Count > 0 Then
				For Each child In foSub.SubFolders
					If WorkFlag = False Then
                        foSub = Nothing
                        fso = Nothing
						Exit Function
					End If
					FolderInfo.FoldCount = FolderInfo.FoldCount + 1
					lFilSize = lFilSize + DetailFolderTreeInfo(child.Path)
				Next child
			End If
		End If
		
		' Each recursive call sets FoldSize at its end, and its caller sets it again afterwards,
		' so the top folder's size is what remains.
		FolderInfo.FoldSize = CStr(foSub.Size)
		foSub = Nothing
        fso = Nothing
		
		DetailFolderTreeInfo = lFilSize
	End Function
	
	Public Sub WorkIn(ByRef Frm As System.Windows.Forms.Form)
        With Frm
            .Cursor = System.Windows.Forms.Cursors.WaitCursor
        End With
    End Sub
	
	Public Sub WorkOut(ByRef Frm As System.Windows.Forms.Form)
        Frm.Cursor = System.Windows.Forms.Cursors.Arrow
        ' DoEvents lets the arrow cursor show at once, even when the caller goes on working. Call
        ' WorkIn before the work and WorkOut after it.
        System.Windows.Forms.Application.DoEvents()
    End Sub
	
	Public Function IsConnection(Optional ByRef pConnectMode As Integer = 2) As Boolean
		Dim InternetState As Long
		
		IsConnection = InternetGetConnectedState(InternetState, 0) <> 0
		pConnectMode = InternetState
	End Function

    ''' <summary>
    ''' Selects the first item whose text contains fStr by a Like pattern. Characters such as * ? #
    ''' [ in fStr act as wildcards, and an empty fStr matches the first item.
    ''' </summary>
    Public Sub SeekCombo(ByVal fComBox As System.Windows.Forms.ComboBox, ByVal fStr As String)
        Dim K As Integer

        If fComBox.Items.Count <= 0 Then Exit Sub
        For K = 0 To fComBox.Items.Count - 1
            If fComBox.Items(K).ToString Like "*" & fStr & "*" Then
                fComBox.SelectedIndex = K
                Exit For
            End If
        Next K
    End Sub
	
	''' <summary>
	''' fsize is ByRef and is left scaled and rounded. For example, 1,536,000 becomes 1500 KB, then
	''' 1.46484375 MB, shown as "1.46 MB". Exactly 1024 stays "1,024 Byte" because each test is
	''' strictly greater.
	''' </summary>
	Public Function FileSizeIs(ByRef fsize As Double) As String
		Dim fUnit As String
		
        fUnit = "Byte"
		
		If fsize > 1024 Then
            fUnit = "KB"
			fsize = fsize / 1024
			If fsize > 1024 Then
                fUnit = "MB"
				fsize = fsize / 1024
			End If
			If fsize > 1024 Then
                fUnit = "GB"
				fsize = fsize / 1024
			End If
		End If
		
		fsize = System.Math.Round(fsize, 2)
		
		Select Case fUnit
            Case "Byte"
                    fUnit = fsize.ToString("#,##0") & " " & fUnit
            Case "KB"
                    fUnit = fsize.ToString("#,##0.0") & " " & fUnit
			Case Else
                    fUnit = fsize.ToString("#,##0.00") & " " & fUnit
        End Select
        FileSizeIs = fUnit
	End Function
	
	''' <summary>
	''' Turns seconds into HH:mm:ss. For example, 3725 gives 62 whole minutes and 5 seconds, then 1
	''' hour and 2 minutes, so "1:2:5" is formatted as "01:02:05". Below 60, 42 gives "00:00:42".
	''' </summary>
	Public Function ConvertTime(ByVal TheTime As Single) As String
		
		Dim TSec, TMin, THour As Single
        Dim strTime As String

        strTime = ""
        If TheTime >= 60 Then
            TSec = TheTime
            TMin = TSec / 60
            TMin = Int(TMin)
            TSec = TSec - TMin * 60
            THour = Int(TMin / 60)
            TMin = TMin - THour * 60
            strTime = THour & ":" & TMin & ":" & TSec
            If THour < 0 Then THour = 0
            If TMin < 0 Then TMin = 0
            If TSec < 0 Then TSec = 0
            strTime = Format(CDate(strTime), "HH:mm:ss")
        End If
        If TheTime < 60 Then
            strTime = "00:00:" & TheTime
            strTime = Format(CDate(strTime), "HH:mm:ss")
        End If
        ConvertTime = strTime
    End Function
	
	''' <summary>
	''' Waits dTime milliseconds while pumping messages, because Timer counts seconds. For example,
	''' 500 loops until Timer passes the start plus 0.5.
	''' </summary>
	Public Sub TimeDelay(ByVal dTime As Integer)
        Dim xTime As Double

        xTime = Microsoft.VisualBasic.Timer
        Do While xTime + (dTime / 1000) >= Microsoft.VisualBasic.Timer
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
	
	Public Sub PutFailList(ByVal fStr As String)
		Dim K As Integer
		
		' Filling starts at index 1, so slot 0 is never used. When no slot is empty, fStr is
		' dropped.
		For K = 1 To UBound(FailList)
            If FailList(K) = "" Then
                FailList(K) = fStr
                Exit For
            End If
		Next 
	End Sub
End Module
