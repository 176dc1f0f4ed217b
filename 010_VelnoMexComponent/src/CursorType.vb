''' <summary>
''' 定义一些控件中要用到的光标
''' </summary>
Public Enum CursorType As UInt32
    ''' <summary>
    ''' Values match the standard Win32 cursor resource IDs, so they can be passed to LoadCursor;
    ''' 32647 has no member, so the numbers are not contiguous.
    ''' </summary>
    IDC_ARROW = 32512
    IDC_IBEAM = 32513
    IDC_WAIT = 32514
    IDC_CROSS = 32515
    IDC_UPARROW = 32516
    IDC_SIZE = 32640
    IDC_ICON = 32641
    IDC_SIZENWSE = 32642
    IDC_SIZENESW = 32643
    IDC_SIZEWE = 32644
    IDC_SIZENS = 32645
    IDC_SIZEALL = 32646
    IDC_NO = 32648
    IDC_HAND = 32649
    IDC_APPSTARTING = 32650
    IDC_HELP = 32651
End Enum
