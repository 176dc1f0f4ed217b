''' <summary>
''' The names under which 002's files reach the running add-in; they read the same state as
''' HostServices and GLB.
''' </summary>
Friend Module Globals
    Friend ReadOnly Property ThisAddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property
End Module

Friend Module ExcelHost
    Friend ReadOnly Property ThisAddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property

    Friend ReadOnly Property AddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property

    Friend ReadOnly Property Application As Microsoft.Office.Interop.Excel.Application
        Get
            Return GLB.xlApp
        End Get
    End Property

    Friend ReadOnly Property ExcelApp As Object
        Get
            Return GLB.xlApp
        End Get
    End Property

    Friend ReadOnly Property Ribbon As Microsoft.Office.Core.IRibbonUI
        Get
            Return GLB.xlRibbonUI
        End Get
    End Property
End Module
