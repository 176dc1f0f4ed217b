' Provides an Initialize entry point plus instance and shared constructors; every body here is
' empty, and NoInlining keeps each one a real call that the JIT won't fold into its caller.
Imports VelnoMex.Component
Imports System.Runtime.CompilerServices

Namespace Global.VelnoMex.Component
Friend Class RuntimeInitializer
    Private Shared initialized As Boolean

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub Initialize()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub New()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Shared Sub New()
    End Sub
End Class
End Namespace
