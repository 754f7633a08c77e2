Imports Ionic.Zip

''' <summary>The message files and read-me picked for each locale, and the data they must hold.</summary>
Public Class SettingsTests
    <Test>
    Public Sub EachLocaleReadsItsMessageFileAndReadMe()
        Dim window As Global.SenseMaster.Main = ShownMain()
        ' The locale is restored in Finally and the settings are read again, so later tests see
        ' the usual messages.
        Dim locale As Integer = window.dwLocaleID
        Try
            ' Each locale id is paired with the read-me file it must select.
            For Each choice In {Tuple.Create(1033, "ReadMe.txt"), Tuple.Create(1042, "ReadMeKr.txt"), Tuple.Create(14337, "ReadMeAr.txt")}
                window.dwLocaleID = choice.Item1
                ' mData is cleared before each read so an entry left from an earlier locale cannot
                ' pass the check.
                Array.Clear(mData, 0, mData.Length)
                EnvInfoRead()
                Assert.That(fReadme, [Does].EndWith("\Data\AppFiles\" & choice.Item2))
                Assert.That(File.Exists(fReadme), [Is].True)
                Assert.That(mData(1), [Is].EqualTo("No internet connection."))
                ' These message slots must be filled for every locale tried.
                Assert.That({1, 2, 17, 20, 23, 31, 33, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 49, 50, 51, 52}.Where(Function(n) String.IsNullOrEmpty(mData(n))), [Is].Empty)
            Next
        Finally
            window.dwLocaleID = locale
            EnvInfoRead()
        End Try
    End Sub

    <Test>
    Public Sub TurningOffRememberDropsTheStoredPassword()
        ShownMain()
        ' The stored password in eData(1) with remember on in eData(2) make the dialog open with
        ' the password filled and the save box ticked.
        eData(1) = "secret" : eData(2) = "-1" : CallMenu = False
        Dim dialog As New BooksharePassword
        dialog.Show()
        Assert.That({dialog.tBookPswd.Text, CStr(dialog.cSavePass.Checked)}, [Is].EqualTo({"secret", "True"}))

        dialog.cSavePass.Checked = False
        dialog.bOk.PerformClick()

        ' Unticking save clears the stored password and sets the remember flag to "0".
        Assert.That({eData(1), eData(2)}, [Is].EqualTo({"", "0"}))
        Assert.That(TmpZipPswd, [Is].EqualTo("secret"), "the password is still used this time")
    End Sub

    <Test>
    Public Sub WrongPasswordMessageIsTheOneTheUnzipCodeLooksFor()
        Dim zipPath As String = Path.Combine(NewFolder(), "locked.zip")
        MakeBookZip(zipPath, "x", New Dictionary(Of String, Byte()) From {{"a.mp3", New Byte(99) {}}}, "right")
        Dim message As String = ""
        Using zip As ZipFile = ZipFile.Read(zipPath)
            Try
                zip("a.mp3").ExtractWithPassword(Path.GetTempPath(), ExtractExistingFileAction.OverwriteSilently, "wrong")
            Catch ex As Exception
                message = ex.Message
            End Try
        End Using
        ShownMain()
        Assert.That(mData(50), [Is].EqualTo(message))
    End Sub
End Class
