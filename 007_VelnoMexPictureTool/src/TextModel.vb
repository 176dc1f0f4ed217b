' Describes one caption text: its source range, font, colour, orientation, position and alignment.
Imports System.Drawing
Imports Microsoft.Office.Interop
Public Class TextModel
    Property TextRng1 As Excel.Range
    Property FontType1 As String
    Property FontSize1 As Integer
    Property FontColor1 As Color
    ''' <summary>
    ''' Builds a new regular-style Font on every read, which the caller must dispose.
    ''' </summary>
    ReadOnly Property FontData As Font
        Get
            Return New Font(FontType1, FontSize1, FontStyle.Regular)
        End Get
    End Property
    Property IsRow1 As Boolean
    Property Position1 As Integer
    Property Align1 As String
End Class
