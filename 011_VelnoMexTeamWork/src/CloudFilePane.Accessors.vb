' Partial control class that hands callers the pane's OSSControl and chooses which of its three
' list views is current from the index returned by GetCurrentPathItem.
Partial Public Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    Private WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader

    Public ReadOnly Property GetOSSControl() As OSSControl
        Get
            Return mOSS
        End Get
    End Property

    Public ReadOnly Property GetCurrentListview() As ListView
        Get
            Dim nPathItem As Integer = GetCurrentPathItem()
            ' lvCloundFolder is preset as the fallback, so an index of 1 or one outside 1 to 3
            ' (for example 0 or 4) both return it, while 2 gives lvRecvFolder and 3 gives
            ' lvSharedFolder.
            Dim lv As ListView = lvCloundFolder
            If nPathItem = 1 Then
                lv = lvCloundFolder
            ElseIf nPathItem = 2 Then
                lv = lvRecvFolder
            ElseIf nPathItem = 3 Then
                lv = lvSharedFolder
            End If
            Return lv
        End Get
    End Property

End Class
