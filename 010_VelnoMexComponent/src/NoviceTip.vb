Imports System.Drawing.Drawing2D
Imports VelnoMex.Constant
Imports VelnoMex.Utils


#Disable Warning IDE1006 ' 命名样式
Public Class NoviceTip
#Enable Warning IDE1006 ' 命名样式

	''' <summary>
	''' Rebuilt on every getPath call, and OnPaint disposes the previous instance.
	''' </summary>
	Public path As GraphicsPath
	Private Shared _subKeyWord As String = i18n.GetTranslation("$CatelogName_NewUser")

	Public Sub New()

		' 此调用是设计器所必需的。
		InitializeComponent()

		' 在 InitializeComponent() 调用之后添加任何初始化。
		SetStyle(ControlStyles.Opaque, True)
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

		MyBase.OnPaint(e)
		Dim blueBrush As Brush = New SolidBrush(Color.FromArgb(&H33, &H99, &HFF))
		' Keep the old path and region before getPath overwrites the field, then dispose them
		' after the new Region is set. The identity check avoids disposing the path just built.
		Dim oldPath As GraphicsPath = path
		Dim oldRegion As Region = Region
		Dim tipPath As GraphicsPath = getPath()
		Region = New Region(tipPath)
		If oldRegion IsNot Nothing Then oldRegion.Dispose()
		If oldPath IsNot Nothing AndAlso oldPath IsNot tipPath Then oldPath.Dispose()
		e.Graphics.FillPath(blueBrush, tipPath)
		blueBrush.Dispose()
	End Sub

	''' <summary>
	''' 得到圆角矩形的路径
	''' </summary>
	''' <returns></returns>
	Public Function getPath() As GraphicsPath
		' andingTriRect reserves a 40-pixel band equal to triHeight, so the pointer stays inside
		' the control. For example, at 300x200 the body spans y 40 to 159.4 and the pointer base
		' starts at x≈192.7.
		Dim radius As Single = 10
		Dim rect As Rectangle = New Rectangle(0, 0, Width - 1, Height - 1)
		Dim triSideLen As Integer = 30 '三角形边长度
		Dim triHeight As Integer = 40 '三角形高度
		Dim andingTriRect As Single = 40
		path = New GraphicsPath()
		path.StartFigure()
		' Parent must be a NoviceTip_Form, or the cast or the rect access throws.
		Dim fatherForm = CType(Parent, NoviceTip_Form)
		' When the tip's height would not fit above the top of rect, the pointer goes on top,
		' rising from y 40 to y 0. Otherwise it hangs below the body.
		If fatherForm.rect.Location.Y - Height < 0 Then
			' 左上角
			path.AddArc(rect.X, rect.Y + andingTriRect, radius, radius, 180, 90)
			' 中上部
			path.AddLine(rect.X + radius, rect.Y + andingTriRect, (rect.Width - radius) * 2 / 3, rect.Y + andingTriRect)
			' 三角形1
			path.AddLine((rect.Width - radius) * 2 / 3, rect.Y + andingTriRect, (rect.Width - radius) * 2 / 3 + triSideLen, rect.Y - triHeight + andingTriRect)
			path.AddLine((rect.Width - radius) * 2 / 3 + triSideLen, rect.Y - triHeight + andingTriRect, (rect.Width - radius) * 2 / 3 + triSideLen, rect.Y + andingTriRect)
			path.AddLine((rect.Width - radius) * 2 / 3 + triSideLen, rect.Y + andingTriRect, rect.Width - radius * 2, rect.Y + andingTriRect)
			' 右上角
			path.AddArc(rect.X + rect.Width - radius, rect.Y + andingTriRect, radius, radius, 270, 90)
			' 右侧
			path.AddLine(rect.Width, rect.Y + radius + andingTriRect, rect.Width, CSng(rect.Height * 3 / 5) - radius + andingTriRect)
			' 右下角
			path.AddArc(rect.X + rect.Width - radius, rect.Y + CSng(rect.Height * 3 / 5) - radius + andingTriRect, radius, radius, 0, 90)
			' 底部
			path.AddLine(rect.Width - radius, CSng(rect.Height * 3 / 5) + andingTriRect, rect.X, CSng(rect.Height * 3 / 5) + andingTriRect)
			' 左下角
			path.AddArc(rect.X, rect.Y + CSng(rect.Height * 3 / 5) - radius + andingTriRect, radius, radius, 90, 90)
			' 左侧
			path.AddLine(rect.X, CSng(rect.Height * 3 / 5) - radius + andingTriRect, rect.X, radius + andingTriRect)

			path.CloseFigure()
		Else
			' 左上角
			path.AddArc(rect.X, rect.Y, radius, radius, 180, 90)
			' 顶部
			path.AddLine(rect.X + radius, rect.Y, rect.Width - radius, rect.Y)
			' 右上角
			path.AddArc(rect.X + rect.Width - radius, rect.Y, radius, radius, 270, 90)
			' 右侧
			path.AddLine(rect.Width, rect.Y + radius, rect.Width, CSng(rect.Height * 3 / 5) - radius)
			' 右下角
			path.AddArc(rect.X + rect.Width - radius, rect.Y + CSng(rect.Height * 3 / 5) - radius, radius, radius, 0, 90)
			' 底部
			path.AddLine(rect.Width - radius, CSng(rect.Height * 3 / 5), (rect.Width - radius) * 2 / 3, CSng(rect.Height * 3 / 5))
			' 三角形
			path.AddLine((rect.Width - radius) * 2 / 3, CSng(rect.Height * 3 / 5), (rect.Width - radius) * 2 / 3 - triSideLen, CSng(rect.Height * 3 / 5) + triHeight)
			path.AddLine((rect.Width - radius) * 2 / 3 - triSideLen, CSng(rect.Height * 3 / 5) + triHeight, (rect.Width - radius) * 2 / 3 - triSideLen, CSng(rect.Height * 3 / 5))
			path.AddLine((rect.Width - radius) * 2 / 3 - triSideLen, CSng(rect.Height * 3 / 5), rect.X, CSng(rect.Height * 3 / 5))
			' 左下角
			path.AddArc(rect.X, rect.Y + CSng(rect.Height * 3 / 5) - radius, radius, radius, 90, 90)
			' 左侧
			path.AddLine(rect.X, CSng(rect.Height * 3 / 5) - radius, rect.X, radius)

			path.CloseFigure()
			' Shift the bottom-pointer figure down 40 so both layouts occupy the same band. The
			' pointer tip then lands at 3/5 of the height plus 80.
			Dim m = New Drawing2D.Matrix()
			m.Translate(0, andingTriRect)
			path.Transform(m)
		End If
		Return path
	End Function

	Private Sub btnNoptice_Click(sender As Object, e As EventArgs) Handles btnIKnow.Click
		Dim par = CType(Parent, NoviceTip_Form)
		par.Close()
		' An empty stored count reads as 0. Once the count before incrementing is at least 2,
		' "TRUE" is written to the key MyForm.ReadShowTip parses. For example, "2" writes TRUE and
		' stores "3".
		Dim strOpenTimes As Object = AppSettingHelper.GetValue(_subKeyWord, "窗体打开次数", CatelogType.UserType, "")
		If strOpenTimes Is "" Then
			strOpenTimes = 0
		End If
		strOpenTimes = CInt(strOpenTimes)
		If strOpenTimes >= 2 Then
			AppSettingHelper.SetValue(_subKeyWord, "窗体打开次数", "窗体打开次数", "TRUE")
		End If
		strOpenTimes = strOpenTimes + 1

		AppSettingHelper.SetValue(_subKeyWord, "窗体打开次数", CatelogType.UserType, CStr(strOpenTimes))
	End Sub

	Private Sub btnNeverRemind_Click(sender As Object, e As EventArgs) Handles btnNoPromptAgain.Click
		' Any failure in the cast, the Close or the settings write is ignored, and execution moves
		' to the next statement.
		On Error Resume Next
		Dim par = CType(Parent, NoviceTip_Form)
		par.Close()
		AppSettingHelper.SetValue(_subKeyWord, "显示小贴士", CatelogType.UserType, "TRUE")
	End Sub

	Private Sub NoviceTip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Label1.Text = "您可以点击此处快速跳转到本功能知识库帮助文档！"
		' AutoSize is turned off so the label and buttons keep their designer sizes and the text
		' stays centred.
		Label1.AutoSize = False
		Label1.TextAlign = ContentAlignment.MiddleCenter
		btnIKnow.AutoSize = False
		btnNoPromptAgain.AutoSize = False
	End Sub
End Class
