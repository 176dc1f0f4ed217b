Option Compare Text

Imports System
Imports System.Collections.Generic
Imports Microsoft.Office.Interop
Imports Microsoft.Vbe.Interop
Imports Newtonsoft.Json
Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports VelnoMex.Utils

''' <summary>
''' Runs caller-supplied VBA text against the active Excel workbook through a throwaway standard
''' module.
''' </summary>
Public Class VBAExcuter

    ''' <summary>
    ''' Shared across calls, so VBA trust is switched on at most once per process.
    ''' </summary>
    Private Shared FirstExec As Boolean = True

    ''' <summary>
    ''' Returns False with errMsg set on any failure; Backup_DoOK is reached only when the code ran
    ''' without error.
    ''' </summary>
    Public Shared Function ExecVBA(ByVal vbaCode As String, ByRef errMsg As String) As Boolean
        Try
            Dim objWb As Excel.Workbook = GLB.xlApp.ActiveWorkbook
            If objWb Is Nothing Then
                errMsg = "无法获取有效工作簿。"
                Return False
            End If
            Dim objWs As Excel.Worksheet = objWb.ActiveSheet

            If FirstExec Then '调用VBEHelper.SetTrustVBA
                VBEHelper.SetTrustVBA(True)
                FirstExec = False
            End If

            Backup.Backup_Ws(objWs)

            If Not ExecVBACodeInActiveWorkbook(vbaCode, errMsg) Then
                Return False
            End If

            Backup.Backup_DoOK("执行代码")
            objWb.RemovePersonalInformation = False

            Return True
        Catch ex As Exception
            errMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Once the module has been added, Finally removes it whether the run succeeds, finds no
    ''' procedure or throws.
    ''' </summary>
    Private Shared Function ExecVBACodeInActiveWorkbook(ByVal code As String, ByRef errMsg As String) As Boolean
        Dim prj As VBProject = Nothing
        Dim comp As VBComponent = Nothing
        Try
            prj = GLB.xlApp.ActiveWorkbook.VBProject
            If prj Is Nothing Then
                errMsg = "无法访问活动工作簿的VBA项目。"
                Return False
            End If

            comp = prj.VBComponents.Add(VBext_ComponentType.vbext_ct_StdModule)
            Dim codeMod = comp.CodeModule
            Dim lineNum As Integer = codeMod.CountOfLines + 1
            codeMod.InsertLines(lineNum, code)

            Dim procName As String = GetFirstProcedureName(comp)

            ' Six random uppercase letters make the module name, which Run needs qualified as
            ' Module.Procedure.
            comp.Name = "VBATmp_" & RandomHelper.GetRandomStr(6, "ABCDEFGHIJKLMNOPQRSTUVWXYZ")
            If procName = "" Then
                errMsg = "在模块中没有找到过程"
                Return False
            End If

            GLB.xlApp.Run(comp.Name & "." & procName)
            Return True
        Catch ex As Exception
            errMsg = ex.Message
            Return False
        Finally
            If prj IsNot Nothing AndAlso comp IsNot Nothing Then
                prj.VBComponents.Remove(comp)
            End If
        End Try
    End Function


    ''' <summary>
    ''' Returns the name of the first Sub or Function after the declarations, skipping property
    ''' procedures, or an empty string; errors are swallowed by On Error Resume Next.
    ''' </summary>
    Public Shared Function GetFirstProcedureName(VBComp As VBComponent) As String
        On Error Resume Next
        Dim VBCompMod As CodeModule = VBComp.CodeModule
        Dim lngStartLine As Long = 0
        Dim strProcName As String = ""
        Dim Kind As vbext_ProcKind

        '加Loop，为了略过声明部分之后的空行、注释等。
        With VBCompMod
            'lngStartLine表示当前行，从声明部分之后开始。
            lngStartLine = .CountOfDeclarationLines + 1

            'could use also GetLines
            strProcName = .ProcOfLine(lngStartLine, Kind)
            Do While lngStartLine < .CountOfLines

                If Kind = vbext_ProcKind.vbext_pk_Proc Then
                    If Not String.IsNullOrEmpty(strProcName) Then
                        Return strProcName
                    End If
                End If
                lngStartLine = lngStartLine + .ProcCountLines(strProcName, Kind)
                strProcName = .ProcOfLine(lngStartLine, Kind)
            Loop
        End With

        VBCompMod = Nothing

        Return ""
    End Function

End Class
