Imports Xunit
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

' The library's state is shared (GLB, settings file), so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Env
    Private _ready As Boolean

    ''' <summary>An add-in folder of its own and an Excel with one new workbook.</summary>
    Function NewSheet() As Excel.Worksheet
        If Not _ready Then
            GLB.AppPath = IO.Path.Combine(IO.Path.GetTempPath(), "vmx-component-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(IO.Path.Combine(GLB.AppPath, "Config"))
            GLB.xlApp = New Excel.Application
            _ready = True
        End If
        Return GLB.xlApp.Workbooks.Add().Worksheets(1)
    End Function
End Module
