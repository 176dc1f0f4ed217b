Imports office = Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils

''' <summary>
''' Declares an empty public class with no members, state or behavior.
''' </summary>
Public Class cypatt

End Class
