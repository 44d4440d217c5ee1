Imports System.IO

''' <summary>
''' DataGridView that saves its column widths to a text file and restores them, with one file for
''' each pair of form name and grid name.
''' </summary>
Public Class clsDataGridView
    Inherits DataGridView

    '----------------------------------------------------------
    '一覧カラム幅(Dat\ColWidths_[フォーム名]_[一覧名].txt、1行1カラム「カラム名=幅」)
    '----------------------------------------------------------
    Private Function ColWidthsFile() As String
        ' The grid must already sit on a form, because FindForm supplies the form part of the file
        ' name.
        Return Path.Combine(clsMain.AppPath, "Dat", "ColWidths_" & Me.FindForm.Name & "_" & Me.Name & ".txt")
    End Function

    'カラム幅復元(保存のないカラムは設計時の幅のまま)
    '------------------------------------------------
    Public Sub ReadColWidths()
        Dim fn As String = ColWidthsFile()
        If Not File.Exists(fn) Then Exit Sub
        For Each line As String In File.ReadAllLines(fn)
            Dim kv As String() = line.Split("="c)
            ' A name that matches no column is skipped, so entries for removed columns do no harm.
            ' For example, the line clmUrl=321 sets clmUrl to 321.
            If Me.Columns.Contains(kv(0)) Then
                Me.Columns(kv(0)).Width = CInt(kv(1))
            End If
        Next
    End Sub

    'カラム幅保存
    '------------
    Public Sub SaveColWidths()
        Dim lines As New List(Of String)
        For Each col As DataGridViewColumn In Me.Columns
            lines.Add(col.Name & "=" & col.Width)
        Next
        ' Every column is written and the old file is replaced. The Dat folder must already exist,
        ' because WriteAllLines does not create it.
        File.WriteAllLines(ColWidthsFile(), lines)
    End Sub

End Class
