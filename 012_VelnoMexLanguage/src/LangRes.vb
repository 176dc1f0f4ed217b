Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace JsonLang
    ''' <summary>One word of a word list: the source text, its id ("&lt;#...&gt;") and its translation.</summary>
    Public Class WordItem
        Public Property Word As String
        Public Property ID As String
        Public Property Trans As String

        Public Function TransWord() As String
            Return If(String.IsNullOrEmpty(Trans), Word, Trans)
        End Function
    End Class

    ''' <summary>The word list of one screen (VelnoMex.Language.&lt;module&gt;.&lt;lan&gt;.json).</summary>
    Public Class ModuleJson
        Public Property Words As List(Of WordItem)
    End Class

    ''' <summary>A shared word list (VelnoMex.Language.Base.*.&lt;lan&gt;.json).</summary>
    Public Class BaseJson
        Public Property Words As List(Of WordItem)

        Public Function IsNull() As Boolean
            Return Words Is Nothing OrElse Words.Count = 0
        End Function
    End Class
End Namespace

Public Module LangConst
    ''' <summary>In debug mode the word lists are read from the Lang folder beside the assembly instead of its resources.</summary>
    Public IsDebugMode As Boolean = False
End Module

''' <summary>The word lists: embedded JSON resources of this assembly, or files of the Lang folder in debug mode.</summary>
Public Class ResMag
    Private Const BasePrefix As String = "VelnoMex.Language.Base."

    Private Shared ReadOnly Property DebugFolder As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(ResMag).Assembly.Location), "Lang")
        End Get
    End Property

    Public Shared Function GetBaseResFileList(ext As String) As List(Of String)
        Return GetType(ResMag).Assembly.GetManifestResourceNames().Where(Function(n) n.StartsWith(BasePrefix) AndAlso n.EndsWith(ext)).ToList()
    End Function

    Public Shared Function GetBaseResFileList_Debug(ext As String) As List(Of String)
        If Not Directory.Exists(DebugFolder) Then Return New List(Of String)
        Return Directory.GetFiles(DebugFolder, "Base.*" & ext).ToList()
    End Function

    Public Shared Function ReadResText(name As String) As String
        Using s As Stream = GetType(ResMag).Assembly.GetManifestResourceStream(name)
            If s Is Nothing Then Return ""
            Using sr As New StreamReader(s, System.Text.Encoding.UTF8)
                Return sr.ReadToEnd()
            End Using
        End Using
    End Function

    Public Shared Function ReadJsonTextByFilePath_Debug(filePath As String) As String
        Return If(File.Exists(filePath), File.ReadAllText(filePath, System.Text.Encoding.UTF8), "")
    End Function

    Public Shared Function ReadJsonTextByFileName_Debug(fileName As String) As String
        Return ReadJsonTextByFilePath_Debug(Path.Combine(DebugFolder, fileName))
    End Function
End Class

Public Module StringLangExtensions
    ''' <summary>The text in the current language, from the word list of the given screen.</summary>
    <Extension>
    Public Function Mu2(s As String, fullModName As String) As String
        Return Translate.GetString(s, fullModName)
    End Function
End Module
