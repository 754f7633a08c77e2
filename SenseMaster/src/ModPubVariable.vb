' Module-level state shared across the program: a Scripting FileSystemObject created when the
' module loads, counters, flags and lists. ListCount groups two Int32 counters with an Int64 size,
' and lCount holds three of them.
Imports Scripting

Module ModPubVariable
    Public Structure ListCount
        Public fCnt As Int32
        Public dCnt As Int32
        Public Size As Int64
    End Structure
    Public FSO As FileSystemObject = New FileSystemObjectClass
    Public Fld As Folder
    Public fUpdateF As String
    Public ItmX As ListViewItem
    Public pListInx(2) As Int32
    Public ExtListDir As String
    Public EscTransfer As Boolean
    Public EscDownload As Boolean
    Public EscExtract As Boolean
    Public WorkFlag As Boolean
    Public ErrorFlag As Boolean
    Public lCount(2) As ListCount
    Public FailList(100) As String
    ''' <summary>
    ''' Arrays declared with (100) have 101 slots, indices 0 through 100.
    ''' </summary>
    Public AutoUpdate As Boolean
    Public PingCnt As Int32
    Public IntCont As Boolean
    Public ExtFolderIs(100) As String
    Public T1Cnt As Int32
    Public CallMenu As Boolean
    Public ZipPass As Boolean
    Public PassOk As Boolean

End Module
