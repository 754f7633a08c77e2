' Stand-in for SenseMasterRestart.EXE, the program that puts a downloaded program update in place.
' UpdateApp extracts the update into Data\DownloadFiles\AppFiles\ExtractFiles beside the program,
' closes SenseMaster and starts this from the program's folder. It waits until SenseMaster has
' ended, copies the extracted files into the program's folder (keeping subfolders, overwriting)
' and starts SenseMaster again.
Imports System.Diagnostics
Imports System.IO

Module SenseMasterRestart

    Sub Main()
        Dim AppFolder As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
        Dim ExtractFolder As String = Path.Combine(AppFolder, "Data", "DownloadFiles", "AppFiles", "ExtractFiles")

        Do While Process.GetProcessesByName("SenseMaster").Length > 0
            Threading.Thread.Sleep(200)
        Loop
        For Each FromFile As String In Directory.GetFiles(ExtractFolder, "*", SearchOption.AllDirectories)
            Dim ToFile As String = Path.Combine(AppFolder, FromFile.Substring(ExtractFolder.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(ToFile))
            File.Copy(FromFile, ToFile, True)
        Next
        Process.Start(Path.Combine(AppFolder, "SenseMaster.exe"))
    End Sub

End Module
