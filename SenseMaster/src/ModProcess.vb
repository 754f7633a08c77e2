Module ModProcess
    ''' <summary>
    ''' This counts processes named ProcNM whose window title equals Main's. When ProcNM names this
    ''' program, it counts itself, so True means a second copy exists. KillFlag kills every match,
    ''' including itself, which goes last.
    ''' </summary>
    Public Function IsRunProcess(ByVal ProcNM As String, Optional ByVal KillFlag As Boolean = False) As Boolean
        Dim ProcessList As System.Diagnostics.Process()
        ProcessList = System.Diagnostics.Process.GetProcessesByName(ProcNM)
        Dim Proc As System.Diagnostics.Process
        Dim Cnt As Int32 = 0
        Dim Self As System.Diagnostics.Process = Nothing
        For Each Proc In ProcessList
            If Proc.MainWindowTitle = Main.Text Then
                Cnt += 1
                If KillFlag Then
                    If Proc.Id = System.Diagnostics.Process.GetCurrentProcess().Id Then
                        Self = Proc
                    Else
                        Proc.Kill()
                    End If
                End If
            End If
        Next
        If Self IsNot Nothing Then Self.Kill()
        System.Windows.Forms.Application.DoEvents()
        If Cnt > 1 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
