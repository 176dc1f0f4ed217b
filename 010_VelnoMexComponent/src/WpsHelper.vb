' Rewrites ribbon XML so that custom images are swapped for the built-in "Sum" icon, and later
' returns the original images by control id. EditUI and GetReplacedMsoXml parse the XML, store
' each element's "image" value in the shared mDic under its id, and set imageMso instead.
' getMsoImage then reads mDic and resolves the stored name through two lazily created OfficeMSO
' providers, WPS first, so a rewrite must run before an id can be found. The class also offers
' Excel range helpers: a merged-cell test and clipboard readers that try several picture formats.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports VelnoMex.Utils

Public Class WpsHelper
    ''' <summary>
    ''' Maps a control id to the image name removed from its XML element; it is shared by every call
    ''' and nothing in this class clears it, so entries from earlier rewrites stay.
    ''' </summary>
    Public Shared mDic As New Dictionary(Of String, String)

    ''' <summary>
    ''' Labels are blanked first, then images are swapped on menu, button, separator and buttonGroup
    ''' elements, and empty xmlns="" declarations are stripped from the result. The text is returned
    ''' typed as Object.
    ''' </summary>
    Public Shared Function EditUI(xmlText As String) As Object
        ' Errors are skipped statement by statement; if LoadXml fails, xmlDoc stays empty, so
        ' every later step finds no nodes.
        On Error Resume Next
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlText)
        modifyNodeAttr(xmlDoc)

        Dim lNodesMenuGroup As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("menu")
        Dim lNodesOnAction As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("button")
        Dim SeparatorList As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("separator")

        editAllElements(lNodesMenuGroup)
        editAllElements(lNodesOnAction)
        editAllElements(SeparatorList)

        Dim ButtonGroupsList As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("buttonGroup")
        editAllElements(ButtonGroupsList)

        '#### 兼容wps增加xmlns标签
        Return xmlDoc.InnerXml.Replace(" xmlns=""""", "")
    End Function

    ''' <summary>
    ''' Only elements named "mso" whose id matches one of the listed cases get an empty label
    ''' attribute; other ids and elements without an id are left as they are.
    ''' </summary>
    Private Shared Sub modifyNodeAttr(ByRef xmlDoc As Xml.XmlDocument)
        On Error Resume Next
        Dim mNodeslist As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("mso")
        For Each msoNode As Xml.XmlNode In mNodeslist
            If (msoNode.Attributes("id") IsNot Nothing) Then
                Dim mValue As String = msoNode.Attributes("id").Value
                Select Case mValue
                    Case "DistributeHorizontally"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "DistributeVertically"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsLeft"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsDistributeHorizontally"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsDistributeVertically"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsTop"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    ' VB cases do not fall through, so an element with this id matches this empty
                    ' case and is left unchanged.
                    Case "AlignObjectsTopBottom"
                    Case "AlignObjectsBottom"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsLeftRight"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsCenter"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsRight"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsMiddle"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignObjectsLeftCenter"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "FontSize" '字体大小
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "CellFillColor" '填充颜色
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "FontColor" '字体颜色
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "CellBorderOutsideBorders"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "CellBorderAllBorders"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                    Case "AlignLeft"
                        Dim ele = CType(msoNode, Xml.XmlElement)
                        ele.SetAttribute("label", "")
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first "mso" element whose id equals targetID, or Nothing when none matches or
    ''' the search fails.
    ''' </summary>
    Private Shared Function FindNodeByID(ByRef xmlDoc As Xml.XmlDocument, ByVal targetID As String) As Xml.XmlNode
        On Error Resume Next
        Dim mNodeslist As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("mso")
        For Each msoNode As Xml.XmlNode In mNodeslist
            If (msoNode.Attributes("id") IsNot Nothing) Then
                Dim mValue As String = msoNode.Attributes("id").Value
                If (mValue = targetID) Then
                    Return msoNode
                End If
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' For each node carrying an "image" attribute, records id to image in mDic, then drops the
    ''' attribute and sets imageMso to "Sum".
    ''' </summary>
    Private Shared Sub editAllElements(lNodes As Xml.XmlNodeList)
        On Error Resume Next
        For Each node As Xml.XmlNode In lNodes
            '记录图标属性
            If (node.Attributes("image") IsNot Nothing) Then
                Dim img As String = node.Attributes("image").Value
                Dim idStr As String = node.Attributes("id").Value
                ' Add raises on a duplicate id; Resume Next skips it, so the image is still
                ' swapped but mDic keeps the first value stored for that id.
                mDic.Add(idStr, img)
                '移除预设的图标
                Dim nodeEle = CType(node, Xml.XmlElement)
                nodeEle.RemoveAttribute("image")
                nodeEle.SetAttribute("imageMso", "Sum")
            End If
        Next
    End Sub


    ''' <summary>
    ''' Applies the same image swap only to "mso" elements, without blanking labels or stripping
    ''' xmlns="" from the returned text.
    ''' </summary>
    Public Shared Function GetReplacedMsoXml(xmlTxt As String) As String
        On Error Resume Next
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlTxt)
        Dim lNodesMso As Xml.XmlNodeList = xmlDoc.GetElementsByTagName("mso")
        For Each node As Xml.XmlNode In lNodesMso
            '记录图标属性
            If (node.Attributes("image") IsNot Nothing) Then
                Dim img As String = node.Attributes("image").Value
                Dim idStr As String = node.Attributes("id").Value
                mDic.Add(idStr, img)
                '移除预设的图标
                Dim nodeEle = CType(node, Xml.XmlElement)
                nodeEle.RemoveAttribute("image")
                nodeEle.SetAttribute("imageMso", "Sum")
            End If
        Next

        Return xmlDoc.InnerXml
    End Function

    ''' <summary>
    ''' Takes the ribbon control's Id, looks up the original image name recorded during a rewrite
    ''' and resolves it to a bitmap through GetImg.
    ''' </summary>
    Public Shared Function getMsoImage(control As Microsoft.Office.Core.IRibbonControl) As Bitmap
        On Error Resume Next
        ' An id absent from mDic makes the lookup fail; the error is skipped and Nothing is
        ' returned.
        Return GetImg(mDic(control.Id))
    End Function

    ''' <summary>
    ''' Both providers are created on first use in GetImg and reused for all later lookups.
    ''' </summary>
    Private Shared _WpsMSO As OfficeMSO.WpsMSO = Nothing
    Private Shared _Office2016MSO As OfficeMSO.OfficeMSO2019 = Nothing

    ''' <summary>
    ''' Asks the WPS provider first and falls back to the OfficeMSO2019 one only when the first
    ''' returns Nothing; if both fail, the result is Nothing.
    ''' </summary>
    Private Shared Function GetImg(key As String) As Bitmap
        On Error Resume Next
        If _WpsMSO Is Nothing Then
            _WpsMSO = New OfficeMSO.WpsMSO
        End If
        If _Office2016MSO Is Nothing Then
            _Office2016MSO = New OfficeMSO.OfficeMSO2019
        End If
        Dim img As Bitmap
        img = _WpsMSO.getImage(key)
        If img Is Nothing Then
            img = _Office2016MSO.getImage(key)
        End If
        Return img
    End Function

    ''' <summary>
    ''' True when r's address equals that of the top-left cell of its merge area. For an unmerged
    ''' cell, MergeArea is the cell itself, so the result is True. For B2 inside a merged A1:C3,
    ''' "$A$1" differs from "$B$2", so the result is False.
    ''' </summary>
    Public Shared Function IsFirstMergeCell(r As Microsoft.Office.Interop.Excel.Range) As Boolean
        On Error Resume Next
        If (r.MergeArea.Cells(1, 1).Address = r.Address) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies the range to the clipboard as a picture and reads it back, trying enhanced metafile,
    ''' then PNG, then Bitmap, and returns the first one found. Any exception, including clipboard
    ''' access failures, gives Nothing.
    ''' </summary>
    Public Shared Function GetRangeBitMapWPS(tar As Microsoft.Office.Interop.Excel.Range) As Bitmap
        Try
            If tar Is Nothing Then Return Nothing
            Dim tBmp As Bitmap = Nothing
            ' Clearing first ensures that any format found below comes from this copy and not from
            ' earlier clipboard contents.
            Clipboard.Clear()
            tar.CopyPicture(
                            Microsoft.Office.Interop.Excel.XlPictureAppearance.xlScreen,
                Microsoft.Office.Interop.Excel.XlCopyPictureFormat.xlPicture)
            Dim clipboardData As IDataObject = Clipboard.GetDataObject
            If (clipboardData.GetDataPresent(System.Windows.Forms.DataFormats.EnhancedMetafile)) Then
                ' The metafile is drawn into a new raster Bitmap, so disposing it at the end of
                ' Using leaves tBmp usable.
                Using mf = MetafileHelper.GetEnhMetafileOnClipboard(IntPtr.Zero)
                    tBmp = New Bitmap(mf)
                End Using
            End If
            If tBmp IsNot Nothing Then Return tBmp
            ' PNG is only tried when no metafile image was produced; its clipboard data is read as
            ' a stream and decoded.
            If (clipboardData.GetDataPresent("PNG")) Then
                Dim data = clipboardData.GetData("PNG")
                tBmp = CType(System.Drawing.Image.FromStream(CType(data, IO.Stream)), Bitmap)
            End If
            If tBmp IsNot Nothing Then Return tBmp
            If (clipboardData.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap)) Then
                Dim data = clipboardData.GetData(System.Windows.Forms.DataFormats.Bitmap)
                tBmp = CType(data, Bitmap)
            End If
            Return tBmp

        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads whatever is already on the clipboard without copying anything. Unlike
    ''' GetRangeBitMapWPS it checks Bitmap before PNG and never reads a metafile; with neither
    ''' format present it returns Nothing.
    ''' </summary>
    Public Shared Function GetBitmapFromClipBoardWPS() As Bitmap
        '在这个方法中，只获取Bitmap
        On Error Resume Next

        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Bitmap) Then
            Return Clipboard.GetImage()
        ElseIf Clipboard.GetDataObject.GetDataPresent("PNG") Then
            Dim data = Clipboard.GetDataObject.GetData("PNG")
            Return System.Drawing.Image.FromStream(CType(data, IO.Stream))
        Else
            Return Nothing

        End If

    End Function


End Class
