' Wraps SqlClient calls that run raw SQL text or stored procedures and return readers, data sets,
' success flags, ids or procedure return codes. Most methods share the single Conn field through
' Open, which creates it on first use or reopens it when closed. GetResultAsDataSet uses its own
' short-lived connection instead. The Execute methods call Dispose after running, so each ends
' with Conn cleared and the next Open builds a new connection. Reader-returning methods pass
' CommandBehavior.CloseConnection, so closing the returned reader closes Conn. SQL fragments and
' column names come from the project's resource strings.
Imports System.Data.SqlClient
Namespace VelnoMex.Utils
Public Class SQLDBHelper

    ''' <summary>
    ''' Set by the constructor; every connection the class opens, shared or local, is built from
    ''' this string.
    ''' </summary>
    Private mConnStr As String = ""                '连接字符串
    ''' <summary>
    ''' Shared connection: Nothing until the first Open and again after Dispose. After a
    ''' CloseConnection reader is closed it is left non-Nothing but closed.
    ''' </summary>
    Private Conn As SqlConnection
    ''' <summary>
    ''' 连接数据库
    ''' </summary>
    ''' <param name="_connstr">连接字符串</param>
    Public Sub New(ByVal _connstr As String)
        ' Only stores the string; no connection is made until a method calls Open.
        mConnStr = _connstr

    End Sub

    ''' <summary>
    ''' 连接数据库
    ''' </summary>
    Private Sub Open()
        '如果还没有打开
        If Conn Is Nothing Then
            '就打开
            Conn = New SqlConnection(mConnStr)
            ' On first use, or first use after Dispose, a new connection is created and opened.
            ' Otherwise an existing closed one is reopened below, for example after a returned
            ' reader has closed it.
            Conn.Open()
        Else
            '打开了吗？
            If Conn.State <> ConnectionState.Open Then
                '就打开连接
                Conn.Open()
            End If
        End If
    End Sub


    ''' <summary>
    ''' 关闭连接
    ''' </summary>
    Public Sub Close()
        If Not Conn Is Nothing Then
            ' Closes but keeps the object, so a later Open reopens the same SqlConnection.
            Conn.Close()
        End If
    End Sub


    ''' <summary>
    ''' 释放
    ''' </summary>
    Public Sub Dispose()
        '释放
        If Not Conn Is Nothing Then
            Conn.Dispose()
            ' Clearing the field makes the next Open build a fresh connection instead of reopening
            ' a disposed one.
            Conn = Nothing
        End If
    End Sub


    ''' <summary>
    ''' 执行查询，并返回DataReader对象，因为DataReader对象不管理数据，并且不可遍历，所以不建议用三层的业务层和服务层上再去使用，建议在DAO层使用完后立即释放。
    ''' </summary>
    ''' <param name="strSql">需要执行的查询语句</param>
    ''' <returns>返回DataReader对象</returns>
    Public Function GetResultAsDataReader(ByVal strSql As String) As SqlDataReader
        '连接数据库
        Open()

        Dim comm As New SqlCommand(strSql, Conn)
        ' CloseConnection ties Conn to the reader: the connection stays open until the caller
        ' closes the reader, and closing it closes Conn, which the next Open reopens.
        Return comm.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ''' <summary>
    ''' 查询结果，返回一个DataSet；DataSet中含有自己的filter和sort，需要谨慎使用，如果简单的遍历则用DataReaser减少系统资源；客户端使用DataSet四层执行效率会很快 客户端每次获取一个DataSet则会大量的浪费系统资源；所以除4层执行使用DataSet,其他情况都不建议使用DataSet，推荐使用DataReader或ArrayList
    ''' </summary>
    ''' <param name="strSql">执行的查询语句</param>
    ''' <param name="nstart">起始记录，如果没有则输入0</param>
    ''' <param name="pagesize">页大小，如果没有则输入0</param>
    ''' <param name="strFormName">表名</param>
    Public Function GetResultAsDataSet(ByVal strSql As String, ByVal nstart As Int32, ByVal pagesize As Integer, ByVal strFormName As String) As DataSet
        ' A separate local connection is used, not Conn, so this method neither depends on nor
        ' changes the shared connection's state.
        Dim strConnectionString As String = mConnStr
        '连接数据库
        Dim myConnection As New SqlConnection(strConnectionString)
        '定义SQLCOMMAND对象
        Dim myCommand As New SqlCommand(strSql, myConnection)
        ' The Finally closes the local connection whether Fill succeeds or throws. The returned
        ' DataSet stays usable afterwards because it holds its own rows.
        Try
        '打开数据库
        myConnection.Open()

        Dim myAdapter As New SqlDataAdapter
        myAdapter.SelectCommand = myCommand

        Dim myDataSet As New DataSet

        '用并用填充得到的数据
        If nstart = 0 AndAlso pagesize = 0 Then
            ' Both zero means no paging: the whole result goes into a table named strFormName.
            myAdapter.Fill(myDataSet, strFormName)
        Else
            ' Paged fill starts at zero-based record nstart and keeps at most pagesize rows, e.g.
            ' nstart 20 and pagesize 10 keep rows 20 to 29. A pagesize of 0 with a nonzero nstart
            ' keeps every row from nstart on.
            myAdapter.Fill(myDataSet, nstart, pagesize, strFormName)
        End If
        Return myDataSet
        Finally
            '关闭数据连接
            myConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' 更新、插入、删除，且不需要返回数据
    ''' </summary>
    ''' <param name="strSql">执行的sql语句</param>
    ''' <param name="strTip">在operate_ok/operate_false/operate_error后面添加的文字</param>
    Public Function ExecuteNoReturn(ByVal strSql As String, ByVal strTip As String) As String
        Open()

        ' Starts as the bare tip, then gets the success or error resource text appended.
        Dim strOK As String = strTip
        Dim comm As New SqlCommand(strSql, Conn)
        Try
            comm.ExecuteNonQuery()
            strOK = strTip & My.Resources.ResourceManager.GetString("operate_ok")
        Catch ex As SqlException
            ' Only SqlException is turned into the error text; other exceptions propagate to the
            ' caller.
            strOK = strTip & My.Resources.ResourceManager.GetString("operate_error")
        End Try

        ' Dispose clears Conn, so the Close after it finds Nothing and does nothing; the next call
        ' opens a new connection.
        Dispose()
        Close()
        Return strOK
    End Function

    ''' <summary>
    ''' 更新、插入、删除，且不需要返回数据
    ''' </summary>
    ''' <param name="strSql">执行的sql语句</param>
    Public Function ExecuteReturnBool(ByVal strSql As String) As Boolean
        Open()

        Dim bretrun As Boolean = False
        Dim comm As New SqlCommand(strSql, Conn)
        Try
            comm.ExecuteNonQuery()
            bretrun = True
        Catch ex As SqlException
            ' Every SqlException maps to False, so callers cannot tell which error occurred.
            bretrun = False
        End Try

        Dispose()
        Close()
        Return bretrun
    End Function

    ''' <summary>
    ''' 更新、插入、删除，返回数据-------必须将id列放在第一列，否则只能返回Int-32类型
    ''' </summary>
    ''' <param name="strSql">执行的sql语句</param>
    Public Function ExecuteReturnID(ByVal strSql As String) As Integer
        Dim nreID As Integer = 0
        Open()

        ' The appended resource text is expected to make ExecuteScalar return the new id in the
        ' first column of the first row.
        Dim comm As New SqlCommand(strSql + My.Resources.ResourceManager.GetString("execute_insert"), Conn)
        Try
            ' A result of Nothing becomes 0 through Convert.ToInt32, and a caught SqlException
            ' also leaves 0, so 0 covers both cases.
            nreID = Convert.ToInt32(comm.ExecuteScalar())
        Catch ex As SqlException
        End Try

        Dispose()
        Close()
        Return nreID
    End Function

    ''' <summary>
    ''' 执行查询，并返回DataReader对象，因为DataReader对象不管理数据，并且不可遍历，所以不建议用三层的业务层和服务层上再去使用，建议在DAO层使用完后立即释放。
    ''' </summary>
    ''' <param name="sql">需要执行的查询语句</param>
    ''' <param name="pars">参数数组</param>
    ''' <returns>返回DataReader对象</returns>
    Public Function GetResultAsDataReader(ByVal sql As String, ByVal pars As SqlParameter()) As SqlDataReader

        Open()

        Dim comm As New SqlCommand(sql, Conn)
        ' A null or empty array runs the SQL without parameters.
        If Not pars Is Nothing AndAlso pars.Length > 0 Then
            For Each par As SqlParameter In pars
                ' A SqlParameter can belong to only one command's collection at a time, so an
                ' array passed here should not be reused for another call.
                comm.Parameters.Add(par)
            Next

        End If
        ' As in the overload above, the caller must close the reader, which then closes Conn.
        Return comm.ExecuteReader(CommandBehavior.CloseConnection)
    End Function

    ''' <summary>
    ''' 更新、插入、删除，且不需要返回数据
    ''' </summary>
    ''' <param name="strSql">执行的sql语句</param>
    ''' <param name="pars">参数数组</param>
    Public Function ExecuteReturnBool(ByVal strSql As String, ByVal pars As SqlParameter()) As Boolean
        Open()

        ' Declared without a type, so its type is inferred from False.
        Dim bretrun = False
        Dim comm As New SqlCommand(strSql, Conn)
        If Not pars Is Nothing AndAlso pars.Length > 0 Then
            For Each par As SqlParameter In pars
                comm.Parameters.Add(par)
            Next

        End If
        Try
            comm.ExecuteNonQuery()
            bretrun = True
        Catch ex As SqlException
            bretrun = False
        End Try

        Dispose()
        Close()
        Return bretrun
    End Function

    ''' <summary>
    ''' 更新、插入、删除，且不需要返回数据----必须将id列放在第一列，否则只能返回Int-32类型
    ''' </summary>
    ''' <param name="strSql">执行的sql语句</param>
    ''' <param name="pars">参数数组</param>
    Public Function ExecuteReturnID(ByVal strSql As String, ByVal pars As SqlParameter()) As Integer
        Dim nreID As Integer = 0
        Open()

        Dim comm As New SqlCommand(strSql + My.Resources.ResourceManager.GetString("execute_insert"), Conn)
        If Not pars Is Nothing AndAlso pars.Length > 0 Then
            For Each par As SqlParameter In pars
                comm.Parameters.Add(par)
            Next

        End If
        Try
            nreID = Convert.ToInt32(comm.ExecuteScalar())
        Catch ex As SqlException
            Dispose()
            ' Unlike the overload without parameters, a SqlException is rethrown here after
            ' Dispose clears Conn, instead of returning 0.
            Throw ex
        End Try

        Dispose()
        Close()
        Return nreID
    End Function

    ''' <summary>
    ''' 根据方法名称返回SqlCommand
    ''' </summary>
    ''' <param name="parm">方法名称</param>
    ''' <param name="prams">参数</param>
    Private Function GetCommand(ByVal parm As String, ByVal prams As SqlParameter()) As SqlCommand
        Open()

        Dim cmd As New SqlCommand(parm, Conn)
        ' The text is run as a stored procedure, so parm must be a procedure name, not a SQL
        ' statement.
        cmd.CommandType = CommandType.StoredProcedure
        ' Only null is checked here; an empty array simply adds nothing.
        If Not prams Is Nothing Then
            For Each parameter As SqlParameter In prams
                cmd.Parameters.Add(parameter)
            Next
        End If
        ' Adds a 4-byte Int return-value parameter under a resource-defined name. RunProc reads
        ' the procedure's return code back through this same name after execution.
        cmd.Parameters.Add(New SqlParameter(My.Resources.ResourceManager.GetString("store_RETURN_VALUE"), SqlDbType.Int, 4, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Default, Nothing))

        Return cmd
    End Function

    ''' <summary>
    ''' 运行存储过程，不返回数据
    ''' </summary>
    ''' <param name="procName">存储过程名称</param>
    Public Function RunProc(ByVal procName As String) As Integer
        '取得完整的SqlCommand对象
        Dim cmd As SqlCommand = GetCommand(procName, Nothing)
        '运行存储过程
        cmd.ExecuteNonQuery()
        ' Only Close is called, not Dispose, so the Conn object is kept and the next Open reopens
        ' it. The return value is read after ExecuteNonQuery has finished and filled it.
        Close()
        Return CType(cmd.Parameters(My.Resources.ResourceManager.GetString("store_RETURN_VALUE")).Value, Integer)
    End Function
    ''' <summary>
    ''' 运行存储过程，不返回数据
    ''' </summary>
    ''' <param name="procName">存储过程名称</param>
    ''' <param name="prams">参数</param>
    Public Function RunProc(ByVal procName As String, ByVal prams As SqlParameter()) As Integer
        Dim cmd As SqlCommand = GetCommand(procName, prams)
        '运行存储过程
        cmd.ExecuteNonQuery()
        Close()
        Return CType(cmd.Parameters(My.Resources.ResourceManager.GetString("store_RETURN_VALUE")).Value, Integer)
    End Function

    ''' <summary>
    ''' 运行存储过程，返回DataReader
    ''' </summary>
    ''' <param name="procName">存储过程名称</param>
    ''' <param name="dataReader">DataReader对象</param>
    Public Sub RunProc(ByVal procName As String, ByRef dataReader As SqlDataReader)
        Dim cmd As SqlCommand = GetCommand(procName, Nothing)
        ' The reader is handed back through the ByRef argument, and Conn stays open until the
        ' caller closes it. The return-value parameter is populated only after the reader has been
        ' closed.
        dataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Sub
    ''' <summary>
    ''' 运行存储过程，返回DataReader
    ''' </summary>
    ''' <param name="procName">存储过程名称</param>
    ''' <param name="prams">参数</param>
    ''' <param name="dataReader">DataReader对象</param>
    Public Sub RunProc(ByVal procName As String, ByVal prams As SqlParameter(), ByRef dataReader As SqlDataReader)
        Dim cmd As SqlCommand = GetCommand(procName, prams)
        ' Same as the overload above, with caller-supplied parameters added before the
        ' return-value parameter.
        dataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
    End Sub

    ''' <summary>
    ''' 传入一个参数
    ''' </summary>
    ''' <param name="ParamName">参数名称</param>
    ''' <param name="DbType">参数类型</param>
    ''' <param name="Size">参数大小</param>
    ''' <param name="Value">参数的值</param>
    ''' <returns>新参数对象</returns>
    Public Function MakeInParam(ByVal ParamName As String, ByVal DbType As SqlDbType, ByVal Size As Integer, ByVal Value As Object) As SqlParameter
        '给定初始化参数
        Return MakeParam(ParamName, DbType, Size, ParameterDirection.Input, Value)
    End Function


    ''' <summary>
    ''' 传出一个参数
    ''' </summary>
    ''' <param name="ParamName">参数名称</param>
    ''' <param name="DbType">参数类型</param>
    ''' <param name="Size">参数大小</param>
    ''' <returns>新参数对象</returns>
    Public Function MakeOutParam(ByVal ParamName As String, ByVal DbType As SqlDbType, ByVal Size As Integer) As SqlParameter
        '给定初始化参数
        Return MakeParam(ParamName, DbType, Size, ParameterDirection.Output, Nothing)
    End Function

    ''' <summary>
    ''' 生成存储过程参数
    ''' </summary>
    ''' <param name="ParamName">参数名称</param>
    ''' <param name="DbType">参数类型</param>
    ''' <param name="Size">参数大小</param>
    ''' <param name="Direction">参数方向</param>
    ''' <param name="Value">参数值</param>
    ''' <returns>新参数对象</returns>
    Public Function MakeParam(ByVal ParamName As String, ByVal DbType As SqlDbType, ByVal Size As Integer, ByVal Direction As ParameterDirection, ByVal Value As Object) As SqlParameter
        Dim param As SqlParameter                    '参数
        '不同数据长度处理方式不同
        If Size > 0 Then
            ' A positive Size fixes the length, e.g. 50 for an NVarChar. A Size of 0 or less uses
            ' the constructor without a size.
            param = New SqlParameter(ParamName, DbType, Size)
        Else
            param = New SqlParameter(ParamName, DbType)
        End If
        '设置参数类型
        param.Direction = Direction
        ' An output parameter given Nothing is left without a value. Every other combination,
        ' including an input given Nothing, assigns Value as passed.
        If Not (Direction = ParameterDirection.Output AndAlso Value Is Nothing) Then
            param.Value = Value
        End If
        Return param
    End Function

    ''' <summary>
    ''' 获取表集合
    ''' </summary>
    ''' <param name="errMsg">错误信息</param>
    ''' <returns>表名集合</returns>
    Public Function GetTables(ByRef errMsg As String) As List(Of String)
        '创建空集合
        Dim Tables As New List(Of String)
        ' The query text comes from resources, and each row is read by a column name that also
        ' comes from resources.
        Dim sql As String = My.Resources.ResourceManager.GetString("tools_tables")
        Dim reader As SqlDataReader = Nothing
        Try
            '获取所有表
            reader = GetResultAsDataReader(sql)
            '循环集合
            While reader.Read()
                '添加数据
                Tables.Add(reader(My.Resources.ResourceManager.GetString("basedata_COLUMN_NAME")).ToString())
            End While
        Catch ex As Exception
            '获取错误时，给errMsg赋值
            errMsg = ex.Message
        Finally
            '关闭连接
            If reader IsNot Nothing Then
                ' Closing the reader also closes Conn through CloseConnection.
                reader.Close()
                reader.Dispose()
            End If

        End Try
        ' On failure errMsg gets the exception message and the list holds the rows read before the
        ' error. On success errMsg is left untouched, so callers should clear it first.
        Return Tables
    End Function

    ''' <summary>
    ''' 获取字段集合
    ''' </summary>
    ''' <param name="tableName">表</param>
    ''' <param name="errMsg">错误信息</param>
    ''' <returns>字段名集合</returns>
    Public Function GetFields(ByVal tableName As String, ByRef errMsg As String) As List(Of String)
        '创建空集合
        Dim Fields As New List(Of String)
        ' Single quotes are doubled so the name can sit inside a quoted SQL literal between the
        ' two resource fragments, e.g. O'Hara becomes O''Hara.
        Dim sql As String = My.Resources.ResourceManager.GetString("tools_Fields") + Replace(tableName, "'", "''") + My.Resources.ResourceManager.GetString("tools_FieldsEnd")
        Dim reader As SqlDataReader = Nothing
        Try
            '获取所有字段
            reader = GetResultAsDataReader(sql)
            '循环集合
            While reader.Read()
                '添加数据
                Fields.Add(reader(My.Resources.ResourceManager.GetString("basedata_COLUMN_NAME")).ToString())
            End While
        Catch ex As Exception
            '获取错误时，给errMsg赋值
            errMsg = ex.Message
        Finally
            '关闭连接
            If reader IsNot Nothing Then
                reader.Close()
                reader.Dispose()
            End If

        End Try
        ' Same error rule as GetTables: errMsg is only set on failure, and the list holds whatever
        ' was read.
        Return Fields
    End Function

End Class
End Namespace
