''' <summary>The window's place and size, and the list's column widths.</summary>
Public Class LayoutTests

    <Fact>
    Public Sub FormInfo_SavedValuesComeBack_UnknownNameOpensNormalOnScreen()
        ' SaveFromSize writes without creating folders, so Dat must exist first.
        Directory.CreateDirectory(DatDir)
        Dim fInfo As New clsFormInfo
        ' Maximized checks that the state survives its integer round trip along with the four
        ' numbers.
        fInfo.SaveFromSize("frmTest", 10, 20, 500, 300, FormWindowState.Maximized)
        Dim x, y, w, h As Integer
        Dim state As FormWindowState
        fInfo.ReadFromSize("frmTest", x, y, w, h, state)
        Assert.Equal({10, 20, 500, 300}, {x, y, w, h})
        Assert.Equal(FormWindowState.Maximized, state)

        ' There is no file and no open form with this name, so the fixed fallback size, centred
        ' and Normal, is expected.
        fInfo.ReadFromSize("frmNeverSaved", x, y, w, h, state)
        Assert.Equal(FormWindowState.Normal, state)
        Assert.True(w >= 684 AndAlso h >= 283)
        Assert.True(Screen.PrimaryScreen.WorkingArea.Contains(x, y))
    End Sub

    <Fact>
    Public Sub ColWidths_SavedByOneGridComeBackInTheNext()
        Using frm As frmMain = NewMainForm()
            Dim dgv As clsDataGridView = Find(Of clsDataGridView)(frm, "dgvList")
            dgv.Columns("clmUrl").Width = 321
            dgv.SaveColWidths()
        End Using
        ' A fresh form proves that the width came back through the file, while clmNo, never
        ' resized, is expected at 40.
        Using frm As frmMain = NewMainForm()
            Dim dgv As clsDataGridView = Find(Of clsDataGridView)(frm, "dgvList")
            dgv.ReadColWidths()
            Assert.Equal(321, dgv.Columns("clmUrl").Width)
            Assert.Equal(40, dgv.Columns("clmNo").Width)
        End Using
    End Sub

End Class
