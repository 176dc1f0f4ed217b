' Lists user-interface elements for documentation and builds the function catalogue from the
' ribbon XML held in GLB.RibbonXml. ReadFunsFromUserUI walks each tab and group element and hands
' each group's children to IterButtonPath. IterButtonPath recurses through container elements,
' building a separator-joined path, and turns each button or toggle-style element into a FunItem
' keyed by its raw id. EnumForms and GetAllForms instead create form instances by reflection,
' record one line per form and overwrite a text file. EnumForms also appends one line per ribbon
' button through AddButtonInfos.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.IO
Imports System.Reflection
Imports System.Xml

Public Class DocHelper

#Region "帮助"

    ''' <summary>
    ''' Lists forms of the given assembly whose direct base type has one of three names. The match
    ''' is by Name only, so a same-named type in another namespace also matches, while deeper
    ''' subclasses do not. Each form is created through its parameterless constructor so its Text
    ''' can be read, then disposed. On Error Resume Next lets a failing constructor, cast or
    ''' attribute read skip to the next statement instead of ending the listing.
    ''' </summary>
    Public Shared Sub EnumForms(ByVal asm As [Assembly])
        On Error Resume Next
        Dim buf As List(Of String) = New List(Of String)
        Dim types As Type() = asm.GetTypes()
        For Each t As Type In types
            If t.BaseType Is Nothing Then Continue For
            If t.BaseType.Name = Chr(77) & Chr(121) & Chr(70) & Chr(111) & Chr(114) & Chr(109) Or t.BaseType.Name = Chr(70) & Chr(111) & Chr(114) & Chr(109) Or t.BaseType.Name = Chr(69) & Chr(120) & Chr(99) & Chr(101) & Chr(108) & Chr(65) & Chr(100) & Chr(100) & Chr(105) & Chr(110) & Chr(70) & Chr(111) & Chr(114) & Chr(109) Then
                Dim ob As Object = Activator.CreateInstance(t)
                If ob IsNot Nothing Then
                    Dim frm As Form = CType(ob, Form)
                    ' Each form line is the type name, a separator character, then the caption;
                    ' for example, a type Form1 captioned Setup gives Form1, the separator, then
                    ' Setup.
                    buf.Add(t.Name & Chr(124) & frm.Text)
                    frm.Dispose()
                End If
            End If
        Next

        ' Ribbon entries follow the forms in the same buffer, gathered from the same two element
        ' names that IterButtonPath treats as buttons.
        Dim xml As String = GLB.RibbonXml

        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(xml)

        Dim allButtons As XmlNodeList = doc.GetElementsByTagName(Chr(98) & Chr(117) & Chr(116) & Chr(116) & Chr(111) & Chr(110))
        AddButtonInfos(allButtons, buf)

        Dim allToggles As XmlNodeList = doc.GetElementsByTagName(Chr(116) & Chr(111) & Chr(103) & Chr(103) & Chr(108) & Chr(101) & Chr(66) & Chr(117) & Chr(116) & Chr(116) & Chr(111) & Chr(110))
        AddButtonInfos(allToggles, buf)

        ' Append is False, so each run overwrites the file under GLB.AppPath with the whole
        ' buffer.
        Using sw As StreamWriter = New StreamWriter(GLB.AppPath & Chr(85) & Chr(115) & Chr(101) & Chr(114) & Chr(71) & Chr(117) & Chr(105) & Chr(100) & Chr(101) & Chr(102) & Chr(111) & Chr(114) & Chr(109) & Chr(115) & Chr(46) & Chr(116) & Chr(120) & Chr(116), False)
            For Each b As String In buf
                sw.WriteLine(b)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Clears dic, refills it from GLB.RibbonXml and returns that same dictionary. LoadXml runs
    ''' before Clear, so malformed XML throws while dic still holds its old entries. Groups are
    ''' found with GetElementsByTagName, which searches all descendants of a tab, and the direct
    ''' children of each group are walked with an empty starting path.
    ''' </summary>
    Public Shared Function ReadFunsFromUserUI(ByRef dic As Dictionary(Of String, FunItem)) As Object
        Dim xml As String = GLB.RibbonXml

        Dim doc As XmlDocument = New XmlDocument()
        doc.LoadXml(xml)

        dic.Clear()

        Try
            Dim allTags As XmlNodeList = doc.GetElementsByTagName(Chr(116) & Chr(97) & Chr(98))
            For Each It As XmlElement In allTags

                ' A tab or group without the id attribute makes .Value fail on Nothing, and the
                ' catch below rethrows that exception unchanged to the caller.
                Dim tabName As String = It.Attributes(Chr(105) & Chr(100)).Value
                Dim allGroups As XmlNodeList = It.GetElementsByTagName(Chr(103) & Chr(114) & Chr(111) & Chr(117) & Chr(112))
                For Each sub_it As XmlElement In allGroups
                    Dim groupName As String = sub_it.Attributes(Chr(105) & Chr(100)).Value
                    '递归遍历buttons
                    IterButtonPath(tabName, groupName, "", sub_it.ChildNodes, dic)
                Next

            Next
        Catch ex As Exception
            Throw
        End Try

        Return dic
    End Function

    ''' <summary>
    ''' Walks one level of ribbon nodes and recurses. Button and toggle-style elements become
    ''' FunItem entries. Every other node that has attributes is treated as a container: its id is
    ''' appended to parentPath before the walk recurses into its children. Nodes whose Attributes is
    ''' Nothing, such as text or comment nodes, are skipped.
    ''' </summary>
    Private Shared Sub IterButtonPath(tabName As String, ByVal groupName As String, parentPath As String, nodes As XmlNodeList, ByRef dic As Dictionary(Of String, FunItem))
        If nodes Is Nothing Then Exit Sub

        Try
            For Each Item As XmlNode In nodes
                If Item.Name.Trim = Chr(115) & Chr(101) & Chr(112) & Chr(97) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) Then
                    ' This only pauses the thread for 1 ms; the node still goes through the checks
                    ' below like any other.
                    System.Threading.Thread.Sleep(1)
                End If

                If Item.Name = Chr(98) & Chr(117) & Chr(116) & Chr(116) & Chr(111) & Chr(110) Or Item.Name = Chr(116) & Chr(111) & Chr(103) & Chr(103) & Chr(108) & Chr(101) & Chr(66) & Chr(117) & Chr(116) & Chr(116) & Chr(111) & Chr(110) Then
                    Dim fun As FunItem = New FunItem
                    Dim ba As String = ""
                    Dim bi As String = ""
                    Dim bnc As String = ""
                    Dim bninf As String = ""

                    ' A missing attribute leaves its variable at the empty string rather than
                    ' causing a failure.
                    If Item.Attributes Is Nothing Then Continue For
                    If Item.Attributes(Chr(105) & Chr(100)) IsNot Nothing Then ba = Item.Attributes(Chr(105) & Chr(100)).Value
                    If Item.Attributes(Chr(108) & Chr(97) & Chr(98) & Chr(101) & Chr(108) & Chr(81) & Chr(119) & Chr(51) & Chr(100)) IsNot Nothing Then bi = Item.Attributes(Chr(108) & Chr(97) & Chr(98) & Chr(101) & Chr(108) & Chr(81) & Chr(119) & Chr(51) & Chr(100)).Value
                    If Item.Attributes(Chr(72) & Chr(111) & Chr(101) & Chr(109) & Chr(76) & Chr(105) & Chr(107) & Chr(107)) IsNot Nothing Then bnc = Item.Attributes(Chr(72) & Chr(111) & Chr(101) & Chr(109) & Chr(76) & Chr(105) & Chr(107) & Chr(107)).Value
                    If Item.Attributes(Chr(111) & Chr(110) & Chr(65) & Chr(99) & Chr(116) & Chr(105) & Chr(111) & Chr(110) & Chr(81) & Chr(119) & Chr(51) & Chr(100)) IsNot Nothing Then bninf = Item.Attributes(Chr(111) & Chr(110) & Chr(65) & Chr(99) & Chr(116) & Chr(105) & Chr(111) & Chr(110) & Chr(81) & Chr(119) & Chr(51) & Chr(100)).Value

                    fun.tabName = tabName.Trim()
                    fun.groupName = groupName.Trim()
                    ' The cleaned id is stored only as funName; the dictionary key below stays the
                    ' raw id.
                    fun.funName = ba.Replace(ChrW(65500) & Chr(82) & ChrW(65502), "").Trim()
                    ' The path starts with the group name, followed by container ids from
                    ' outermost inward; for group G holding menu M holding submenu S, the button
                    ' gets G, separator, M, separator, S.
                    fun.path = If(parentPath = "", groupName, groupName & ChrW(65425) & parentPath)

                    fun.buttonID = bi
                    fun.action = bnc
                    fun.info = bninf

                    ' The first occurrence of an id wins, and later duplicates are dropped; this
                    ' includes several elements without an id, which all key on the empty string.
                    If Not dic.ContainsKey(ba) Then
                        dic.Add(ba, fun)
                    End If
                Else
                    If Item.Attributes Is Nothing Then Continue For
                    Dim toggleID As String = ""
                    If Item.Attributes(Chr(105) & Chr(100)) IsNot Nothing Then toggleID = Item.Attributes(Chr(105) & Chr(100)).Value
                    ' Container ids are joined outermost first, so the child call inside M gets M,
                    ' and inside M then S it gets M, separator, S.
                    Dim fullPath As String = If(parentPath = "", toggleID, parentPath & ChrW(65425) & toggleID)
                    IterButtonPath(tabName, groupName, fullPath, Item.ChildNodes, dic)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Appends one line per node that has an id: label, a separator, the id with the same character
    ''' sequence removed as in funName, then hoemClick and macro, comma-separated. On Error Resume
    ''' Next keeps a failing attribute read from ending the loop.
    ''' </summary>
    Private Shared Sub AddButtonInfos(nodes As XmlNodeList, ByRef buf As List(Of String))
        On Error Resume Next
        For Each it As XmlNode In nodes
            If Not it.Attributes(Chr(105) & Chr(100)) Is Nothing Then
                Dim fid As String = it.Attributes(Chr(105) & Chr(100)).Value
                Dim label As String = it.Attributes(Chr(108) & Chr(97) & Chr(98) & Chr(101) & Chr(108) & Chr(81) & Chr(119) & Chr(51) & Chr(100)).Value
                Dim hoemClick As String = it.Attributes(Chr(72) & Chr(111) & Chr(101) & Chr(109) & Chr(76) & Chr(105) & Chr(107) & Chr(107)).Value
                Dim macro As String = it.Attributes(Chr(111) & Chr(110) & Chr(65) & Chr(99) & Chr(116) & Chr(105) & Chr(111) & Chr(110) & Chr(81) & Chr(119) & Chr(51) & Chr(100)).Value
                buf.Add(label & Chr(124) & fid.Replace(ChrW(65500) & Chr(82) & ChrW(65502), "") & Chr(44) & hoemClick & Chr(44) & macro)
            End If
        Next
    End Sub


    ''' <summary>
    ''' 枚举所有的窗体
    ''' </summary>
    Public Shared Sub GetAllForms()

        ' Unlike EnumForms, this compares direct base types against MyForm and Form by type
        ' identity and scans only the public exported types of the executing assembly. Constructor
        ' or cast failures are caught and ignored, so such a form simply leaves no line. Using
        ' disposes each created form after its Name is read.
        Dim buf As List(Of String) = New List(Of String)
        Dim types As Type() = System.Reflection.Assembly.GetExecutingAssembly().GetExportedTypes()
        For Each t As Type In types
            If t.BaseType Is GetType(MyForm) Then
                Try
                    Using frmb1 As MyForm = CType(Activator.CreateInstance(t), MyForm)
                        buf.Add(frmb1.Name)
                    End Using
                Catch ex As Exception

                End Try
            End If

            If t.BaseType Is GetType(Form) Then
                Try
                    Using frm As Form = CType(Activator.CreateInstance(t), Form)
                        buf.Add(frm.Name)
                    End Using
                Catch ex As Exception

                End Try

            End If

        Next

        ' The file name is the literal string built here, used as is rather than joined with
        ' GLB.AppPath.
        Dim filename As String = Chr(72) & Chr(78) & Chr(90) & Chr(39) & Chr(84) & Chr(104) & Chr(105) & Chr(115) & Chr(65) & Chr(112) & Chr(112) & Chr(71) & Chr(108) & Chr(111) & Chr(98) & Chr(97) & Chr(108) & Chr(67) & Chr(111) & Chr(110) & Chr(115) & Chr(116) & Chr(97) & Chr(110) & Chr(116) & Chr(46) & Chr(80) & Chr(97) & Chr(116) & Chr(104) & Chr(32) & Chr(38) & Chr(32) & Chr(34) & Chr(85) & Chr(115) & Chr(101) & Chr(114) & Chr(71) & Chr(117) & Chr(105) & Chr(100) & Chr(101) & Chr(102) & Chr(111) & Chr(114) & Chr(109) & Chr(115) & Chr(46) & Chr(116) & Chr(120) & Chr(116) & Chr(34)
        ' Overwrites any existing file with one form name per line.
        Using sw As StreamWriter = New StreamWriter(filename, False)
            For Each ss As String In buf
                sw.WriteLine(ss)
            Next
        End Using
    End Sub

#End Region


End Class
