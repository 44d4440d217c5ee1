Imports System.ComponentModel

''' <summary>The list, interval, folder and capture jobs, through frmMain's own handlers.</summary>
Public Class frmMainTests

    ''' <summary>
    ''' Re-reads Env.xml into clsEnv.Fields, so assertions see what the form wrote to disk rather
    ''' than values held in memory.
    ''' </summary>
    Private Function SavedFields() As clsEnv.clsFields
        clsEnv.initialize()
        Return clsEnv.Fields
    End Function

    Private Function CaptureTimer(ByVal frm As frmMain) As Timer
        ' Reads the form's non-public capture timer field by name, so the tests can raise its
        ' OnTick directly instead of waiting for the interval.
        Return CType(frm.GetType.GetField("_tmrWebCapture", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), Timer)
    End Function

    Private Sub AddUrl(ByVal frm As frmMain, ByVal url As String)
        Find(Of TextBox)(frm, "txtAddUrl").Text = url
        ' Raising OnClick runs the form's own Click handler, as a user click would.
        Raise(Find(Of Button)(frm, "btnAddUrl"), "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AddUrl_ListsNumberedAndSaves_RefusesEmptyAndDuplicate()
        Using frm As frmMain = NewMainForm()
            Dim dgv As DataGridView = Find(Of DataGridView)(frm, "dgvList")
            AddUrl(frm, "http://localhost/a")
            AddUrl(frm, "http://localhost/b")
            ' A repeated URL is refused with exactly one message box, and an empty one is refused
            ' the same way.
            Assert.Equal(1, MessageBoxes(Sub() AddUrl(frm, "http://localhost/a")))
            Assert.Equal(1, MessageBoxes(Sub() AddUrl(frm, "")))

            ' Only the two accepted URLs are listed. Numbering starts at 1, so the second row
            ' shows 2, and the saved list keeps the order in which URLs were added.
            Assert.Equal(2, dgv.Rows.Count)
            Assert.Equal("2", CStr(dgv.Rows(1).Cells("clmNo").Value))
            Assert.Equal({"http://localhost/a", "http://localhost/b"}, SavedFields.WebCapture_Url)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteUrl_RightClickedRowGoes_RestRenumberedAndSaved()
        Using frm As frmMain = NewMainForm()
            Dim dgv As DataGridView = Find(Of DataGridView)(frm, "dgvList")
            Dim btnDel As Button = Find(Of Button)(frm, "btnDelUrl")
            For Each url As String In {"http://localhost/a", "http://localhost/b", "http://localhost/c"}
                AddUrl(frm, url)
            Next
            ' With no row selected, Delete has no target and is expected to show one message box.
            dgv.ClearSelection()
            Assert.Equal(1, MessageBoxes(Sub() Raise(btnDel, "OnClick", EventArgs.Empty)))

            ' Right button on column 1 of row 1, the b row, which the form is expected to treat as
            ' the row to delete.
            Raise(dgv, "OnCellMouseUp", New DataGridViewCellMouseEventArgs(1, 1, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
            Raise(btnDel, "OnClick", EventArgs.Empty)

            ' Removing b leaves a and c. The c row moves up to row 1, is renumbered from 3 to 2,
            ' and the file is rewritten.
            Assert.Equal(2, dgv.Rows.Count)
            Assert.Equal("2", CStr(dgv.Rows(1).Cells("clmNo").Value))
            Assert.Equal("http://localhost/c", CStr(dgv.Rows(1).Cells("clmUrl").Value))
            Assert.Equal({"http://localhost/a", "http://localhost/c"}, SavedFields.WebCapture_Url)
        End Using
    End Sub

    <Fact>
    Public Sub Interval_NotAboveZeroRefusedAndRestored_NumberSaved()
        Using frm As frmMain = NewMainForm()
            Dim txt As TextBox = Find(Of TextBox)(frm, "txtWebCapture_Interval")
            Dim saved As String = clsEnv.Fields.WebCapture_Interval
            Dim e As New CancelEventArgs
            txt.Text = "abc"
            ' Text that is not a number above zero gives one message box, cancels leaving the box,
            ' and puts back the last saved value.
            Assert.Equal(1, MessageBoxes(Sub() Raise(txt, "OnValidating", e)))
            Assert.True(e.Cancel)
            Assert.Equal(saved, txt.Text)

            ' 30s is expected to pass, with only 30 reaching Env.xml once Validated has run.
            txt.Text = "30s"
            Raise(txt, "OnValidating", New CancelEventArgs)
            Raise(txt, "OnValidated", EventArgs.Empty)
            Assert.Equal("30", SavedFields.WebCapture_Interval)
        End Using
    End Sub

    <Fact>
    Public Sub Folder_TypedNameSavedAsFullPath_BadPathLoggedAsSystemError()
        Using frm As frmMain = NewMainForm()
            Dim txt As TextBox = Find(Of TextBox)(frm, "txtWebCapture_Folder")
            ' A relative folder name resolves against the current directory, so the directory is
            ' pinned to AppPath before shots becomes AppPath\shots.
            Directory.SetCurrentDirectory(clsMain.AppPath)
            txt.Text = "shots"
            Raise(txt, "OnValidating", New CancelEventArgs)
            Raise(txt, "OnValidated", EventArgs.Empty)
            Assert.Equal(Path.Combine(clsMain.AppPath, "shots"), SavedFields.WebCapture_Folder)

            ' An empty path is expected to fail inside the Validating handler, which shows one
            ' message box and logs an entry under the handler's full name.
            txt.Text = ""
            Assert.Equal(1, MessageBoxes(Sub() Raise(txt, "OnValidating", New CancelEventArgs)))
            Dim log As String = File.ReadAllText(Path.Combine(DatDir, "TraceLog.txt"))
            Assert.Contains("NonWebCapture.frmMain.txtWebCapture_Folder_Validating", log)
        End Using
    End Sub

    <Fact>
    Public Sub CaptureOnce_RunsAtFirstTick_CreatesFolderAndStops()
        Using frm As frmMain = NewMainForm()
            Dim folder As String = Path.Combine(clsMain.AppPath, "once")
            ' Deleted first, so the folder's existence afterwards shows that the capture run
            ' created it.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Find(Of TextBox)(frm, "txtWebCapture_Folder").Text = folder
            Dim tmr As Timer = CaptureTimer(frm)

            ' The click only enables the timer. The capture happens on the first tick, which then
            ' switches the timer off.
            Raise(Find(Of Button)(frm, "btnCaptureSave"), "OnClick", EventArgs.Empty)
            Assert.True(tmr.Enabled)
            Raise(tmr, "OnTick", EventArgs.Empty)

            Assert.True(Directory.Exists(folder))
            Assert.False(tmr.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousCapture_StartCountsDown_SecondClickStops()
        Using frm As frmMain = NewMainForm()
            Dim btn As Button = Find(Of Button)(frm, "btnCaptureTimer")
            Dim sts As StatusStrip = Find(Of StatusStrip)(frm, "stsBar")
            Dim tmr As Timer = CaptureTimer(frm)

            ' Start plus one tick: the button now offers stopping, the timer keeps running, and
            ' the status label shows the waiting countdown.
            Raise(btn, "OnClick", EventArgs.Empty)
            Raise(tmr, "OnTick", EventArgs.Empty)
            Assert.Equal("連続WEBキャプチャ保存(停止)", btn.Text)
            Assert.True(tmr.Enabled)
            Assert.StartsWith("WEBキャプチャ保存待ち...(", sts.Items("stsLabel1").Text)

            ' A second click stops: the start label returns, the timer is off and the status text
            ' is cleared.
            Raise(btn, "OnClick", EventArgs.Empty)
            Assert.Equal("連続WEBキャプチャ保存(開始)", btn.Text)
            Assert.False(tmr.Enabled)
            Assert.Equal("", sts.Items("stsLabel1").Text)

            ' A stop click that arrives while a run pumps messages, with the timer off for the run.
            Find(Of TextBox)(frm, "txtWebCapture_Folder").Text = Path.Combine(clsMain.AppPath, "once")
            Raise(btn, "OnClick", EventArgs.Empty)
            Raise(Find(Of Button)(frm, "btnCaptureSave"), "OnClick", EventArgs.Empty)
            ' Reading Handle creates the window if needed, so BeginInvoke has somewhere to post.
            Assert.NotEqual(IntPtr.Zero, btn.Handle) ' the window that BeginInvoke posts to
            ' The posted stop click is expected to be handled while the tick's capture run pumps
            ' messages, and the run must not switch the timer back on afterwards.
            btn.BeginInvoke(Sub() Raise(btn, "OnClick", EventArgs.Empty))
            Raise(tmr, "OnTick", EventArgs.Empty)
            Assert.Equal("連続WEBキャプチャ保存(開始)", btn.Text)
            Assert.False(tmr.Enabled)
        End Using
    End Sub

End Class
