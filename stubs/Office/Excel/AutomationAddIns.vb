' Part of the Excel stand-in: what Excel does when an automation add-in (a COM class named by its ProgId, such as
' VelnoMex.UDF) is installed: it creates the class, connects it through IDTExtensibility2 and offers its public
' methods as worksheet functions (through UdfRegistry). Mono has no COM registry, so the class is found by its
' ProgId attribute in the loaded assemblies or the .dll files beside the host.
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel
    Public NotInheritable Class AutomationAddIns
        Private Shared ReadOnly _loaded As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>From now on, installing an add-in of app (AddIns.Add(progId).Installed = True) loads it.</summary>
        Public Shared Sub Attach(app As Application)
            AddIn.InstalledChanged = Sub(a) If a.progID <> "" Then Load(app, a.progID)
        End Sub

        ''' <summary>Creates the class of progId, connects it and registers its functions; returns the instance.</summary>
        Public Shared Function Load(app As Application, progId As String) As Object
            SyncLock _loaded
                If _loaded.ContainsKey(progId) Then Return _loaded(progId)
                Dim t = FindType(progId)
                If t Is Nothing Then Throw New COMException("Cannot create the add-in " & progId)
                Dim inst = Activator.CreateInstance(t)
                If TypeOf inst Is Extensibility.IDTExtensibility2 Then
                    Dim custom As Array = New Object() {}
                    DirectCast(inst, Extensibility.IDTExtensibility2).OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, Nothing, custom)
                End If
                For Each m In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                    If m.IsSpecialName OrElse m.DeclaringType.IsInterface Then Continue For
                    Dim cv = m.GetCustomAttribute(Of ComVisibleAttribute)()
                    If cv IsNot Nothing AndAlso Not cv.Value Then Continue For
                    Dim mi = m
                    UdfRegistry.Register(m.Name, Function(caller, args) Invoke(inst, mi, args))
                Next
                _loaded(progId) = inst
                Return inst
            End SyncLock
        End Function

        Private Shared Function FindType(progId As String) As Type
            For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                Dim t = InAssembly(asm, progId)
                If t IsNot Nothing Then Return t
            Next
            Dim dir = AppDomain.CurrentDomain.BaseDirectory
            For Each f In Global.System.IO.Directory.GetFiles(dir, "*.dll")
                Try
                    Dim t = InAssembly(Assembly.LoadFrom(f), progId)
                    If t IsNot Nothing Then Return t
                Catch ex As Exception
                End Try
            Next
            Return Nothing
        End Function

        Private Shared Function InAssembly(asm As Assembly, progId As String) As Type
            If asm.IsDynamic Then Return Nothing
            Dim types As Type()
            Try
                types = asm.GetExportedTypes()
            Catch ex As Exception
                Return Nothing
            End Try
            For Each t In types
                Dim p = t.GetCustomAttribute(Of ProgIdAttribute)()
                If p IsNot Nothing AndAlso String.Equals(p.Value, progId, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>Excel passes a reference as a Range, a value as itself and an omitted argument as Missing.</summary>
        Private Shared Function Invoke(inst As Object, m As MethodInfo, args As Object()) As Object
            Dim ps = m.GetParameters()
            Dim call_ = New Object(ps.Length - 1) {}
            For i = 0 To ps.Length - 1
                Dim a = If(i < args.Length, args(i), Nothing)
                Dim pt = ps(i).ParameterType
                If a Is Nothing Then
                    call_(i) = If(ps(i).IsOptional, ps(i).DefaultValue, If(pt Is GetType(Object), Type.Missing, If(pt.IsValueType, Activator.CreateInstance(pt), Nothing)))
                    Continue For
                End If
                If TypeOf a Is Range AndAlso pt IsNot GetType(Object) AndAlso Not GetType(Range).IsAssignableFrom(pt) Then a = DirectCast(a, Range).Cells(1, 1).Value2
                Try
                    call_(i) = If(pt Is GetType(Object) OrElse pt.IsInstanceOfType(a), a, Convert.ChangeType(If(a, ""), pt))
                Catch ex As Exception
                    Return XlAddr.ErrorValue(15)
                End Try
            Next
            Dim r As Object
            Try
                r = m.Invoke(inst, call_)
            Catch ex As Exception
                Return XlAddr.ErrorValue(15)
            End Try
            Return ToCell(r)
        End Function

        ''' <summary>A result as a cell takes it: error wrappers as error values, arrays 0-based 2D.</summary>
        Private Shared Function ToCell(r As Object) As Object
            If TypeOf r Is ErrorWrapper Then Return DirectCast(r, ErrorWrapper).ErrorCode
            If TypeOf r Is Date Then Return CDate(r).ToOADate()
            Dim arr = TryCast(r, Array)
            If arr Is Nothing OrElse TypeOf r Is String Then Return r
            If arr.Rank = 1 Then
                Dim res1(0, arr.Length - 1) As Object
                For j = 0 To arr.Length - 1
                    res1(0, j) = ToCell(arr.GetValue(arr.GetLowerBound(0) + j))
                Next
                Return res1
            End If
            Dim res(arr.GetLength(0) - 1, arr.GetLength(1) - 1) As Object
            For i = 0 To arr.GetLength(0) - 1
                For j = 0 To arr.GetLength(1) - 1
                    res(i, j) = ToCell(arr.GetValue(arr.GetLowerBound(0) + i, arr.GetLowerBound(1) + j))
                Next
            Next
            Return res
        End Function
    End Class
End Namespace
