Imports Newtonsoft.Json
Imports VelnoMex.Constant

Namespace VelnoMex.CountGradeNS

    ''' <summary>
    ''' A named count-grade scheme (its grade lines), as CountGradeMag_Form lists and deletes them.
    ''' </summary>
    Public Class CountGradeItem
        Public name As String = ""
        Public fields As New List(Of String)

        Public Function GenShowString() As String
            Return String.Join(vbCrLf, fields)
        End Function
    End Class

    ''' <summary>
    ''' The saved schemes: one JSON file in the configuration folder.
    ''' </summary>
    Public Module CountGradeConfiger
        Public ReadOnly Property ConfigFile As String
            Get
                Return IO.Path.Combine(GLB.ConfigPath, "CountGrade.json")
            End Get
        End Property

        Public Sub ReadConfig(ByRef counts As List(Of CountGradeItem))
            counts.Clear()
            If Not IO.File.Exists(ConfigFile) Then Exit Sub
            counts.AddRange(JsonConvert.DeserializeObject(Of List(Of CountGradeItem))(IO.File.ReadAllText(ConfigFile)))
        End Sub

        Public Sub SaveConfig(counts As List(Of CountGradeItem))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ConfigFile))
            IO.File.WriteAllText(ConfigFile, JsonConvert.SerializeObject(counts, Formatting.Indented))
        End Sub
    End Module

End Namespace
