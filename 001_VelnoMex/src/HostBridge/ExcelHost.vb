''' <summary>
''' The names under which 002's files reach the running add-in; they read the same state as
''' HostServices and GLB.
''' </summary>
Friend NotInheritable Class Globals
    ''' <summary>
    ''' Globals and ExcelHost both return HostServices.ThisAddIn and cache nothing, so each read
    ''' gives the current value.
    ''' </summary>
    Friend Shared ReadOnly Property ThisAddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property
End Class

Friend NotInheritable Class ExcelHost
    Friend Shared ReadOnly Property ThisAddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property

    Friend Shared ReadOnly Property AddIn As Global.VelnoMex.ThisAddIn
        Get
            Return HostBridge.HostServices.ThisAddIn
        End Get
    End Property

    ''' <summary>
    ''' Application and ExcelApp both return GLB.xlApp. ExcelApp is typed As Object, so callers use
    ''' late binding on it.
    ''' </summary>
    Friend Shared ReadOnly Property Application As Microsoft.Office.Interop.Excel.Application
        Get
            Return GLB.xlApp
        End Get
    End Property

    Friend Shared ReadOnly Property ExcelApp As Object
        Get
            Return GLB.xlApp
        End Get
    End Property

    ''' <summary>
    ''' GLB.xlRibbonUI can be Nothing, and FastInput_Form checks for that before calling
    ''' InvalidateControl.
    ''' </summary>
    Friend Shared ReadOnly Property Ribbon As Microsoft.Office.Core.IRibbonUI
        Get
            Return GLB.xlRibbonUI
        End Get
    End Property
End Class
