Imports System.IO
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
    ''' <summary>
    ''' Input lists: each saved list binds an address to its allowed entries. While switched on, the
    ''' ranges of the active sheet get a data-validation list, which offers the entries and refuses
    ''' other input; switched off, the validation is removed again.
    ''' </summary>
    Module InputListService
        Public Class InputList
            Public Address As String
            Public Entries As String()
        End Class

        Private _enabled As Boolean = False
        Private _lists As New List(Of InputList)

        Friend ReadOnly Property StorePath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "VelnoMex", "InputLists.txt")
            End Get
        End Property

        Public ReadOnly Property Lists As List(Of InputList)
            Get
                Return _lists
            End Get
        End Property

        ''' <summary>Reads the saved lists; the feature starts switched off.</summary>
        Public Sub Initialize()
            _lists.Clear()
            _enabled = False
            If Not File.Exists(StorePath) Then Exit Sub
            For Each line As String In File.ReadAllLines(StorePath)
                Dim parts As String() = line.Split(ControlChars.Tab)
                If parts.Length = 2 Then _lists.Add(New InputList With {.Address = parts(0), .Entries = parts(1).Split(","c)})
            Next
        End Sub

        Public Sub SaveLists()
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
            Dim lines As New List(Of String)
            For Each l As InputList In _lists
                lines.Add(l.Address & ControlChars.Tab & String.Join(",", l.Entries))
            Next
            File.WriteAllLines(StorePath, lines)
        End Sub

        Public Sub ToggleInputCheckAndList(ByVal pressed As Boolean)
            Dim app As Application = AddInGlobals.AddInState._excelApp
            If pressed = _enabled Then Exit Sub
            _enabled = pressed
            If pressed Then
                AddHandler app.SheetActivate, AddressOf OnSheetActivate
            Else
                RemoveHandler app.SheetActivate, AddressOf OnSheetActivate
            End If
            ApplyTo(TryCast(app.ActiveSheet, Worksheet))
        End Sub

        Public Function GetInputCheckAndListStatus() As Boolean
            Return _enabled
        End Function

        Private Sub OnSheetActivate(ByVal sh As Object)
            On Error Resume Next
            ApplyTo(TryCast(sh, Worksheet))
        End Sub

        ''' <summary>Puts the lists on the sheet while switched on, or takes them off.</summary>
        Public Sub ApplyTo(ByVal ws As Worksheet)
            If ws Is Nothing Then Exit Sub
            For Each l As InputList In _lists
                Dim rng As Range = ws.Range(l.Address)
                rng.Validation.Delete()
                If _enabled Then
                    rng.Validation.Add(XlDVType.xlValidateList, XlDVAlertStyle.xlValidAlertStop, XlFormatConditionOperator.xlBetween, String.Join(",", l.Entries))
                End If
            Next
        End Sub
    End Module
End Namespace
