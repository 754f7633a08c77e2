Imports System.Net
Imports System.Text
Imports System.Threading
Imports Ionic.Zip

<Assembly: Apartment(ApartmentState.STA)>
<Assembly: NonParallelizable>

''' <summary>
''' What the tests share: the program's main window as the program shows it, folders and files
''' made for a test, and the dialogs' message boxes answered with OK.
''' </summary>
Module TestSupport

    ''' <summary>The program's main window, shown (Load and Shown run) as the program starts it.</summary>
    Function ShownMain() As Global.SenseMaster.Main
        Dim window As Global.SenseMaster.Main = Global.SenseMaster.My.MyProject.Forms.Main
        If Not window.Visible Then window.Show()
        Application.DoEvents()
        Return window
    End Function

    ''' <summary>The settings file that BasicInfoWrite writes beside the program.</summary>
    ReadOnly Property BasicInfoFile As String
        Get
            Return Path.Combine(TestContext.CurrentContext.TestDirectory, "Data", "AppFiles", "BasicInfo.TXT")
        End Get
    End Property

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "smtest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes Size bytes that differ from file to file, and returns them.</summary>
    Function WriteFile(ByVal FilePath As String, ByVal Size As Integer) As Byte()
        Dim data(Size - 1) As Byte
        Dim random As New Random(FilePath.GetHashCode())
        random.NextBytes(data)
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        File.WriteAllBytes(FilePath, data)
        Return data
    End Function

    Sub WriteText(ByVal FilePath As String, ByVal Text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        File.WriteAllText(FilePath, Text)
    End Sub

    ''' <summary>Book metadata as a DAISY package file carries it, padded like a real one.</summary>
    Function BookMetadata(ByVal Identifier As String, ByVal Title As String) As String
        Return "<?xml version=""1.0""?>" & vbLf & "<package><metadata>" & vbLf & Identifier & vbLf &
               "<dc:Title>" & Title & "</dc:Title>" & vbLf & "</metadata></package>" & vbLf &
               String.Concat(Enumerable.Repeat("<!-- manifest and spine -->" & vbLf, 12))
    End Function

    ''' <summary>A zip whose first entry is the book's package file, with the rest encrypted when a password is given.</summary>
    Sub MakeBookZip(ByVal ZipPath As String, ByVal Metadata As String, ByVal Content As Dictionary(Of String, Byte()), Optional ByVal Password As String = Nothing)
        Using zip As New ZipFile()
            zip.AddEntry("book.opf", Encoding.UTF8.GetBytes(Metadata))
            zip.Password = Password
            For Each entry In Content
                zip.AddEntry(entry.Key, entry.Value)
            Next
            zip.Save(ZipPath)
        End Using
    End Sub

    ''' <summary>Runs a search of Folder, subfolders included, through the main window.</summary>
    Sub SearchFolder(ByVal window As Global.SenseMaster.Main, ByVal Folder As String)
        eData(11) = "-1"
        window.CatFilter.SelectedIndex = 0
        window.sFolder.Text = Folder
        window.bSearch.PerformClick()
    End Sub

    ''' <summary>Title, category and destination of each row, sorted.</summary>
    Function Rows(ByVal List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & " | " & r.SubItems(1).Text & " | " & r.SubItems(10).Text).OrderBy(Function(r) r, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>Selects the rows whose titles are given and presses Add.</summary>
    Sub QueueRows(ByVal window As Global.SenseMaster.Main, ByVal ParamArray Titles As String())
        For Each row As ListViewItem In window.FList.Items
            If Titles.Contains(row.Text) Then row.Focused = True
            row.Selected = Titles.Contains(row.Text)
        Next
        window.bAddRemoveQ.PerformClick()
    End Sub

    ''' <summary>Answers every message box with OK while Work runs, and returns their texts.</summary>
    Function AnsweringMessageBoxes(ByVal Work As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim answer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                                            texts.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                                            box.Close()
                                        End If
                                    Next
                                End Sub
        answer.Start()
        Try
            Work()
        Finally
            answer.Stop()
        End Try
        Return texts
    End Function

    ''' <summary>Describes the USB device stand-in and puts its drive folder in a new working folder.</summary>
    Function PlugDevice(ByVal Description As String) As String
        Dim folder As String = NewFolder()
        Directory.SetCurrentDirectory(folder)
        Environment.SetEnvironmentVariable("SENSEMASTER_USB_DEVICE", Description)
        Return Path.Combine(folder, "E:")
    End Function
End Module
