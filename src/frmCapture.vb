' Loads a URL in a hidden WebBrowser control and saves the whole rendered page as a JPEG.
' WebCaptureSave stores the URL, sequence number and folder, then navigates. It pumps messages
' until the page has been idle for about a second, forces a full reload, waits again, and then
' calls the DocumentCompleted handler directly with a Nothing sender. The handler resizes the
' control to the page's scroll size on every load. Only that direct call draws the control into a
' bitmap and writes the file. _loc is the shared busy flag, and the handler clears it in its
' Finally block.
Imports System.Runtime.InteropServices

Public Class frmCapture

    Public _url As String
    Public _svn As Integer
    Public _svp As String
    Dim _dtm As DateTime
    Dim _num As Integer
    Dim _loc As Boolean = False

    <System.Runtime.InteropServices.DllImport("ole32.dll")> _
    Public Shared Function OleDraw(ByVal pUnk As IntPtr, ByVal dwAspect As Integer, _
                                   ByVal hdcDraw As IntPtr, ByRef lprcBounds As Rectangle) As Integer
    End Function

    Private Const DVASPECT_CONTENT As Integer = 1

    Public Sub WebCaptureSave(ByVal url As String, ByVal svn As Integer, ByVal svp As String)

        Dim st As New StackTrace(False)
        Dim s_nsp As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim s_met As String = st.GetFrame(0).GetMethod.Name
        Try
            _url = url
            _svn = svn
            _svp = svp

            _dtm = Now
            Me.Show()
            WebBrowser1.Visible = False
            WebBrowser1.Dock = DockStyle.None
            WebBrowser1.ScrollBarsEnabled = False
            WebBrowser1.ScriptErrorsSuppressed = True
            _num = 0
            _loc = True
            ' _loc stays True from here until a DocumentCompleted run clears it, so the wait below
            ' cannot finish before at least one load has been handled.
            WebBrowser1.Navigate(_url)

            Dim cnt As Integer = 0
            ' This polls every 100 ms for at most 100 passes. Ten consecutive passes with no
            ' handler running and the browser idle (about 1 s) end the wait early. Any busy pass
            ' resets the count to zero.
            For i As Integer = 1 To 100
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                If Not _loc And Not WebBrowser1.IsBusy Then
                    cnt += 1
                    If cnt >= 10 Then
                        Exit For
                    End If
                Else
                    cnt = 0
                End If
            Next
            ' The page is reloaded and then waited on the same way. _loc is not set again here, so
            ' this second wait depends on IsBusy or a handler run.
            WebBrowser1.Refresh(WebBrowserRefreshOption.Completely)
            cnt = 0
            For i As Integer = 1 To 100
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                If Not _loc And Not WebBrowser1.IsBusy Then
                    cnt += 1
                    If cnt >= 10 Then
                        Exit For
                    End If
                Else
                    cnt = 0
                End If
            Next
            ' A Nothing sender selects the drawing-and-saving branch of the handler.
            WebBrowser1_DocumentCompleted(Nothing, Nothing)

            Me.Close()
        Catch ex As Exception
            ' Failures are logged without a message box, and _loc is cleared.
            SystemError(s_nsp & "." & s_met, ex, False)
            _loc = False
        End Try
    End Sub
    
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim st As New StackTrace(False)
        Dim s_nsp As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim s_met As String = st.GetFrame(0).GetMethod.Name
        Try
            Try
                If WebBrowser1.Url Is Nothing Then
                    ' Exit Sub still runs the outer Finally, so _loc is cleared on this path too.
                    Exit Sub
                End If
                _loc = True
                _num += 1


                ' The control is sized to the full scrollable area so the drawn bitmap covers the
                ' whole page, not just the viewport.
                WebBrowser1.Width = WebBrowser1.Document.Body.ScrollRectangle.Width
                WebBrowser1.Height = WebBrowser1.Document.Body.ScrollRectangle.Height


                If WebBrowser1.Document.Body.Style IsNot Nothing Then
                    ' The whole style text is lowercased and "scroll" becomes "hidden", so
                    ' "overflow:scroll" turns into "overflow:hidden".
                    WebBrowser1.Document.Body.Style = Replace(WebBrowser1.Document.Body.Style.ToLower, "scroll", "hidden")
                End If
                ' Messages are pumped and there is a short pause so the new size and style apply
                ' before drawing.
                Application.DoEvents()
                Threading.Thread.Sleep(100)

                If sender Is Nothing Then

                    Using bmp As Bitmap = New Bitmap(WebBrowser1.Width, WebBrowser1.Height)
                        Dim g As Graphics = Graphics.FromImage(bmp)
                        Dim hdc As IntPtr = g.GetHdc()
                        Dim unk As IntPtr = Marshal.GetIUnknownForObject(WebBrowser1.ActiveXInstance)
                        Dim r As New Rectangle(0, 0, bmp.Width, bmp.Height)
                        ' The control's content aspect is rendered into the bitmap's device
                        ' context at the bitmap's full bounds, and the IUnknown reference is
                        ' released afterwards.
                        OleDraw(unk, DVASPECT_CONTENT, hdc, r)
                        Marshal.Release(unk)
                        g.Dispose()


                        Dim pathS As String = _svp
                        ' Repeats until stable, e.g. C:\\out\" becomes C:\out. A share's leading \\
                        ' stays.
                        Do
                            pathS = _svp
                            pathS = pathS.TrimEnd("\"c, """"c)
                            pathS = Mid(pathS, 1, 1) & Mid(pathS, 2).Replace("\\", "\")
                            If pathS = _svp Then Exit Do
                            _svp = pathS
                        Loop
                        If Not IO.Directory.Exists(_svp) Then IO.Directory.CreateDirectory(_svp)

                        Dim fn As String = ""
                        ' For example, svn 7 gives a "007_" prefix. The timestamp is _dtm, the
                        ' time WebCaptureSave started, not the save time.
                        If _svn > 0 Then
                            fn = _svp & "\" & _svn.ToString("000") & "_" & _dtm.ToString("yyyyMMddHHmmss") & ".jpg"
                        Else
                            fn = _svp & "\" & _dtm.ToString("yyyyMMddHHmmss") & ".jpg"
                        End If
                        bmp.Save(fn, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using

                End If


            Catch ex As Exception
                SystemError(s_nsp & "." & s_met, ex, False)
            End Try
        Finally
            ' _loc is cleared on every path, which lets the polling loops in WebCaptureSave count
            ' idle passes.
            _loc = False
        End Try
    End Sub

    Private Sub SystemError(ByVal funcnm As String, ByVal ex As Exception)
        SystemError(funcnm, ex, True)
    End Sub
    ''' <summary>
    ''' This works the same as clsMain's handler. Logging or display failures are swallowed.
    ''' </summary>
    Private Sub SystemError(ByVal funcnm As String, ByVal ex As Exception, ByVal dsp As Boolean)
        Try
            'Low  Log Output
            WriteTraceLog(funcnm, ex)

            If dsp = True Then
                MessageBox.Show("<System Error>" & vbCrLf & funcnm & "  " & vbCrLf & vbCrLf & ex.Message, _
                    clsMain.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex2 As Exception
        End Try
    End Sub

End Class
