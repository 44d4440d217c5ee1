' Starts the Windows Forms message loop on the main form and writes a trace line before and after
' it. Any exception that escapes the loop goes to an error handler. The handler logs the failure
' and, by default, shows it in an error box titled with ProgTitle.
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Diagnostics
Public Class clsMain
    Public Shared ProgTitle As String = "NonWebCapture"
    Public Shared AppPath As String = AppDomain.CurrentDomain.BaseDirectory
    '==============================================================================
    'EntryPoint of  Application
    '==============================================================================
    Public Shared Sub Main()
        ' Frame 0 is Main itself, so s_nsp and s_met are its declaring type's full name and its
        ' own name, joined as the tag for every trace and error line.
        Dim st As New StackTrace(False)
        Dim s_nsp As String = st.GetFrame(0).GetMethod.ReflectedType.FullName
        Dim s_met As String = st.GetFrame(0).GetMethod.Name
        Try

            'Low Log Output
            WriteTraceLog(s_nsp & "." & s_met & "-----START-----", Nothing)

            '===============================================================
            'Show the Start Form of Application
            '===============================================================
            Application.Run(frmMain)

            'Low Log Output
            WriteTraceLog(s_nsp & "." & s_met & "-----E N D-----", Nothing)
        Catch ex As Exception
            ' This goes through the two-argument overload, so a failure here is both logged and
            ' shown to the user.
            SystemError(s_nsp & "." & s_met, ex)
        End Try
    End Sub
    Private Shared Sub SystemError(ByVal funcnm As String, ByVal ex As Exception)
        SystemError(funcnm, ex, True)
    End Sub
    Private Shared Sub SystemError(ByVal funcnm As String, ByVal ex As Exception, ByVal dsp As Boolean)
        ' Any exception raised while logging or showing the box is swallowed, so reporting an
        ' error never throws back into the caller.
        Try
            'Low  Log Output
            WriteTraceLog(funcnm, ex)

            If dsp = True Then
                MessageBox.Show("<System Error>" & vbCrLf & funcnm & "  " & vbCrLf & vbCrLf & ex.Message, _
                    ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex2 As Exception
        End Try
    End Sub
End Class
