Imports System.IO
Imports System.Xml.Serialization

Public Class clsEnv

    '----------------------------------------------------------
    '設定項目(Dat\Env.xml に XML シリアライズで保存)
    '----------------------------------------------------------
    Public Class clsFields
        ''' <summary>
        ''' The fields are public and the class has a parameterless constructor, which XmlSerializer
        ''' needs. These initial values also remain for any element that an Env.xml leaves out.
        ''' </summary>
        Public WebCapture_Url As String() = {}
        Public WebCapture_Interval As String = "60"
        Public WebCapture_Folder As String = "Capture"
    End Class

    ''' <summary>
    ''' Nothing until initialize runs; serialize writes whatever this holds, and callers read and
    ''' change it directly.
    ''' </summary>
    Public Shared Fields As clsFields

    Private Shared ReadOnly EnvFile As String = Path.Combine(clsMain.AppPath, "Dat", "Env.xml")

    '設定読込(ファイルがなければ初期値)
    '----------------------------------
    Public Shared Sub initialize()
        If File.Exists(EnvFile) Then
            Using sr As New StreamReader(EnvFile)
                Fields = CType(New XmlSerializer(GetType(clsFields)).Deserialize(sr), clsFields)
            End Using
        Else
            Fields = New clsFields
        End If
    End Sub

    '設定保存
    '--------
    Public Shared Sub serialize()
        ' Overwrites the whole file with the current Fields.
        Using sw As New StreamWriter(EnvFile)
            Call New XmlSerializer(GetType(clsFields)).Serialize(sw, Fields)
        End Using
    End Sub

End Class
