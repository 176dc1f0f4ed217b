' Captures and restores the state of Windows Forms controls, and checks membership status to gate
' features. UserFormSetting walks a control tree recursively. It records one property per
' supported control as a CtrlInfo holding PropValue entries. SetCtrlInfo later pushes a single
' saved PropValue back onto every control whose name matches. VIP reads shared registration and
' probation flags from VipRegHelper. When access is denied, it logs the button activity and opens
' the registration form.
Imports Microsoft.Office.Core
Imports VelnoMex.Utils
Imports VelnoMex.Utils.Common
Imports NewMem
Imports VelnoMex.Native

<Serializable>
Public Class UserFormSetting
    Public fmName As String

    Private _ctrlLst As List(Of CtrlInfo) = New List(Of CtrlInfo)

    Public Property ctrlLst As List(Of CtrlInfo)
        Get
            Return _ctrlLst
        End Get
        Set(value As List(Of CtrlInfo))
            _ctrlLst = value
        End Set
    End Property

    ''' <summary>
    ''' The entries are sorted by TabIndex after the walk. TabIndex is only unique within one
    ''' container, so controls from different containers can tie. OrderBy is stable, so tied entries
    ''' keep the order in which the walk found them.
    ''' </summary>
    Public Sub GetAllInfo(fatherCtrl As Control)
        GetAllCtrl(fatherCtrl)
        _ctrlLst = _ctrlLst.OrderBy(Function(x) x.Index).ToList()
    End Sub

    ''' <summary>
    ''' Controls are matched by their exact runtime type name. A subclass whose type name differs
    ''' from the listed ones falls to Case Else and is not recorded.
    ''' </summary>
    Private Sub GetAllCtrl(fatherCtrl As Control)
        For Each ctrl As Control In fatherCtrl.Controls
            Dim ctrlInfo As CtrlInfo = New CtrlInfo()
            Dim propInfo As PropValue = New PropValue()
            Dim ctName = ctrl.GetType().Name
            Try
                Select Case ctName
                    Case NameOf(Button), NameOf(TextBox)
                        ' Buttons and text boxes with null or empty text produce no entry at all.
                        If String.IsNullOrEmpty(ctrl.Text) Then
                            Continue For
                        End If
                        propInfo.Prop = "Text"
                        propInfo.Value = ctrl.Text
                        ctrlInfo.PropLst.Add(propInfo)
                    Case NameOf(CheckBox), NameOf(RadioButton)
                        propInfo.Prop = "Checked"
                        ' The same PropValue field carries a Boolean here, a String for text
                        ' controls and Nothing for the typed cases. Readers must therefore check
                        ' Prop before choosing which field to use.
                        propInfo.Value = If(ctName = NameOf(CheckBox), DirectCast(ctrl, CheckBox).Checked, DirectCast(ctrl, RadioButton).Checked)
                        ctrlInfo.PropLst.Add(propInfo)
                    Case NameOf(NumericUpDown), NameOf(TextBox_Num)
                        propInfo.Prop = "Value"
                        If ctName = "NumericUpDown" Then
                            propInfo.DecVal = DirectCast(ctrl, NumericUpDown).Value
                        Else
                            propInfo.IntVal = DirectCast(ctrl, TextBox_Num).Value
                        End If
                        ctrlInfo.PropLst.Add(propInfo)
                    Case NameOf(PictureBox)
                        Continue For
                    Case NameOf(Label)
                        Dim txtLab As Label = DirectCast(ctrl, Label)
                        ' Only labels with a non-transparent background are saved. Transparent
                        ' labels are skipped, so their colour is never restored.
                        If Not txtLab.BackColor = System.Drawing.Color.Transparent Then
                            propInfo.Prop = "BackColor"
                            propInfo.Color = txtLab.BackColor
                            ctrlInfo.PropLst.Add(propInfo)
                        Else
                            Continue For
                        End If
                    Case NameOf(TabControl)
                        propInfo.Prop = "SelectedIndex"
                        propInfo.IntVal = DirectCast(ctrl, TabControl).SelectedIndex
                        ctrlInfo.PropLst.Add(propInfo)
                        ' The TabControl entry is added only after its children have been walked.
                        ' Before sorting, its pages' controls therefore precede it in the list.
                        If ctrl.HasChildren Then GetAllCtrl(ctrl)
                    Case Else
                        ' Containers such as panels are searched for children but get no entry of
                        ' their own.
                        If ctrl.HasChildren Then GetAllCtrl(ctrl)
                        Continue For
                End Select
            Catch ex As Exception
                Log.Err("类型：" + ctName + ",控件名:" + ctrl.Name + "，错误信息:" + ex.Message)
            End Try

            ctrlInfo.Name = ctrl.Name
            ctrlInfo.Index = ctrl.TabIndex
            _ctrlLst.Add(ctrlInfo)
        Next
    End Sub

    ''' <summary>
    ''' The whole tree is always searched, with no stop after the first match. If several controls
    ''' in different containers share crlName, each of them receives the value.
    ''' </summary>
    Public Sub SetCtrlInfo(fatherCtrl As Control, crlName As String, crlValue As PropValue)
        For Each ctrl As Control In fatherCtrl.Controls
            Dim ctName = ctrl.GetType().Name
            Try
                Select Case ctName
                    Case NameOf(Button), NameOf(TextBox)
                        If ctrl.Name = crlName And crlValue.Prop = "Text" Then
                            ctrl.Text = crlValue.Value
                        End If
                    Case NameOf(CheckBox), NameOf(RadioButton)
                        If ctrl.Name = crlName And crlValue.Prop = "Checked" Then
                            If ctName = NameOf(CheckBox) Then DirectCast(ctrl, CheckBox).Checked = crlValue.Value Else DirectCast(ctrl, RadioButton).Checked = crlValue.Value
                        End If
                    Case NameOf(NumericUpDown), NameOf(TextBox_Num)
                        If ctrl.Name = crlName And crlValue.Prop = "Value" Then
                            If ctName = "NumericUpDown" Then
                                DirectCast(ctrl, NumericUpDown).Value = crlValue.DecVal
                            Else
                                DirectCast(ctrl, TextBox_Num).Value = crlValue.IntVal
                            End If
                        End If
                    Case NameOf(PictureBox)
                        Continue For
                    Case NameOf(Label)
                        If ctrl.Name = crlName And crlValue.Prop = "BackColor" Then
                            DirectCast(ctrl, Label).BackColor = crlValue.Color
                        End If
                    Case NameOf(TabControl)
                        If ctrl.Name = crlName And crlValue.Prop = "SelectedIndex" Then
                            DirectCast(ctrl, TabControl).SelectedIndex = crlValue.IntVal
                        End If
                        If ctrl.HasChildren Then SetCtrlInfo(ctrl, crlName, crlValue)
                    Case Else
                        If ctrl.HasChildren Then SetCtrlInfo(ctrl, crlName, crlValue)
                        Continue For
                End Select
            Catch ex As Exception
                Log.Err("类型：" + ctName + ",控件名:" + ctrl.Name + "，错误信息:" + ex.Message)
            End Try
        Next
    End Sub
End Class

Public Class CtrlInfo
    Public Name As String
    ''' <summary>
    ''' Index is not written to JSON, so after a round trip every entry reads as zero. Only the list
    ''' order preserves the sort.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore>
    Public Index As Integer
    Public PropLst As New List(Of PropValue)
