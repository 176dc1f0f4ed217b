' Start of the host program: ExcelHost [file] [--open file] [--addin dll] [--select A1:B2] [--click id [--pressed|--unpressed]]...
' [--input text]... [--save file] [--exit]. Without --exit the window stays open.
Imports System.Windows.Forms

Public Module Program
    <STAThread>
    Public Function Main(args As String()) As Integer
        Application.EnableVisualStyles()
        ' An add-in's error in a window event is reported and the host goes on, as Excel does (Mono would end the program).
        AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine("ExcelHost: " & e.Exception.ToString())
        Dim script As New List(Of String())
        Dim openFile = "", addinPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelnoMex.dll"), quit = False
        Dim inputs As New Queue(Of String)
        Dim i = 0
        Do While i < args.Length
            Dim a = args(i)
            Dim nextArg = Function() As String
                              i += 1
                              Return If(i < args.Length, args(i), "")
                          End Function
            Select Case a
                Case "--open" : openFile = nextArg()
                Case "--addin" : addinPath = nextArg()
                Case "--select", "--save" : script.Add({a, nextArg()})
                Case "--click" : script.Add({a, nextArg(), ""})
                Case "--pressed", "--unpressed" : If script.Count > 0 Then script(script.Count - 1)(2) = a
                Case "--input" : inputs.Enqueue(nextArg())
                Case "--exit" : quit = True
                Case Else : If Not a.StartsWith("--") Then openFile = a
            End Select
            i += 1
        Loop
        ' Excel's Application.InputBox asks the user in a dialog; this sets a handler that instead
        ' gives the next queued --input text on each call, and Nothing once the queue is empty.
        If inputs.Count > 0 Then Microsoft.Office.Interop.Excel.ApplicationClass.InputBoxHandler = Function(p, t, d) If(inputs.Count > 0, inputs.Dequeue(), Nothing)

        Dim host As New Host()
        If openFile <> "" Then host.App.Workbooks.Open(openFile) Else host.App.Workbooks.Add()
        Dim form As New MainForm(host)
        host.App.Visible = True
        Dim failed = 0
        AddHandler form.Shown, Sub()
                                   form.ShowSheet()
                                   If IO.File.Exists(addinPath) Then
                                       Try
                                           host.LoadAddIn(addinPath)
                                       Catch ex As Exception
                                           Console.Error.WriteLine("ExcelHost: add-in " & addinPath & ": " & ex.GetBaseException().ToString())
                                           failed += 1
                                       End Try
                                   Else
                                       Console.Error.WriteLine("ExcelHost: no add-in at " & addinPath)
                                   End If
                                   host.LoadDnaAddIns(AppDomain.CurrentDomain.BaseDirectory)
                                   form.BuildRibbon()
                                   form.ShowSheet()
                                   failed += RunScript(host, script)
                                   If quit Then form.Close()
                               End Sub
        AddHandler form.FormClosed, Sub() host.Unload()
        Application.Run(form)
        Return failed
    End Function

    ''' <summary>Runs the scripted steps in order; returns how many failed (each is reported on stderr).</summary>
    Private Function RunScript(host As Host, script As List(Of String())) As Integer
        Dim failed = 0
        For Each s In script
            Try
                Select Case s(0)
                    Case "--select"
                        DirectCast(host.App.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Range(s(1)).Select()
                    Case "--click"
                        host.Click(s(1), If(s(2) = "", CType(Nothing, Boolean?), s(2) = "--pressed"))
                    Case "--save"
                        host.App.ActiveWorkbook.SaveAs(IO.Path.GetFullPath(s(1)))
                End Select
                Console.WriteLine("ExcelHost: " & String.Join(" ", s).Trim() & " ok")
            Catch ex As Exception
                Console.Error.WriteLine("ExcelHost: " & String.Join(" ", s).Trim() & ": " & ex.GetBaseException().ToString())
                failed += 1
            End Try
        Next
        Return failed
    End Function
End Module
