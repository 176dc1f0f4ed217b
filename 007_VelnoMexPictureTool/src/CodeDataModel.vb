' Holds every option for one run of image generation from an Excel workbook: the source cell range
' and its orientation, image size and colours, an optional logo, code type, error grade and
' version settings, where to save (cells or a folder) with file names from a range, and four lists
' of caption texts.
Imports System.Drawing
Imports Microsoft.Office.Interop
Public Class CodeDataModel
    Property CodeRng1 As Excel.Range
    Property IsRow1 As Boolean
    Property ImgSize1 As Integer
    Property ForegroundColor1 As Color
    Property BackgroungColor1 As Color
    Property IsAddLogo1 As Boolean
    Property LogoPath1 As String
    Property IsWx1 As Boolean
    Property CodeType1 As String
    Property ErrorGrade1 As String
    Property QrVersion1 As String
    Property IsAutoVersion1 As Boolean
    ''' <summary>
    ''' Saving back into cells is on by default, and the file type keeps its leading dot.
    ''' </summary>
    Property IsSaveRng1 As Boolean = True
    Property SaveRng1 As Excel.Range
    Property IsSaveDir1 As Boolean
    Property SaveDirPath1 As String
    Property FileNameRng1 As Excel.Range
    Property FileType1 As String = ".jpg"
    ''' <summary>
    ''' Each text list starts empty rather than Nothing, so callers can add to it directly.
    ''' </summary>
    Property BottomTextList1 As List(Of TextModel) = New List(Of TextModel)
    Property TopTextList1 As List(Of TextModel) = New List(Of TextModel)
    Property RightTextList1 As List(Of TextModel) = New List(Of TextModel)
    Property LeftTextList1 As List(Of TextModel) = New List(Of TextModel)
End Class
