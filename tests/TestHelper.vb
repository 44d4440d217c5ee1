Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Raises a control's own event the way a user would, so frmMain's Handles wiring runs, and closes
''' the message boxes (caption clsMain.ProgTitle) that a handler opens: under Mono each is an open Form.
''' </summary>
Module TestHelper

    Public ReadOnly DatDir As String = Path.Combine(clsMain.AppPath, "Dat")

    ''' <summary>Starts from no saved settings, as Load does after creating Dat.</summary>
    Public Function NewMainForm() As frmMain
        Directory.CreateDirectory(DatDir)
        File.Delete(Path.Combine(DatDir, "Env.xml"))
        clsEnv.initialize()
        Return New frmMain
    End Function

    Public Function Find(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType.GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>Runs act and returns how many message boxes it opened.</summary>
    Public Function MessageBoxes(ByVal act As Action) As Integer
        Dim count As Integer = 0
        Using tmr As New Timer With {.Interval = 300}
            AddHandler tmr.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If f.Text = clsMain.ProgTitle Then count += 1 : f.Close()
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return count
    End Function

End Module
