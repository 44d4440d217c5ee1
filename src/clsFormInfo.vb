Imports System.IO

Public Class clsFormInfo

    '----------------------------------------------------------
    'フォームの位置・サイズ・状態(Dat\FormInfo_[フォーム名].txt)
    '----------------------------------------------------------
    Private Function InfoFile(ByVal frmName As String) As String
        ' One file for each form name, holding a single line of the form X,Y,Width,Height,State.
        Return Path.Combine(clsMain.AppPath, "Dat", "FormInfo_" & frmName & ".txt")
    End Function

    'フォームサイズ読込(保存がなければ画面中央に設計時サイズ)
    '--------------------------------------------------------
    Public Sub ReadFromSize(ByVal frmName As String, ByRef X As Integer, ByRef Y As Integer, _
                            ByRef Width As Integer, ByRef Height As Integer, ByRef frmWindowState As FormWindowState)
        Dim fn As String = InfoFile(frmName)
        If File.Exists(fn) Then
            ' Values are read by position, so their order must match SaveFromSize, and the state
            ' is stored as its integer value.
            Dim v As String() = File.ReadAllText(fn).Split(","c)
            X = CInt(v(0)) : Y = CInt(v(1))
            Width = CInt(v(2)) : Height = CInt(v(3))
            frmWindowState = CType(CInt(v(4)), FormWindowState)
        Else
            ' 開いているフォームはその設計時サイズ(フォントによる自動スケール後)を使う
            Dim frm As Form = Application.OpenForms(frmName)
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            If frm IsNot Nothing Then
                Width = frm.Width : Height = frm.Height
            Else
                ' The fixed fallback is 684 by 283 plus twice the frame border, and the height
                ' also adds the caption, so the outer size exceeds those numbers.
                Width = 684 + SystemInformation.FrameBorderSize.Width * 2
                Height = 283 + SystemInformation.CaptionHeight + SystemInformation.FrameBorderSize.Height * 2
            End If
            ' Centres the window on the primary screen's working area using integer division. For
            ' example, area left 0, area width 1920 and window width 700 give X = (1920 − 700) \ 2
            ' = 610.
            X = area.Left + (area.Width - Width) \ 2
            Y = area.Top + (area.Height - Height) \ 2
            frmWindowState = FormWindowState.Normal
        End If
    End Sub

    'フォームサイズ保存
    '------------------
    Public Sub SaveFromSize(ByVal frmName As String, ByVal X As Integer, ByVal Y As Integer, _
                            ByVal Width As Integer, ByVal Height As Integer, ByVal frmWindowState As FormWindowState)
        File.WriteAllText(InfoFile(frmName), X & "," & Y & "," & Width & "," & Height & "," & CInt(frmWindowState))
    End Sub

End Class
