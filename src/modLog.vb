Imports System.IO

Module modLog

    '----------------------------------------------------------
    'トレースログ出力
    '  プログラムフォルダの Dat\TraceLog.txt に日時・内容・例外を追記
    '----------------------------------------------------------
    Public Sub WriteTraceLog(ByVal text As String, ByVal ex As Exception)
        ' Creates Dat when it is missing, so logging works before anything else has made the
        ' folder.
        Dim log_dir As String = Path.Combine(clsMain.AppPath, "Dat")
        If Not Directory.Exists(log_dir) Then
            Directory.CreateDirectory(log_dir)
        End If

        ' The timestamp goes to the millisecond. An exception adds its message and stack trace on
        ' the following lines, and AppendAllText creates the file on first use.
        Dim msg As String = Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & " " & text
        If ex IsNot Nothing Then
            msg &= vbCrLf & ex.Message & vbCrLf & ex.StackTrace
        End If
        File.AppendAllText(Path.Combine(log_dir, "TraceLog.txt"), msg & vbCrLf)
    End Sub

End Module
