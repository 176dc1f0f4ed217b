''' <summary>
''' Detection results are held as public fields. Flags start False, strings empty and officeBits 0
''' until something fills them.
''' </summary>
Public Class DetectResult
    '.NET Framework 基础安装程序  = NDP20: .NET Framework 2.0 Service Pack 2
    '.NET Framework 3.5（包括 .NET 2.0 和 3.0） = NDP35: .NET Framework 3.5 SP1
    '依次是 Net Framework 4.0，
    '.NET Framework 4 多目标包 (Major.Minor.Build.Revision)	-1	-1	-1	4.0.30319.17000 
    '4.0.0的右边 微软发布版 (Major.Minor.Build.Revision)	1	0	30319	0 
    '4.0.30319 的右边 Install	DWORD	1	  
    '构建号件全部后8位，就是Revision，一般用不到
    '
    Public isDetected As Boolean = False

    Public hasNet20 As Boolean = False
    Public hasNet35 As Boolean = False
    Public hasNet40 As Boolean = False
    Public hasNet45Plus As Boolean = False

    Public hasPIA2007 As Boolean = False
    Public hasPIA2010 As Boolean = False
    Public hasVSTOR As Boolean = False

    Public officeVer As String = ""
    Public officeSP As String = ""
    ''' <summary>
    ''' 0 means the bitness has not been set.
    ''' </summary>
    Public officeBits As Integer = 0
    Public isOfficeGreen As Boolean = False
    Public isOfficeStudentVer As Boolean = False '不能用reg文件反注册的学生版
    Public isOfficeFull As Boolean = False  '正常装的office
    Public isVelnoMexInstalled As Boolean = False
    Public isVelnoMexRegOK As Boolean = False

End Class
