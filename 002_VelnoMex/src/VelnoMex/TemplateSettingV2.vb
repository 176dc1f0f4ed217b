Imports Newtonsoft.Json
Imports VelnoMex.Constant

Namespace VelnoMex
    ''' <summary>
    ''' A named TemplateFill_FormV2 configuration: the template cells with their fill mode and data
    ''' group, and the form's options.
    ''' </summary>
    Public Class TemplateSettingV2
        Public Name As String = ""
        Public TemplateSheet As String = ""
        Public DataSheet As String = ""
        ''' <summary>Per template cell: address, fill mode (0 one cell, 1 down, 2 right), group.</summary>
        Public Cells As New List(Of String())
        ''' <summary>Option control name to its value.</summary>
        Public Options As New Dictionary(Of String, String)
    End Class

    ''' <summary>The saved configurations, one JSON file in the configuration folder.</summary>
    Public Module TemplateSettingMagV2
        Public Settings As New List(Of TemplateSettingV2)

        Public ReadOnly Property ConfigFile As String
            Get
                Return IO.Path.Combine(GLB.ConfigPath, "TemplateFillV2.json")
            End Get
        End Property

        Public Sub LoadSetting()
            Settings.Clear()
            If IO.File.Exists(ConfigFile) Then Settings.AddRange(JsonConvert.DeserializeObject(Of List(Of TemplateSettingV2))(IO.File.ReadAllText(ConfigFile)))
        End Sub

        ''' <summary>Adds the setting; returns its name when one of that name is already saved, else "".</summary>
        Public Function AddItem(setting As TemplateSettingV2) As String
            If Settings.Exists(Function(s) s.Name = setting.Name) Then Return setting.Name
            Settings.Add(setting)
            Return ""
        End Function

        Public Sub SaveSettings()
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ConfigFile))
            IO.File.WriteAllText(ConfigFile, JsonConvert.SerializeObject(Settings, Formatting.Indented))
        End Sub
    End Module
End Namespace
