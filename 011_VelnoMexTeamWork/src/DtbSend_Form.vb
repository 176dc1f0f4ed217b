' Publishes an Excel range as a lookup table on the server, where each row is stored under a key
' built from chosen condition columns. The header row fills two checked lists, one for the
' condition columns and one for the result columns. On confirm, Button1_Click checks the inputs
' and the monthly publish count, then creates a manage record under a new Guid. It turns the rows
' into JSON and uploads them one by one through AddDbTable. If any step after the manage record
' fails, that Guid is passed to ServerHelp.DelDstInfo to remove what was stored.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports VelnoMex.Component
Imports Newtonsoft.Json.Linq
Imports System.Web

Public Class DtbSend_Form

    Private Sub Textbox_rng1_RangeChanged(sender As Object, e As EventArgs) Handles Textbox_rng1.RangeChanged
        Try
            ckbCondition.Items.Clear()
            ckbConditionVal.Items.Clear()
            Dim rng As Excel.Range = Textbox_rng1.GetRange()
            ' A single-cell range leaves both lists empty, because they were cleared just above.
            If rng.Cells.Count = 1 Then
                Return
            End If
            Dim c As Integer = rng.Columns.Count
            For i As Integer = 1 To c
                Dim colName As String = rng(1, i).Value

                ' An empty header cell stops the fill and clears the lists, so no part of a header
                ' row is offered.
                If colName Is Nothing Then
                    MSGTT("标题不能为空，请检查第一行是否存在空值", MsgBoxStyle.OkOnly, "数据助手")
                    ckbCondition.Items.Clear()
                    ckbConditionVal.Items.Clear()
                    Return
                End If

                ckbCondition.Items.Add(colName.ToString())
                ckbConditionVal.Items.Add(colName.ToString())
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub DtbSend_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Starts the picker on the current Excel selection. Any failure is ignored and leaves
            ' the picker empty.
            Textbox_rng1.Init(GLB.xlApp.Selection)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim rng As Excel.Range = Textbox_rng1.GetRange()

            If rng Is Nothing Then
                MSGTT("未发现数据区域！", MsgBoxStyle.Information, "数据助手")
                Return
            End If

            ' The row count includes the header row, so at most 4999 data rows get through.
            If rng.Rows.Count > 5000 Then
                MSGTT("超过行数上限，一次最多添加5000行！", MsgBoxStyle.Information, "数据助手")
                Return
            End If

            '检查是否选了查询条件
            If ckbCondition.CheckedItems.Count = 0 Then
                MSGTT("至少选一个查询条件", MsgBoxStyle.Information, "数据助手")
                Return
            End If

            If ckbConditionVal.CheckedItems.Count = 0 Then
                MSGTT("至少选择一个查询结果", MsgBoxStyle.Information, "数据助手")
                Return
            End If

            '检查是否超过发布数量
            If ServerHelp.GetPublishNum().Equals("False") Then
                Return
            End If

            Dim Publish_num As Integer = Convert.ToInt32(ServerHelp.GetPublishNum())
            ' A count of 10 is still allowed, and only 11 or more is refused.
            If Publish_num > 10 Then
                MSGTT("超过发布数上限，每月限制10条！", MsgBoxStyle.Information, "数据助手")
                Return
            End If

            ' This one id links the manage record to every uploaded row and is also the key used
            ' for cleanup.
            Dim id As Guid = Guid.NewGuid()

            If AddDbManage(id) = False Then
                Return
            End If

            '读入数据 区域-->json
            Dim jArr As JArray = ProcessData(rng)

            ' The manage record already exists at this point, so it is deleted before returning.
            If jArr Is Nothing Then
                MSGTT("标题不能为空或重复，请检查第一行是否存在空值或重复值", MsgBoxStyle.OkOnly, "数据助手")
                ServerHelp.DelDstInfo(id.ToString)
                Return
            End If

            '将数据添加进数据库
            AddDbTable(id, jArr)

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one JObject per data row, keyed by the header text, or Nothing if any header is
    ''' empty or any exception occurs. JObject.Add throws on a repeated property name, so duplicate
    ''' headers also end in Nothing through the Catch.
    ''' </summary>
    Private Function ProcessData(rng As Excel.Range) As JArray
        Dim jArr As New JArray()

        Try
            '将range的数据转化为json
            Dim columnName As New List(Of String)


            Dim c As Integer = rng.Columns.Count

            For i As Integer = 1 To c
                If rng.Cells(1, i).Value Is Nothing Then
                    Return Nothing
                End If
                columnName.Add(rng.Cells(1, i).Value)
            Next

            Dim rowCount As Integer = rng.Rows.Count
            For i As Integer = 2 To rowCount '跳过起始的字段
                Dim o As New JObject
                Dim columnCount As Integer = rng.Columns.Count
                '将每行的数据存到json中
                For j As Integer = 1 To columnCount
                    Dim key As String = columnName(j - 1)
                    Dim value As String = rng.Cells(i, j).Value
                    If rng.Cells(i, j).Value Is Nothing Then
                        ' Empty cells are stored as "" rather than null, so that queries can still
                        ' match them.
                        value = "" 'nothing或空字符串在存入数据库时都会变成null，导致查询的时候读取不到
                    End If
                    o.Add(key, JToken.FromObject(value))
                Next
                jArr.Add(o)
            Next

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try

        Return jArr
    End Function

    ''' <summary>
    ''' Joins the checked condition column names with a trailing separator, for example
    ''' "Name;City;", and sends them with the user and title. Returns False if the server refuses or
    ''' anything throws.
    ''' </summary>
    Private Function AddDbManage(id As Guid) As Boolean
        Try
            '读取条件字段
            Dim condition As String = ""
            For Each s As String In ckbCondition.CheckedItems
                condition = condition & s & ";"
            Next

            Dim username As String = ServerHelp.GetuserName
            Dim title As String = TextTitle.Text
            '在Dtb_manage中添加分发任务记录
            If ServerHelp.AddDtbManage(id, username, title, condition) Then
                Return True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Splits each row into a condition key and a result object, then uploads them. The publish
    ''' counts as a success only if every row is stored.
    ''' </summary>
    Private Sub AddDbTable(id As Guid, jArr As JArray)
        Dim conditionList As New List(Of String)
        Dim conditionValList As New List(Of String)


        Dim id_num As Integer = 0

        '取条件列和条件结果列
        For Each c As String In ckbCondition.CheckedItems
            conditionList.Add(c)
        Next
        For Each c As String In ckbConditionVal.CheckedItems
            conditionValList.Add(c)
        Next

        Dim rp As Integer = 1 '计数添加的记录数
        Dim rn As Integer = 0 '计数实际添加的记录数（排除发布失败的）
        Dim conditionStrList As New List(Of String) '检查是否有重复的条件  
        Try
            '将json转化为数据库记录
            Waiter.ShowMsg("共有" + jArr.Count.ToString + "个数据，正在处理" + rp.ToString + "个。", "", False, 0L, False, False)
            For Each jb As JObject In jArr
                Dim conditionStr As String = ""
                Dim conditionValStr As New JObject

                ' Properties follow the column order of the row, not the order the items were
                ' checked. With Name=A, City=B, Score=9, conditions Name and City and result
                ' Score, this gives conditionStr "A;B;" and the result {"Score":"9"}.
                For Each jp As JProperty In jb.Properties
                    Dim key As String = jp.Name
                    Dim val As String = jp.Value.ToString
                    If conditionList.Contains(key) Then
                        conditionStr = conditionStr + val + ";"
                    End If

                    If conditionValList.Contains(key) Then
                        conditionValStr.Add(key, val)
                    End If
                Next

                '有重复的条件检查到错误
                If conditionStrList.Contains(conditionStr) = False Then
                    conditionStrList.Add(conditionStr)
                Else
                    Waiter.CloseForm()
                    MSGTT("存在重复的查询条件输入值，添加失败", MsgBoxStyle.OkOnly, "数据助手")
                    ServerHelp.DelDstInfo(id.ToString)
                    Return
                End If

                Try
                    ' A row that fails or throws is only left out of rn, and the loop goes on with
                    ' the next row.
                    If ServerHelp.AddDtbTable(id, conditionStr, conditionValStr, id_num) Then
                        rn += 1
                    End If

                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

                rp += 1
            Next
        Catch ex As Exception
            Console.Write(ex.Message)
        Finally
            Waiter.CloseForm()
        End Try

        ' Any shortfall in rn deletes the whole publish by its id.
        If rn = jArr.Count Then
            If MSGTT("共有" + jArr.Count.ToString + "个数据，成功" + rn.ToString + "个。", MsgBoxStyle.OkOnly, "数据助手") = vbOK Then
                Dim form As New DtbPeview_Form()
                '加载预览窗口
                DtbPeview_Form.gid = id.ToString
                form.Show()
            End If
        Else
            MSGTT("添加失败", MsgBoxStyle.OkOnly, "数据助手")
            ServerHelp.DelDstInfo(id.ToString)
        End If

    End Sub


End Class
