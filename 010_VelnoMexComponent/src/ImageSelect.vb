''' <summary>
''' A WinForms user control that collects images as thumbnail PictureBoxes in FlowLayoutPanel1 and
''' returns them through GetImages. Files dropped on the panel, either singly or from folders, are
''' filtered by extension. AddImage handles ordinary images, AddTif makes one thumbnail per frame,
''' and AddPdf renders each page to a temporary PNG that AddImage then loads. Every file-based
''' thumbnail shares ContextMenuStrip1, whose items remove one or all thumbnails. Hover handlers
''' switch the shared pen_color and repaint. The Aspose PDF license is set on Load, before any drop
''' can reach the PDF rendering.
''' </summary>
Public Class ImageSelect
    ''' <summary>
    ''' One colour shared by all thumbnails: MouseEnter sets it to Orange, MouseLeave sets it back
    ''' to Gray, and the paint handler reads it.
    ''' </summary>
    Dim pen_color As Color = Color.Gray
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ImageSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' If the license setup throws, the error is skipped so the control still loads.
        On Error Resume Next
        EnableDragFile(Me.FlowLayoutPanel1)

        VelnoMex.Utils.AsposeHelper.SetPDFLicense()
    End Sub

    Public Sub AddImage(fp As String)
        On Error Resume Next


        ' Reading the bytes into a memory stream, rather than opening the image from the file,
        ' leaves the file unlocked. This is what lets AddPdf delete its temporary PNG straight
        ' after this call.
        Dim fs = New IO.MemoryStream(IO.File.ReadAllBytes(fp))
        Dim img = Image.FromStream(fs)


        ' If the file can't be decoded, the error is skipped and img stays Nothing, so the method
        ' exits without adding a thumbnail.
        If img Is Nothing Then Exit Sub

        Dim pb As New PictureBox
        pb.Image = img
        ' Each thumbnail is 25 px shorter than the panel and 30 px wider than it is tall; a 125 px
        ' panel gives a 100×130 box.
        pb.Height = Me.FlowLayoutPanel1.Height - 25
        pb.Width = pb.Height + 30
        pb.SizeMode = PictureBoxSizeMode.Zoom
        pb.BorderStyle = BorderStyle.FixedSingle
        pb.ContextMenuStrip = ContextMenuStrip1
        ' Tag keeps the source path for the tooltip and for the double-click handler.
        pb.Tag = fp
        ToolTip1.SetToolTip(pb, pb.Tag)

        AddHandler pb.DoubleClick, AddressOf on_PictureBox_DoubleClick
        AddHandler pb.MouseEnter, AddressOf on_PictureBox_MouseEnter
        AddHandler pb.MouseLeave, AddressOf on_PictureBox_MouseLeave
        Me.FlowLayoutPanel1.Controls.Add(pb)


    End Sub

    ''' <summary>
    ''' 添加pdf图片 在imageselect控件中
    ''' </summary>
    ''' <param name="file"></param>
    Public Sub AddPdf(file As String)

        Dim doc As New Aspose.Pdf.Document(file)
        Dim seq As Integer = 1
        Dim img As String
        Dim tmp = VelnoMex.Constant.GLB.TmpPath
        Try

            For Each page As Aspose.Pdf.Page In doc.Pages
                ' Pages are numbered from 1 and appended to the PDF's base name, so page 2 of
                ' report.pdf becomes report2.png in the temp folder.
                img = tmp & "\" & IO.Path.GetFileNameWithoutExtension(file) & seq.ToString & ".png"
                Using imgStream = New System.IO.FileStream(img, IO.FileMode.Create)
                    '' Initialize Resolution object with desired X and Y resolution. 300 used in example
                    Dim resolution As New Aspose.Pdf.Devices.Resolution(300)
                    '' Create PngDevice with desired height, width and resolution
                    Dim pngDevice As New Aspose.Pdf.Devices.PngDevice(resolution)
                    '' Convert a particular page and save the image to stream
                    pngDevice.Process(page, imgStream)
                    '' Close stream
                    imgStream.Close()

                    ' The stream is closed first so the PNG is fully on disk before AddImage reads
                    ' it. The thumbnail holds only an in-memory copy, so the file can be deleted
                    ' next, which leaves this thumbnail's Tag pointing at a path that no longer
                    ' exists.
                    AddImage(img)

                    FileIO.FileSystem.DeleteFile(img)
                End Using

                seq += 1
            Next

        Catch ee As Exception

            ' An exception stops the remaining pages, but thumbnails already added for earlier
            ' pages stay in the panel.
            Utils.CommHelper.PR(ee.ToString)
        Finally
            doc.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' 添加多页的tif图片
    ''' </summary>
    ''' <param name="file"></param>
    Public Sub AddTif(file As String)
        Dim pic As Image = Nothing
        Dim frameDimension As System.Drawing.Imaging.FrameDimension
        Dim numberOfFrames As Integer
        Dim newBitmap As Bitmap

        Try
            pic = Image.FromFile(file)

            ' The first frame dimension is used for stepping through frames, which for a
            ' multi-page TIFF means its pages.
            Dim iid = pic.FrameDimensionsList.GetValue(0)
            '' get the GUID 
            frameDimension = New System.Drawing.Imaging.FrameDimension(CType(iid, Guid))

            '' get total number of pages
            numberOfFrames = pic.GetFrameCount(frameDimension)

            For b As Integer = 0 To numberOfFrames - 1

                '' The number of pages starts from index 0

                pic.SelectActiveFrame(frameDimension, b)

                '' create a new Bitmap object

                newBitmap = New Bitmap(pic)

                ' New Bitmap copies the active frame, so the thumbnail survives pic.Dispose in the
                ' Finally block. The copy goes through the Bitmap overload of AddImage.
                AddImage(newBitmap)

            Next
        Catch ex As Exception
            Utils.CommHelper.PR(ex.ToString)
        Finally
            If pic IsNot Nothing Then pic.Dispose()
        End Try
    End Sub


    Private Sub on_PictureBox_DoubleClick(sender As Object, e As EventArgs)
        Dim pb As PictureBox = DirectCast(sender, PictureBox)
        Dim img As String = pb.Tag
        ' This only does anything when Tag is an existing file. PDF page thumbnails point at
        ' deleted temp files, so double-clicking them does nothing.
        If Not IO.File.Exists(img) Then Exit Sub
        Process.Start(img)

    End Sub

    ''' <summary>
    ''' Unlike the path overload, no double-click or hover handlers are attached here, and Tag holds
    ''' a fixed caption instead of a path.
    ''' </summary>
    Public Sub AddImage(bmp As Bitmap)
        On Error Resume Next


        If bmp Is Nothing Then Exit Sub

        Dim pb As New PictureBox
        pb.Image = bmp
        pb.Height = Me.FlowLayoutPanel1.Height - 25
        pb.Width = pb.Height + 30
        pb.SizeMode = PictureBoxSizeMode.Zoom
        pb.BorderStyle = BorderStyle.FixedSingle
        pb.ContextMenuStrip = ContextMenuStrip1
        pb.Tag = "来自粘贴板中的图片"
        ToolTip1.SetToolTip(pb, pb.Tag)

        Me.FlowLayoutPanel1.Controls.Add(pb)


    End Sub

    ''' <summary>
    ''' Images are returned in panel order. Every child of the panel must be a PictureBox, because
    ''' CType throws on any other control.
    ''' </summary>
    Public Function GetImages() As List(Of Image)
        Dim li As New List(Of Image)
        Dim pb As PictureBox
        For Each p In Me.FlowLayoutPanel1.Controls
            pb = CType(p, PictureBox)
            li.Add(pb.Image)
        Next


        Return li
    End Function

    Private Sub MenuItem3_Click(sender As Object, e As EventArgs) Handles 删除本图片ToolStripMenuItem.Click
        On Error Resume Next
        ' SourceControl is the thumbnail the menu was opened on, since each thumbnail is given
        ' this same menu.
        Dim pb As PictureBox = Me.ContextMenuStrip1.SourceControl
        ' This removes the thumbnail from the panel only; it is not disposed here.
        Me.FlowLayoutPanel1.Controls.Remove(pb)

    End Sub

    Private Sub MenuItem2_Click(sender As Object, e As EventArgs) Handles 删除全部图片ToolStripMenuItem.Click
        On Error Resume Next
        ' The loop runs backwards because disposing a control also removes it from the panel's
        ' Controls, which shifts later indices.
        For i As Integer = Me.FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
            Dim pb As PictureBox = CType(Me.FlowLayoutPanel1.Controls(i), PictureBox)
            If pb.Image IsNot Nothing Then pb.Image.Dispose()
            pb.Dispose()
        Next
        Me.FlowLayoutPanel1.Controls.Clear()

    End Sub


    Private Sub on_PictureBox_SetToolTip(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim pb As PictureBox = CType(sender, PictureBox)

        ToolTip1.SetToolTip(pb, pb.Tag)

    End Sub

    ''' <summary>
    ''' Draws an outline in the current pen_color over the clip rectangle.
    ''' </summary>
    Private Sub on_PictureBox_Paint(sender As Object, e As PaintEventArgs)
        On Error Resume Next
        Dim pb As PictureBox = CType(sender, PictureBox)

        Dim drawRectPen As Pen = New Pen(pen_color)

        e.Graphics.DrawRectangle(drawRectPen, e.ClipRectangle.X, e.ClipRectangle.Y,
                              e.ClipRectangle.X + e.ClipRectangle.Width - 1,
                              e.ClipRectangle.Y + e.ClipRectangle.Height - 1)
    End Sub

    Private Sub on_PictureBox_MouseEnter(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim pb As PictureBox = CType(sender, PictureBox)
        ' The shared colour is changed first, then Invalidate triggers a repaint with it.
        pen_color = Color.Orange
        pb.Invalidate()
    End Sub

    Private Sub on_PictureBox_MouseLeave(sender As Object, e As EventArgs)
        On Error Resume Next

        Dim pb As PictureBox = CType(sender, PictureBox)
        pen_color = Color.Gray
        pb.Invalidate()
    End Sub

    Public Sub EnableDragFile(p As FlowLayoutPanel)

        p.AllowDrop = True

        AddHandler p.DragEnter, AddressOf OnDragEnter
        AddHandler p.DragOver, AddressOf On_DragOver
        AddHandler p.DragDrop, AddressOf OnDragDrop
    End Sub

    Private Shared Sub OnDragEnter(ByVal sender As Object,
                                         ByVal e As DragEventArgs)

        ' Setting an effect other than None is what allows the drop, so DragDrop fires.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub On_DragOver(ByVal sender As Object,
                                  ByVal e As DragEventArgs)

        e.Effect = DragDropEffects.All
    End Sub

    Private Sub OnDragDrop(ByVal sender As Object,
                                 ByVal e As DragEventArgs)
        On Error Resume Next

        ' Only file-system drops are handled; other data formats are ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then

            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())

            For Each f As String In files

                If IO.File.Exists(f) Then
                    If isSupportedImage(f) Then
                        ' Only .pdf and .tif get special handling; .jpeg and every other supported
                        ' extension go to the path overload of AddImage.
                        Select Case IO.Path.GetExtension(f).ToLower
                            Case ".pdf"
                                AddPdf(f)
                            Case ".jpeg"
                                AddImage(f)
                            Case ".tif"
                                AddTif(f)
                            Case Else
                                AddImage(f)
                        End Select
                    End If
                Else
                    If IO.Directory.Exists(f) Then
                        Dim subdir As Boolean = False
                        ' The question is asked once per dropped folder, and the answer is passed
                        ' to DirFileList as subdir.
                        If Utils.CommHelper.MSGTT("是否将子文件夹《" & f & "》中的图片均添加到模板中？", MsgBoxStyle.YesNo, "添加带子文件夹中") = MsgBoxResult.Yes Then
                            subdir = True
                        End If

                        Dim files2 As New List(Of String)
                        Utils.FileHelper.DirFileList(f, "*.*", files2, subdir)
                        For Each f2 In files2
                            If isSupportedImage(f2) Then
                                Select Case IO.Path.GetExtension(f2).ToLower
                                    Case ".pdf"
                                        AddPdf(f2)
                                    Case ".jpeg"
                                        AddImage(f2)
                                    Case ".tif"
                                        AddTif(f2)
                                    Case Else
                                        AddImage(f2)
                                End Select

                            End If
                        Next

                    End If
                End If

            Next

            ' The tooltip count covers all thumbnails in the panel, not only those from this drop.
            Me.ToolTip1.SetToolTip(Me.FlowLayoutPanel1, "可拖拽图片至此，总数量：" & Me.FlowLayoutPanel1.Controls.Count & "张")

        End If
    End Sub
    Private Function isSupportedImage(a As String) As Boolean
        On Error Resume Next
        ' The comparison ignores case because the extension is lowered first, so "A.JPG" passes,
        ' while ".tiff" is not in the list and returns False.
        Select Case IO.Path.GetExtension(a).ToLower
            Case ".bmp", ".jpg", ".png", ".gif", ".wmf", ".pdf", ".tif", ".jpeg"
                Return True
            Case Else
                Return False

        End Select
    End Function
End Class
