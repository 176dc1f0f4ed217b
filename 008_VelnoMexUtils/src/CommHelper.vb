' Shared helpers for the add-in: debug output through WinAPI, text on the status bar of the
' application object held in GLB.xlApp, message boxes with a default title, listing and looking up
' installed fonts, and converting between Color and a packed integer. It also reads Description
' attributes from enum members to fill combo boxes, checks integer text, and tests whether a
' message source URI names a given local file. The routines hold no state of their own. Most of
' them depend only on their arguments or on GLB.xlApp.
Imports System.Reflection
Imports System.Data.SQLite

Imports System.Windows.Forms
Imports VelnoMex.Constant

Namespace VelnoMex.Utils
Public Module CommHelper

#Region "调试输出"

    '==============================
    '调试输出
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub PR(dbgOutput As String)
        ' Any failure of the debug-output call is swallowed, so diagnostics do not interrupt the
        ' caller.
        On Error Resume Next
        WinAPI.OutputDebugString(dbgOutput)
    End Sub

#End Region

#Region "状态栏函数"

    Public Sub ShowState(ByVal v As String)
        ' Does nothing while no application object has been set.
        If GLB.xlApp IsNot Nothing Then
            GLB.xlApp.StatusBar = v
        End If
    End Sub

    '==============================
    '状态栏显示文字
    Public Sub StatusBaxShow(showStr As String, Optional showTime As Integer = 5)
        ' Unlike ShowState this does not check for Nothing, so GLB.xlApp must already be set.
        With GLB.xlApp
            .DisplayStatusBar = True
            .StatusBar = Space(200) & showStr
        End With
    End Sub

#End Region

#Region "MsgBox带标题"

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Function MSGTT(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = "方方格子") As MsgBoxResult
        Return MsgBox(prompt, buttons, title)
    End Function

#End Region

#Region "加载电脑已有的字体，并将字体放入combobox"

    Public Sub LoadSystemFont(ByVal cbFont As ComboBox)
        ' The list is cleared first so repeated calls do not pile up duplicate names.
        cbFont.Items.Clear()
        Dim installedFonts As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection()
        Dim ifamily As FontFamily

        For Each ifamily In installedFonts.Families
            cbFont.Items.Add(ifamily.Name)
        Next
    End Sub

#End Region

#Region "判断字体是否存在于系统中"

    Public Function SystemCheckFont(name As String) As Boolean
        Dim installedFonts As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection()
        Dim ifamily As FontFamily

        For Each ifamily In installedFonts.Families
            ' Exact, case-sensitive match against each installed family name.
            If name = ifamily.Name Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

#Region "颜色转换"

    '颜色转换
    Public Function Color2Long(ByVal c As System.Drawing.Color) As Long
        On Error Resume Next
        Dim nu As Long
        ' Packs the colour as blue, green, red from high byte to low, with red in the lowest byte,
        ' and drops alpha. For example R=255, G=128, B=0 gives 0 Or 32768 Or 255 = 33023.
        nu = c.B * 65536 Or c.G * 256 Or c.R
        Return nu
    End Function

    '整数转颜色
    Public Function Long2Color(ByVal lc As Long) As System.Drawing.Color
        On Error Resume Next
        Dim nB As Long
        Dim nG As Long
        Dim nR As Long

        Dim l As Long

        Dim nCol As System.Drawing.Color = System.Drawing.Color.White

        l = lc
        ' Reverses Color2Long: 33023 gives R=255, G=128, B=0. A negative value or one above
        ' 16777215 makes FromArgb raise, and On Error Resume Next then returns the White default.
        nR = l Mod 256
        nG = (l Mod 65536) \ 256
        nB = l \ 65536

        nCol = System.Drawing.Color.FromArgb(nR, nG, nB)
        Return nCol
    End Function

#End Region

#Region "获取枚举的描述信息"

    Public Function GetEnumDescription(ByVal e As [Enum]) As String
        ' A combined-flags or undefined value has no field of that name. fi is then Nothing and
        ' the plain text of the value is returned.
        Dim fi As FieldInfo = e.GetType().GetField(e.ToString())
        If fi Is Nothing Then
            Return e.ToString()
        End If
        ' Only non-inherited Description attributes are read, and only the first one is used.
        Dim [objs] As Object() = fi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False)

        If [objs].Length > 0 Then
            Return CType([objs](0), System.ComponentModel.DescriptionAttribute).Description
        End If
        Return e.ToString()
    End Function

#End Region

#Region "枚举转换为列表"

    ''' <summary>
    ''' 枚举转换为列表
    ''' </summary>
    ''' <param name="type">枚举类型</param>
    ''' <returns>IList</returns>
    Public Function EnumToList(ByVal type As Type) As System.Collections.IList
        If type Is Nothing Then
            Throw New ArgumentNullException("参数错误，非法枚举类型")
        End If

        If Not type.IsEnum Then
            Throw New ArgumentException("参数错误，非枚举类型必须为枚举")
        End If

        Dim list As New ArrayList()
        ' Each entry pairs the enum value with its description, so callers can bind Key and Value.
        Dim array As Array = [Enum].GetValues(type)
        For Each item As [Enum] In array
            list.Add(New KeyValuePair(Of [Enum], String)(item, GetEnumDescription(item)))
        Next
        Return list
    End Function

    ''' <summary>
    ''' 绑定枚举列表到Combox下拉列表
    ''' </summary>
    ''' <param name="cb">绑定CombobX</param>
    ''' <param name="t">枚举类型</param>
    Public Sub BindEnumToComboBox(ByVal cb As ComboBox, ByVal t As Type)
        Dim list As System.Collections.IList = EnumToList(t)
        ' The combo shows the description text, and SelectedValue yields the enum value itself.
        cb.DisplayMember = "Value"
        cb.ValueMember = "Key"
        cb.DataSource = list
    End Sub

#End Region

#Region "判断是否是整数"

    ''' <summary>
    ''' 判断是否是整数
    ''' </summary>
    ''' <param name="num">对象</param>
    ''' <returns>Boolean</returns>
    Public Function IsIntNum(ByVal num As Object) As Boolean
        Dim result As Integer
        ' Parses the object's text with the current culture, so " 12" passes while "12.0" and
        ' values beyond the Integer range fail.
        If (Integer.TryParse(num.ToString(), result)) Then
            Return True
        Else
            Return False
        End If
    End Function


#End Region

#Region "判断消息来源页面"

    ''' <summary>
    ''' True when a web message's source is the local page at htmlPath; a source that is no file, or
    ''' a path that cannot be read, is not.
    ''' </summary>
    Public Function IsLocalPage(ByVal source As String, ByVal htmlPath As String) As Boolean
        Try
            Dim u As Uri = Nothing
            Return Uri.TryCreate(source, UriKind.Absolute, u) AndAlso u.IsFile AndAlso
                String.Equals(System.IO.Path.GetFullPath(u.LocalPath), System.IO.Path.GetFullPath(htmlPath), StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

#End Region
End Module
End Namespace
