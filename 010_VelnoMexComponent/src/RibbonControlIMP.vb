' Lets code build an IRibbonControl object itself. Id and Tag are ordinary settable properties,
' and the private interface members return them, so interface callers see the values assigned
' here.
Imports Microsoft.Office.Core
Imports stdole

Public Class RibbonControlImp
    Implements Microsoft.Office.Core.IRibbonControl

    Public Property Id As String
    Public Property Tag As String


    Private ReadOnly Property IRibbonControl_Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Get
            Return Id
        End Get
    End Property
    Private ReadOnly Property IRibbonControl_Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
        Get
            Return Tag
        End Get
    End Property


    Public Property Context As Object Implements IRibbonControl.Context
End Class