End Class

Public Class PropValue
    Public Prop As String
    Public Value As Object
    ''' <summary>
    ''' Each nullable slot is filled only for the property kinds that use it: IntVal for
    ''' NumericUpDown-like and SelectedIndex values, DecVal for NumericUpDown, and Color for
    ''' BackColor.
    ''' </summary>
    Public IntVal As Integer? = Nothing
    Public DecVal As Decimal? = Nothing
    Public DateVal As DateTime? = Nothing
    Public Color As Drawing.Color? = Nothing
End Class

Public Class VIP
    ''' <summary>
    ''' When there is no local login, both ByRef arguments are reset to empty strings. Callers
    ''' therefore never see stale values on a False result.
    ''' </summary>
    Public Shared Function GetLoginUserInfo(ByRef username As String, ByRef pwd As String) As Boolean
        If Not LoginHelper.isLocalLogin() Then
            username = ""
            pwd = ""
            Return False
        End If

        username = LoginHelper.GetLocalUserName()
        pwd = LoginHelper.GetLocalEnpwd()
        Return True

    End Function

    Public Shared Function IsToolsPermitAvaible() As Boolean
        ' Access is granted if the user is registered or still in the probation period. Only when
        ' both flags are False is the result False.
        If VipRegHelper.g_isReg = False And VipRegHelper.g_isInProbation = False Then Return False
        Return True
    End Function

    Public Shared Function IsVIP() As Boolean
        Return VipRegHelper.g_isReg
    End Function

    ''' <summary>
    ''' On Error Resume Next lets any failure while logging the activity or building the form pass
    ''' silently.
    ''' </summary>
    Public Shared Sub ShowRegDlg(Optional ctrlId As String = "btnId", Optional isAddOpear As Boolean = True)
        On Error Resume Next
        If isAddOpear Then
            Dim funact = New FunActModel() With {.BtnId = ctrlId, .OpenTime = DateTime.Now, .IsCauseBuy = True}
            UserOperateMag.UpdateFunAct(funact, Nothing, Nothing)
        End If
        Dim frm = New VIPReg_Form("解锁高级功能", "会员功能会拓展FFCELL的功能", "购买/激活", "联系我们", "ff_explorer")
        frm.Show()
    End Sub

    Public Shared Function CheckVipPermitAndShowDlg(control As IRibbonControl, Optional isAddOpear As Boolean = True) As Boolean
        On Error Resume Next
        ' The activity is recorded before the permission check runs, so it is logged even for
        ' users who pass the check.
        If isAddOpear Then
            Dim funact = New FunActModel() With {.BtnId = control.Id, .OpenTime = DateTime.Now, .IsCauseBuy = True}
            UserOperateMag.UpdateFunAct(funact, Nothing, Nothing)
        End If
        ' A False result means the registration form was shown. The caller should then abort the
        ' requested feature.
        If VipRegHelper.g_isReg = False And VipRegHelper.g_isInProbation = False Then
            Dim reg = New VIPReg_Form("解锁高级功能", "会员功能会拓展FFCELL的功能", "购买/激活", "联系我们", "ff_explorer")
            reg.Show()
            Return False
        Else
            Return True
        End If
    End Function


End Class
