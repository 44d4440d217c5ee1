' Keeps a list of web page URLs and saves each page as a capture through
' frmCapture.WebCaptureSave, either once on demand or repeatedly at a fixed number of seconds. The
' grid dgvList is what the user edits; after every add or delete its URLs are copied into
' clsEnv.Fields.WebCapture_Url and written out with clsEnv.serialize, and the interval and folder
' fields are stored the same way. Timing rests on BefTicks, the reference time that
' tmrWebCapture_Tick measures elapsed seconds from, and on Auto_Start, which decides whether the
' tick rearms the timer after a run. FmCloseFlg, set when the form closes, stops a run between
' rows. Run with a URL and a file name as command-line arguments, the form only captures that one
' page and ends the process.
Imports System.IO
Imports System.Drawing.Drawing2D

Public Class frmMain

    '----------------------------------------------------------
    '初期処理
    '
    '----------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Frame 0 is this method itself, so cls_nm and fnc_nm label the trace log and any error
        ' message; every handler below repeats this pattern.
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' A Nothing exception makes this a plain trace entry rather than an error entry.
            WriteTraceLog(cls_nm & "-----START-----", Nothing)

            '環境初期化
            '----------
            Directory.SetCurrentDirectory(clsMain.AppPath)
            Dim dat_dir As String = clsMain.AppPath & "Dat"
            If Not Directory.Exists(dat_dir) Then
                Directory.CreateDirectory(dat_dir)
            End If
            Call clsEnv.initialize()

            'CMD:[キャプチャURL] [キャプチャファイル名]＝指定でのキャプチャのみ実行(デバッグ用処理)
            '-------------------------------------------------------------------------
            Dim arg_url As String = ""
            Dim arg_file As String = ""
            Dim args As String() = Environment.GetCommandLineArgs
            ' args(0) is the program path, so the URL and file name are args(1) and args(2); with
            ' only one of them the normal window opens.
            If UBound(args) >= 1 Then
                arg_url = args(1)
            End If
            If UBound(args) >= 2 Then
                arg_file = args(2)
            End If
            If arg_url <> "" And arg_file <> "" Then
                Me.WindowState = FormWindowState.Minimized
                Me.ShowInTaskbar = False
                ' Here the third argument is a file name from the command line, whereas the timed
                ' run passes the capture folder, and the second argument is -1 rather than a
                ' 1-based row number.
                frmCapture.WebCaptureSave(arg_url, -1, arg_file)
                ' End terminates the process at once, so nothing after it runs and the normal
                ' setup below is skipped entirely.
                Me.Close()
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
                End
                Exit Sub
            End If

            'バージョン情報をタイトルに追加
            '------------------------------
            Dim ver_info As FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            ' The title shows ProductVersion, while the version dialog further down shows
            ' FileVersion.
            Me.Text = clsMain.ProgTitle & " (Ver." & ver_info.ProductVersion & ")"


            'フォームサイズ保持
            '------------------
            Dim fInfo As clsFormInfo = New clsFormInfo
            Dim X As Integer
            Dim Y As Integer
            Dim Width As Integer
            Dim Height As Integer
            Dim frmWindowState As FormWindowState

            ' Whatever X, Y, Width, Height and frmWindowState hold after this call is applied to
            ' the form as its saved position, size and state.
            fInfo.ReadFromSize(Me.Name, X, Y, Width, Height, frmWindowState)

            Me.Left = X
            Me.Top = Y
            Me.Width = Width
            Me.Height = Height
            Me.WindowState = frmWindowState
            Me.ShowInTaskbar = True

            '画面項目設定
            '------------
            Call dgvList.ReadColWidths() '一覧カラム幅復元

            ' Rows are rebuilt from the stored URL array; numbers are 1-based strings, so three
            ' stored URLs give rows "1", "2", "3".
            dgvList.Rows.Clear()
            Dim i As Integer
            For i = 0 To clsEnv.Fields.WebCapture_Url.Length - 1
                dgvList.Rows.Add()
                dgvList.Rows(i).Cells("clmNo").Value = "" & i + 1
                dgvList.Rows(i).Cells("clmUrl").Value = clsEnv.Fields.WebCapture_Url(i)
            Next i

            txtWebCapture_Interval.Text = clsEnv.Fields.WebCapture_Interval
            ' A relative folder is resolved against the current directory, which was set to
            ' clsMain.AppPath above, and the full path is written back into the settings.
            clsEnv.Fields.WebCapture_Folder = Path.GetFullPath(clsEnv.Fields.WebCapture_Folder)
            txtWebCapture_Folder.Text = clsEnv.Fields.WebCapture_Folder

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    '----------------------------------------------------------
    '終了処理
    '
    '----------------------------------------------------------
    Dim FmCloseFlg As Boolean = False
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' The capture loop in the tick checks this flag before each row and leaves early once
            ' the form is closing.
            FmCloseFlg = True
            tmrWebCapture.Enabled = False

            '一覧カラム幅保持
            dgvList.SaveColWidths()

            'フォームサイズ保持
            If Me.WindowState <> FormWindowState.Minimized Then '[アイコン化されていない]場合のみ
                Dim fInfo As clsFormInfo = New clsFormInfo
                fInfo.SaveFromSize(Me.Name, Me.Left, Me.Top, Me.Width, Me.Height, Me.WindowState)
            End If

            WriteTraceLog(cls_nm & "-----E N D-----", Nothing)
            End

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    'URL追加
    '--------
    Private Sub btnAddUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUrl.Click
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            If txtAddUrl.Text = "" Then
                MessageBox.Show("追加するURLを入力してください    ", clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Exact string comparison against each grid cell; URLs that differ only in case or a
            ' trailing slash both get added.
            For i = 0 To dgvList.Rows.Count - 1
                If dgvList.Rows(i).Cells("clmUrl").Value = txtAddUrl.Text Then
                    MessageBox.Show("指定したURLは既に入力されています    ", clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next i

            dgvList.Rows.Add()
            ' After Add the row count equals the new row's 1-based number, e.g. a fourth row gets
            ' 4.
            dgvList.Rows(dgvList.Rows.Count - 1).Cells("clmNo").Value = dgvList.Rows.Count
            dgvList.Rows(dgvList.Rows.Count - 1).Cells("clmUrl").Value = txtAddUrl.Text

            ' The stored array is rebuilt from the grid rather than appended to, so the grid stays
            ' the only source of order; with zero rows this gives an empty array.
            ReDim clsEnv.Fields.WebCapture_Url(dgvList.Rows.Count - 1)
            For i = 0 To dgvList.Rows.Count - 1
                clsEnv.Fields.WebCapture_Url(i) = dgvList.Rows(i).Cells("clmUrl").Value
            Next i
            clsEnv.serialize()

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    'URL削除
    '--------
    Private Sub btnDelUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelUrl.Click
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            If dgvList.SelectedCells.Count <= 0 Then
                MessageBox.Show("削除するURLを選択してください    ", clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim i As Integer
            Dim delrows As Integer() = {}
            ' Several selected cells in one row each add that row's index, so the list can hold
            ' duplicates.
            For i = 0 To dgvList.SelectedCells.Count - 1
                ReDim Preserve delrows(UBound(delrows) + 1)
                delrows(UBound(delrows)) = dgvList.SelectedCells(i).RowIndex
            Next i
            Array.Sort(delrows)
            ' Rows are removed from the highest index down so that earlier indices do not shift;
            ' for selections in rows 2, 2 and 5, sorted to {2, 2, 5}, row 5 goes first, then row
            ' 2, and the second 2 is skipped because it equals its successor.
            For i = UBound(delrows) To 0 Step -1
                Dim delrow As Integer = delrows(i)
                If i < UBound(delrows) AndAlso delrows(i + 1) = delrow Then Continue For
                dgvList.Rows.RemoveAt(delrow)
            Next i

            ' Renumbering after removal keeps clmNo contiguous from 1.
            For i = 0 To dgvList.Rows.Count - 1
                dgvList.Rows(i).Cells("clmNo").Value = "" & i + 1
            Next i

            ReDim clsEnv.Fields.WebCapture_Url(dgvList.Rows.Count - 1)
            For i = 0 To dgvList.Rows.Count - 1
                clsEnv.Fields.WebCapture_Url(i) = dgvList.Rows(i).Cells("clmUrl").Value
            Next i
            clsEnv.serialize()

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    'キャプチャ保存
    '--------------
    Private Sub btnCaptureSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaptureSave.Click
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' Backdating the reference time by a full interval makes the next tick find no seconds
            ' left, so the capture starts on the first tick; with an interval of 10 the time
            ' becomes now minus 10 seconds.
            BefTicks = Now().AddSeconds(-1 * (clsEnv.Fields.WebCapture_Interval)).Ticks 'キャプチャ時刻=(現在時刻-待ち時間)
            tmrWebCapture.Enabled = False : tmrWebCapture.Enabled = True 'タイマー再度起動(※タイマーが多重起動にならないよう注意)

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the continuous mode; the button's colour and caption show which state the next click
    ''' will switch to.
    ''' </summary>
    Private Sub btnCaptureTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaptureTimer.Click
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' The tick turns the timer off during a run, so Auto_Start tells a click made while a
            ' continuous run is in progress to take the stop branch.
            If tmrWebCapture.Enabled = False And Not Auto_Start Then
                btnCaptureTimer.BackColor = Color.LightSkyBlue
                btnCaptureTimer.Text = "連続WEBキャプチャ保存(停止)"
                ' Unlike the one-shot button, the reference time is now, so the first continuous
                ' run waits one full interval.
                BefTicks = Now().Ticks 'キャプチャ時刻=現在時刻
                tmrWebCapture.Enabled = False : tmrWebCapture.Enabled = True 'タイマー再度起動(※タイマーが多重起動にならないよう注意)
                Auto_Start = True
            Else
                ' Copying the other button's colour restores the default look for the stopped
                ' state.
                btnCaptureTimer.BackColor = btnCaptureSave.BackColor
                btnCaptureTimer.Text = "連続WEBキャプチャ保存(開始)"
                stsLabel1.Text = "" 'ステータスバーをクリア
                tmrWebCapture.Enabled = False
                Auto_Start = False
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    '連続キャプチャ制御
    '------------------
    Dim BefTicks As Long
    ''' <summary>
    ''' Auto_Start is set only by btnCaptureTimer_Click, which reads it too, as does the Finally
    ''' block of the tick.
    ''' </summary>
    Dim Auto_Start As Boolean = False
    ''' <summary>
    ''' Each tick either shows the seconds left and returns, or captures every grid row in order;
    ''' only the run path disables the timer, and the Finally block rearms it only in continuous
    ''' mode.
    ''' </summary>
    Private Sub tmrWebCapture_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWebCapture.Tick
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            '処理待ち秒数算出
            '----------------
            Dim s As Double = Val(clsEnv.Fields.WebCapture_Interval) - ((Now.Ticks - BefTicks) / TimeSpan.TicksPerSecond)
            If s > 0 Then '1秒以上の秒数が残っていればループに戻る
                ' Adding 0.999 before Int rounds up, so 6.8 displays as 7 and any fraction above
                ' zero shows at least 1.
                stsLabel1.Text = "WEBキャプチャ保存待ち...(" & Int(s + 0.999) & "秒)"
                stsProgress.Value = 0
                Exit Sub
            End If
        Catch
        End Try

        Try
            'WEBキャプチャ間隔秒が経過した場合に連続キャプチャを実行
            '--------------------------------------------------------
            tmrWebCapture.Enabled = False
            stsProgress.Value = 0

            ' Lets the status bar repaint before the captures begin.
            System.Windows.Forms.Application.DoEvents()

            ' The folder is created on demand, so a newly typed path works on its first run.
            If Directory.Exists(txtWebCapture_Folder.Text) = False Then
                Directory.CreateDirectory(txtWebCapture_Folder.Text)
            End If

            Dim i As Integer
            For i = 0 To dgvList.Rows.Count - 1
                If FmCloseFlg Then Exit Sub 'Xキーでの終了を検知

                ' The bar tops out at 95% during the loop and is set to 100 only afterwards; with
                ' 5 rows the first row shows 19.
                stsProgress.Value = ((i + 1) / (dgvList.Rows.Count) * 100) * 0.95

                'ステータスバーに処理状況表示
                stsLabel1.Text = "WEBキャプチャ保存中..." & i + 1 & "件目"

                'API起動(キャプチャ時にはWebBrowserを表示しない)
                frmCapture.WebCaptureSave(dgvList.Rows(i).Cells("clmUrl").Value, i + 1, txtWebCapture_Folder.Text)
            Next i

            stsProgress.Value = 100
            Application.DoEvents()
            ' Holds the full bar on screen briefly before the Finally block clears it.
            System.Threading.Thread.Sleep(500)

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        Finally
            'ステータスバーをクリア
            stsProgress.Value = 0 : stsLabel1.Text = ""

            ' BefTicks is reset after the run ends, so the next interval counts from completion
            ' rather than from the start of the previous run; a single run leaves the timer off.
            If Auto_Start Then
                BefTicks = Now().Ticks 'キャプチャ時刻=現在時刻
                tmrWebCapture.Enabled = True 'タイマー再度起動(※タイマーが多重起動にならないよう注意)
            End If
        End Try
    End Sub

    'WEBキャプチャ間隔
    '-----------------
    Private Sub txtWebCapture_Interval_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWebCapture_Interval.Validating
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' Val reads the leading number, so "abc" gives 0 and is rejected while "5s" gives 5;
            ' any value above zero passes, including fractions such as 0.5.
            If Val(txtWebCapture_Interval.Text) <= 0 Then
                MessageBox.Show("連続WEBキャプチャ間隔(秒)は1秒以上を入力してください    ", clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The stored value is put back and Cancel keeps focus in the box until a valid
                ' number is entered.
                txtWebCapture_Interval.Text = clsEnv.Fields.WebCapture_Interval
                e.Cancel = True
            Else
                ' Rewrites the text as the parsed number, so "5s" becomes "5" before Validated
                ' stores it.
                txtWebCapture_Interval.Text = Val(txtWebCapture_Interval.Text)
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub
    Private Sub txtWebCapture_Interval_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebCapture_Interval.Validated
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            clsEnv.Fields.WebCapture_Interval = txtWebCapture_Interval.Text
            clsEnv.serialize()

            '前回のキャプチャ時刻を現在時刻にリセット
            If tmrWebCapture.Enabled Then
                BefTicks = Now().Ticks
                tmrWebCapture.Enabled = False : tmrWebCapture.Enabled = True 'タイマー再度起動(※タイマーが多重起動にならないよう注意)
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    Private Sub txtWebCapture_Interval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWebCapture_Interval.KeyDown
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' Enter is turned into Tab so focus leaves the box, which raises Validating and then
            ' Validated.
            If e.KeyCode = Keys.Enter Then
                System.Windows.Forms.SendKeys.Send(vbTab)
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    'WEBキャプチャ保存フォルダ
    '-------------------------
    Private Sub btnWebCapture_Folder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebCapture_Folder.Click
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            dlgSaveFolder.SelectedPath = txtWebCapture_Folder.Text
            If dlgSaveFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtWebCapture_Folder.Text = Path.GetFullPath(dlgSaveFolder.SelectedPath)
                ' Setting Text in code does not raise validation, so the handler that saves the
                ' folder is called directly.
                Call txtWebCapture_Folder_Validated(Nothing, Nothing)
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub
    Private Sub txtWebCapture_Folder_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtWebCapture_Folder.Validating
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            ' Normalizes a typed relative path against the current directory; if GetFullPath
            ' throws, the error is reported, Cancel stays unset, and Validated still saves the
            ' text as typed.
            txtWebCapture_Folder.Text = Path.GetFullPath(txtWebCapture_Folder.Text)

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub
    Private Sub txtWebCapture_Folder_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebCapture_Folder.Validated
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name

        Try
            clsEnv.Fields.WebCapture_Folder = txtWebCapture_Folder.Text
            clsEnv.serialize()

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub
    Private Sub txtWebCapture_Folder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWebCapture_Folder.KeyDown
        ' Same Enter-to-Tab behaviour as the interval box, so focus leaving the box triggers the
        ' save.
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send(vbTab)
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------
    'その他
    'ステータス・ボタンなど
    '------------------------------------------------------------------------------------------------------
    'ステータスバー再配置
    '--------------------
    Private Sub stsBar_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles stsBar.Layout
        Try
            ' The progress bar takes whatever width the other three items leave, less a 30-pixel
            ' margin.
            stsProgress.Width = stsBar.Width - stsLabel1.Width - stsLabel2.Width - stsHelp.Width - 30
        Catch ex As Exception
            ' The flag is False so layout errors are only logged; no message box is raised during
            ' layout.
            SystemError(System.Reflection.MethodInfo.GetCurrentMethod.Name, ex, False)
        End Try
    End Sub
    Private Sub stsHelp_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stsHelp.ButtonClick
        ' Clicking the button part opens the same drop-down as the arrow does.
        stsHelp.ShowDropDown()
    End Sub
    Private Sub stsRalroLin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stsRalroLin.Click
        Try
            System.Windows.Forms.Application.DoEvents()
            ' Opens the page through the shell's default handler; any failure is swallowed.
            Dim ps As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo("http://www.homepage.example/software/")
            System.Diagnostics.Process.Start(ps)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub stsVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stsVersion.Click
        Try
            System.Windows.Forms.Application.DoEvents()
            Dim ver_info As FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            MessageBox.Show(clsMain.ProgTitle & " Ver." & ver_info.FileVersion & vbCrLf & vbCrLf & "Copyright (C) 2011 RalroLin All Rights Reserved.   ", clsMain.ProgTitle)
        Catch ex As Exception
        End Try
    End Sub

    '右クリック制御
    '--------------
    Private Sub dgvList_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvList.CellMouseUp
        Dim st As StackTrace = New StackTrace(False)
        Dim cls_nm As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim fnc_nm As String = st.GetFrame(0).GetMethod.Name
        Dim dgv As DataGridView

        Try
            ' A right-click moves the current cell to the clicked cell first, so actions that
            ' follow work on that row; a RowIndex of -1 marks the column header and is ignored.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.RowIndex >= 0 Then
                    dgv = CType(sender, DataGridView)
                    dgv.CurrentCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)
                End If
            End If

        Catch ex As Exception
            SystemError(cls_nm & "." & fnc_nm, ex)
        End Try
    End Sub

    'システムエラーメッセージ
    '------------------------
    Private Sub SystemError(ByVal funcnm As String, ByVal ex As Exception)
        ' The two-argument form always shows the dialog in addition to writing the log.
        SystemError(funcnm, ex, True)
    End Sub
    Private Sub SystemError(ByVal funcnm As String, ByVal ex As Exception, ByVal dsp As Boolean)
        ' Any failure while logging or showing the dialog is swallowed, so reporting an error
        ' never raises a second one.
        Try
            'エラー内容ログ出力
            '------------------
            modLog.WriteTraceLog(funcnm, ex)

            'エラーメッセージ表示
            '--------------------
            If dsp Then
                ' The dialog names the failing class and method, followed by the exception
                ' message.
                MessageBox.Show("<System Error>" & vbCrLf & funcnm & "  " & vbCrLf & vbCrLf & ex.Message, clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex2 As Exception
        End Try
    End Sub

End Class
