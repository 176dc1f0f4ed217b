' Defines a COM-visible interface for COM clients, with ImportData and VelnoMex_UndoCall returning
' Object.
Imports System.Runtime.InteropServices

Namespace VelnoMex
<ComVisible(True)> Public Interface IAddInUtilities
    Sub ImportData()
    Function VelnoMex_UndoCall() As Object
End Interface
End Namespace
