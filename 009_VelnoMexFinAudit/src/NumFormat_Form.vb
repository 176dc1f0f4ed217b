Imports VelnoMex.Component
Public Class NumFormat_Form
    Inherits MyForm
    ''' <summary>
    ''' Populates the list before selecting anything, because SelectedValue can only match entries
    ''' once the list is bound.
    ''' </summary>
    Private Sub fmNumFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initList()
        lbFormat.SelectedValue = Finance.m_showFormate
        ' Sets the text after the list selection so the stored format is shown even when it
        ' matches none of the listed patterns.
        txtFormat.Text = Finance.m_showFormate
        showsample()
    End Sub
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' An empty pattern is never saved; it falls back to the first listed pattern.
        If txtFormat.Text <> "" Then
            Finance.m_showFormate = txtFormat.Text
        Else
            Finance.m_showFormate = "#万####"
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtFormat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormat.Leave
        showsample()
    End Sub
    Private Sub showsample()
        ' Previews the fixed number 123456789 with the pattern being typed, so the label changes
        ' on every keystroke.
        lbSample.Text = Finance.showFNum(123456789, txtFormat.Text)
    End Sub

    Private Sub txtFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormat.TextChanged
        showsample()
    End Sub
    Private Sub initList()
        Dim l_arr As New ArrayList
        ' Each label writes 123456789 in the pattern paired with it, so the list shows the user
        ' what each pattern means.
        l_arr.Add(New C_Format("123万4567", "#万####"))
        l_arr.Add(New C_Format("1亿23456789", "#亿########"))
        l_arr.Add(New C_Format("1千234", "#千###"))
        l_arr.Add(New C_Format("1百23", "#百##"))
        l_arr.Add(New C_Format("1亿2345万6千789", "#亿####万#千###"))
        l_arr.Add(New C_Format("1亿2345万6千7百89", "#亿####万#千#百##"))
        l_arr.Add(New C_Format("123万4千567", "##万#千###"))
        l_arr.Add(New C_Format("1千2百34", "#千#百##"))
        l_arr.Add(New C_Format("≈12346万", "≈#万"))
        l_arr.Add(New C_Format("≈123百万", "≈#百万"))
        l_arr.Add(New C_Format("≈1.23亿", "≈#.00亿"))

        lbFormat.Items.Clear()
        ' Binds by the property names as strings, so renaming DisplayFormat or StrFormat in
        ' C_Format breaks the list.
        lbFormat.DataSource = l_arr
        lbFormat.DisplayMember = "DisplayFormat"
        lbFormat.ValueMember = "StrFormat"
    End Sub
    Private Sub lbFormat_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbFormat.SelectedValueChanged
        ' Picking an entry overwrites the text box, which also fires TextChanged and refreshes the
        ' preview.
        txtFormat.Text = lbFormat.SelectedValue
        showsample()
    End Sub
End Class
''' <summary>
''' Pairs a label shown in the list with the pattern stored as its value.
''' </summary>
Public Class C_Format
    Private m_DF As String
    Private m_FS As String

    Public Sub New(ByVal df As String, ByVal fs As String)
        m_DF = df
        m_FS = fs
    End Sub
    Public Property DisplayFormat() As String
        Get
            Return m_DF
        End Get
        Set(ByVal value As String)
            m_DF = value
        End Set
    End Property
    Public Property StrFormat() As String
        Get
            Return m_FS
        End Get
        Set(ByVal value As String)
            m_FS = value
        End Set
    End Property
End Class
