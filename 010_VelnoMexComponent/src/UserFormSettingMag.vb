' Remembers control property values per form in a JSON file under the application path and
' restores them when a form loads. Init starts a background thread that reads the auto-save flag
' and the file into the shared LstFormValue. LoadCtrlInfo and SaveCtrlInfo join that thread first;
' without Init, the list simply starts empty. SaveCtrlInfo keeps one entry per form name and
' rewrites the whole file, and forms passed to SetExclude are skipped by both.
' GetValueControlProperty and SetValueControlProperty reach a form's controls through reflection
' on its non-public fields.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Newtonsoft.Json

Public Class UserFormSettingMag

    Public Const AUTO_SAVE_USER_FORM_SETTING As String = "AutoSaveUserFormSetting"

    Public Const USER_OPTIONS_FILE As String = "Config\UserFormSetting.txt"

    ''' <summary>
    ''' ReadUserFormSetting replaces this list wholesale. SaveCtrlInfo recreates it if it is
    ''' Nothing.
    ''' </summary>
    Public Shared LstFormValue As New List(Of UserFormSetting)

    ''' <summary>
    ''' Assigned on the Init thread from the stored setting.
    ''' </summary>
    Public Shared IsAutoSaveUserFormSetting As Boolean = True '是否自动保存窗体设置信息

    ''' <summary>
    ''' Used as a set of form names; only the keys matter.
    ''' </summary>
    Private Shared LstExcludeForm As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Nothing until Init runs, in which case Load and Save do not wait.
    ''' </summary>
    Private Shared tdReadInit As System.Threading.Thread

    '排除窗体
    Public Shared Sub SetExclude(frm As Form)
        ' Registering the same form name twice is ignored.
        If Not LstExcludeForm.ContainsKey(frm.Name) Then
            LstExcludeForm.Add(frm.Name, 0)
        End If
    End Sub

    '是否在排除窗体清单中
    Private Shared Function IsExclude(a As String) As Boolean

        Return LstExcludeForm.ContainsKey(a)
    End Function
    '设置自动保存用户窗体数据
    Public Shared Sub SetAutoSave(ByVal v As Boolean)
        Try
            ' A failure to store the setting is swallowed without notice.
            Call AppSettingHelper.SetValue(AppSettingHelper.config_ControlSet, AppSettingHelper.config_AutoSaveUserFormSetting, v.ToString)
        Catch ex As Exception
        End Try
    End Sub
    '读取自动保存用户窗体数据
    Public Shared Function ReadAutoSave() As Boolean
        Try
            ' A missing entry defaults to "True". A value Convert.ToBoolean cannot parse, such as
            ' "yes", throws, and the Catch also returns True.
            Dim strValue As String = AppSettingHelper.GetValue(AppSettingHelper.config_ControlSet, AppSettingHelper.config_AutoSaveUserFormSetting, "True")
            Return Convert.ToBoolean(strValue)
        Catch ex As Exception
            Return True
        End Try
    End Function

    '初始化
    Public Shared Sub Init()
        ' Reading runs on a background thread, so Init returns at once. LoadCtrlInfo and
        ' SaveCtrlInfo wait for the thread to finish before using LstFormValue.
        Dim tdRead As New System.Threading.Thread(
        Sub()
            Try
                '检测是否自动保存窗体数据
                IsAutoSaveUserFormSetting = UserFormSettingMag.ReadAutoSave()
                Log.Debug("read user form setting start")
                ReadUserFormSetting()
                Log.Debug("read user form setting end")
            Catch ex As Exception
            End Try
        End Sub)
        tdRead.Start()
        tdReadInit = tdRead

    End Sub

    Private Shared Sub ReadUserFormSetting()
        Try
            Dim jsonText As String
            Dim sFile As String = Path.Combine(GLB.AppPath, USER_OPTIONS_FILE)
            ' A missing file or empty text leaves the list as it was.
            If Not File.Exists(sFile) Then Exit Sub
            Using sr As New StreamReader(sFile, Encoding.UTF8)
                jsonText = sr.ReadToEnd()
            End Using
            If String.IsNullOrEmpty(jsonText) Then Exit Sub
            ' If parsing fails, the message is shown and the previous list is kept.
            LstFormValue = JsonConvert.DeserializeObject(Of List(Of UserFormSetting))(jsonText)
        Catch ex As Exception
            CommHelper.MSGTT("读取USER_OPTIONS_FILE出错:" & ex.Message)
        End Try
    End Sub

    Private Shared Sub SaveUserFormSetting()
        If LstFormValue Is Nothing Then Exit Sub
        Try
            ' Null-valued properties are left out of the JSON.
            Dim setting As New JsonSerializerSettings With {.NullValueHandling = NullValueHandling.Ignore}
            Dim jsonText As String
            jsonText = JsonConvert.SerializeObject(LstFormValue, Formatting.None, setting)
            If String.IsNullOrEmpty(jsonText) Then Exit Sub
            Dim sFile As String = Path.Combine(GLB.AppPath, USER_OPTIONS_FILE)
            Dim code As Encoding = Encoding.UTF8
            ' False overwrites the whole file instead of appending.
            Using sw As New StreamWriter(sFile, False, code)
                sw.WriteLine(jsonText)
            End Using
        Catch ex As Exception
            CommHelper.MSGTT("保存USER_OPTIONS_FILE出错:" & ex.Message)
        End Try
    End Sub

    '保存窗体UserForm相关控件信息
    Public Shared Sub SaveCtrlInfo(fm As Form)
        If IsExclude(fm.Name) Then Exit Sub
        ' Waits for the initial read. Otherwise that read could replace LstFormValue after this
        ' save has added to it and lose the entry.
        If tdReadInit IsNot Nothing Then tdReadInit.Join()
        Dim scm As New UserFormSetting
        scm.fmName = fm.Name
        scm.GetAllInfo(fm)
        Dim FirstIndex = -1
        If LstFormValue Is Nothing Then
            LstFormValue = New List(Of UserFormSetting)
        Else
            ' Only the first entry with this form name is replaced. Replacing in place keeps its
            ' position in the file.
            Dim fscm = LstFormValue.Where(Function(x) x.fmName = fm.Name).FirstOrDefault
            FirstIndex = If(fscm Is Nothing, -1, LstFormValue.IndexOf(fscm))
        End If
        If FirstIndex = (-1) Then
            LstFormValue.Add(scm)
        Else
            LstFormValue(FirstIndex) = scm
        End If

        Call SaveUserFormSetting()
    End Sub
    '加载窗体UserForm相关控件信息
    Public Shared Sub LoadCtrlInfo(fm As Form)
        Try
            If IsExclude(fm.Name) Then Exit Sub
            If tdReadInit IsNot Nothing Then tdReadInit.Join()
            If UserFormSettingMag.LstFormValue.Count = 0 Then Exit Sub
            Dim scm = UserFormSettingMag.LstFormValue.Where(Function(x) x.fmName = fm.Name).FirstOrDefault
            If scm Is Nothing Then Exit Sub
            ' Each stored property is applied through SetCtrlInfo. One failure ends the rest of
            ' the restore, and the error is logged.
            For Each ci In scm.ctrlLst
                Dim sCtrlName As String = ci.Name
                For Each pv As PropValue In ci.PropLst
                    scm.SetCtrlInfo(fm, sCtrlName, pv)
                Next
            Next
        Catch ex As Exception
            Log.Err(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a property of the control held in the non-public instance field named ControlName,
    ''' or else "_" &amp; ControlName. The property name match is case-sensitive. Returns Nothing when nothing matches
    ''' or the getter throws.
    ''' </summary>
    Public Shared Function GetValueControlProperty(ClassInstance As Object, ControlName As String, PropertyName As String) As Object
        Dim ret As Object = Nothing
        Dim myType As Type = ClassInstance.GetType()
        ' If() coalesces: the exact field name is tried first, then the underscore-prefixed one.
        Dim myFieldInfo As FieldInfo = If(myType.GetField(ControlName, BindingFlags.Instance Or BindingFlags.NonPublic), myType.GetField("_" & ControlName, BindingFlags.Instance Or BindingFlags.NonPublic))
        If myFieldInfo IsNot Nothing Then
            ' Properties come from the field's declared type, not the runtime type of the object
            ' it holds.
            Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(myFieldInfo.FieldType)
            Dim myProperty As PropertyDescriptor = properties.Find(PropertyName, False)
            If myProperty IsNot Nothing Then
                Dim ctr As Object = myFieldInfo.GetValue(ClassInstance)
                Try
                    ret = myProperty.GetValue(ctr)
                Catch ex As Exception
                    ' A failing getter shows a message box, and the function returns Nothing.
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns the control object when the property was set, otherwise Nothing.
    ''' </summary>
    Public Shared Function SetValueControlProperty(ClassInstance As Object, ControlName As String, PropertyName As String, Value As Object, Optional opType As Integer = 0) As Object
        Dim ret As Object = Nothing
        CommHelper.PR("SetValueControlProperty start")
        Dim myType As Type = ClassInstance.GetType()
        CommHelper.PR("type:" & myType.Name & " fields:" & CStr(myType.GetFields().Count()))
        ' Unlike GetValueControlProperty, which tries the name as given first, the field looked
        ' up here is only "_" & ControlName.
        Dim myFieldInfo As FieldInfo = myType.GetField("_" & ControlName, BindingFlags.Instance Or BindingFlags.NonPublic)
        ' GetFields() without flags lists only public fields. These go to trace output and do not
        ' affect the lookup.
        For Each fi As FieldInfo In myType.GetFields()
            CommHelper.PR(fi.Name)
        Next
        If myFieldInfo Is Nothing Then CommHelper.PR("field not found")
        If myFieldInfo IsNot Nothing Then
            Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(myFieldInfo.FieldType)
            Dim myProperty As PropertyDescriptor = properties.Find(PropertyName, False)
            If myProperty IsNot Nothing Then
                Dim ctr As Object = myFieldInfo.GetValue(ClassInstance)
                Try
                    myProperty.SetValue(ctr, Value)
                    ret = ctr
                Catch ex As Exception
                    ' A failing setter shows a message box, and the function returns Nothing.
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
        Return ret
    End Function
End Class
