''' <summary>
''' Starts the built program with no arguments and polls the trace log every 100 ms, up to 300
''' times, for the main form's start entry. It then waits one more second and expects the process to
''' be still running. The Finally block kills the process if it is alive, after which the log must
''' hold both start entries and no frmMain_Load entry.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub NoArguments_OpensMainWindowAndLogsStart()
        Dim logFile As String = Path.Combine(DatDir, "TraceLog.txt")
        File.Delete(logFile)
        Dim exe As String = Path.Combine(clsMain.AppPath, "NonWebCapture.exe")
        Using p As Process = Process.Start(New ProcessStartInfo(exe) With {.UseShellExecute = False})
            Try
                For i As Integer = 1 To 300
                    Threading.Thread.Sleep(100)
                    If File.Exists(logFile) AndAlso File.ReadAllText(logFile).Contains("frmMain-----START-----") Then Exit For
                Next
                Threading.Thread.Sleep(1000)
                Assert.False(p.HasExited)
            Finally
                If Not p.HasExited Then Process.GetProcessById(p.Id).Kill()
            End Try
        End Using
        Dim log As String = File.ReadAllText(logFile)
        Assert.Contains("NonWebCapture.clsMain.Main-----START-----", log)
        Assert.Contains("NonWebCapture.frmMain-----START-----", log)
        Assert.DoesNotContain("frmMain_Load", log)
    End Sub

End Class
