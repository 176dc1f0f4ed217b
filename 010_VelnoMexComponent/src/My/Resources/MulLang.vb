' The tool store's texts (MulLang). Their table is not part of the source, so every lookup yields "".
Namespace My.Resources

    ''' <summary>
    ''' Every property reads the "MulLang" table afresh on each access, so nothing is cached here
    ''' and an entry added later shows on the next read. HiddenStringTables resolves without
    ''' qualification through the enclosing root namespace.
    ''' </summary>
    Friend Module MulLang
        ''' <summary>
        ''' The key is the string literal, not the property name, so renaming a property leaves its
        ''' key unchanged unless the literal is edited too.
        ''' </summary>
        Friend ReadOnly Property DIY工具箱 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "DIY工具箱")
            End Get
        End Property
        ''' <summary>
        ''' The key keeps its leading underscore and double underscores exactly. A key written with
        ''' single underscores would miss its entry.
        ''' </summary>
        Friend ReadOnly Property _Text__30天免费体验期_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "_Text__30天免费体验期_")
            End Get
        End Property
        ''' <summary>
        ''' Dictionary compares string keys ordinally and case-sensitively by default, so
        ''' underscores, letters and Chinese characters must match character for character.
        ''' </summary>
        Friend ReadOnly Property _appGold_财富值 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "_appGold_财富值")
            End Get
        End Property
        ''' <summary>
        ''' A missing entry gives an empty string rather than Nothing, the same as for every
        ''' property in this module.
        ''' </summary>
        Friend ReadOnly Property 一键删除 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "一键删除")
            End Get
        End Property
        Friend ReadOnly Property 一键添加 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "一键添加")
            End Get
        End Property
        ''' <summary>
        ''' Each property body is the same single Lookup, so a new text needs a new property whose
        ''' literal equals its table key.
        ''' </summary>
        Friend ReadOnly Property 下载 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "下载")
            End Get
        End Property
        Friend ReadOnly Property 会员介绍 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "会员介绍")
            End Get
        End Property
        Friend ReadOnly Property 会员信息 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "会员信息")
            End Get
        End Property
        Friend ReadOnly Property 会员工具 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "会员工具")
            End Get
        End Property
        ''' <summary>
        ''' This is a long key, and any drift between it and the stored key makes the lookup miss,
        ''' even by one underscore.
        ''' </summary>
        Friend ReadOnly Property 会员推荐工具已全部删除__如果需要_请点击一键添加按钮_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "会员推荐工具已全部删除__如果需要_请点击一键添加按钮_")
            End Get
        End Property
        ''' <summary>
        ''' This key shares its start with the previous one but differs in its tail, so the two read
        ''' separate entries.
        ''' </summary>
        Friend ReadOnly Property 会员推荐工具已全部添加_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "会员推荐工具已全部添加_")
            End Get
        End Property
        ''' <summary>
        ''' Short keys share one table with the long message keys, and only the exact string decides
        ''' which entry is read.
        ''' </summary>
        Friend ReadOnly Property 免费 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "免费")
            End Get
        End Property
        Friend ReadOnly Property 公式向导 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "公式向导")
            End Get
        End Property
        Friend ReadOnly Property 删除 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "删除")
            End Get
        End Property
        Friend ReadOnly Property 加入会员 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "加入会员")
            End Get
        End Property
        Friend ReadOnly Property 协作 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "协作")
            End Get
        End Property
        Friend ReadOnly Property 图片工具 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "图片工具")
            End Get
        End Property
        Friend ReadOnly Property 安装程序 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "安装程序")
            End Get
        End Property
        Friend ReadOnly Property 完成安装 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "完成安装")
            End Get
        End Property
        ''' <summary>
        ''' This key differs from the next one in the number of underscores (one after 到 here, two
        ''' there) as well as in wording.
        ''' </summary>
        Friend ReadOnly Property 已加载到_Excel界面 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "已加载到_Excel界面")
            End Get
        End Property
        Friend ReadOnly Property 已加载到__AudTool选项卡 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "已加载到__AudTool选项卡")
            End Get
        End Property
        Friend ReadOnly Property 已成功获取安装信息 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "已成功获取安装信息")
            End Get
        End Property
        Friend ReadOnly Property 已经是会员_感谢您的支持_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "已经是会员_感谢您的支持_")
            End Get
        End Property
        Friend ReadOnly Property 已购买 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "已购买")
            End Get
        End Property
        ''' <summary>
        ''' The text is returned as stored; this module substitutes nothing into it.
        ''' </summary>
        Friend ReadOnly Property 当前文件下载进度_var__ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "当前文件下载进度_var__")
            End Get
        End Property
        Friend ReadOnly Property 打开 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "打开")
            End Get
        End Property
        ''' <summary>
        ''' This key has three underscores after appTitle, and the next one has one. Each must match
        ''' its own entry.
        ''' </summary>
        Friend ReadOnly Property 提示__appTitle___启用成功_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "提示__appTitle___启用成功_")
            End Get
        End Property
        Friend ReadOnly Property 提示__appTitle_已删除 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "提示__appTitle_已删除")
            End Get
        End Property
        Friend ReadOnly Property 效率工具 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "效率工具")
            End Get
        End Property
        Friend ReadOnly Property 方方格子 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "方方格子")
            End Get
        End Property
        ''' <summary>
        ''' Three keys share this prefix. The one ending in "_" and the two with longer suffixes are
        ''' separate entries, not variants of one.
        ''' </summary>
        Friend ReadOnly Property 无法下载安装程序_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "无法下载安装程序_")
            End Get
        End Property
        Friend ReadOnly Property 无法下载安装程序_不是合法的安装程序 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "无法下载安装程序_不是合法的安装程序")
            End Get
        End Property
        Friend ReadOnly Property 无法下载安装程序_未识别的文件格式 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "无法下载安装程序_未识别的文件格式")
            End Get
        End Property
        ''' <summary>
        ''' This prefix is shorter than 无法下载安装程序_, so this pair is kept apart from the three keys
        ''' above.
        ''' </summary>
        Friend ReadOnly Property 无法下载程序_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "无法下载程序_")
            End Get
        End Property
        Friend ReadOnly Property 无法下载程序_不是合法的程序 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "无法下载程序_不是合法的程序")
            End Get
        End Property
        ''' <summary>
        ''' This key and the next differ only by 安装 in the middle, and each reads its own entry.
        ''' </summary>
        Friend ReadOnly Property 是否手动下载安装程序_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "是否手动下载安装程序_")
            End Get
        End Property
        Friend ReadOnly Property 是否手动下载程序_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "是否手动下载程序_")
            End Get
        End Property
        Friend ReadOnly Property 更多介绍 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "更多介绍")
            End Get
        End Property
        ''' <summary>
        ''' The trailing double underscore belongs to the key and must be kept, as in the next key.
        ''' </summary>
        Friend ReadOnly Property 正在执行安装程序__ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "正在执行安装程序__")
            End Get
        End Property
        Friend ReadOnly Property 正在获取信息__ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "正在获取信息__")
            End Get
        End Property
        Friend ReadOnly Property 添加 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "添加")
            End Get
        End Property
        ''' <summary>
        ''' The trailing underscore is part of the key.
        ''' </summary>
        Friend ReadOnly Property 获取安装程序出错_ As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "获取安装程序出错_")
            End Get
        End Property
        Friend ReadOnly Property 解压中 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "解压中")
            End Get
        End Property
        Friend ReadOnly Property 财务审计 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "财务审计")
            End Get
        End Property
        ''' <summary>
        ''' The properties are read-only, so the table is the only place to change what any of them
        ''' returns.
        ''' </summary>
        Friend ReadOnly Property 购买 As String
            Get
                Return HiddenStringTables.Lookup("MulLang", "购买")
            End Get
        End Property
    End Module

End Namespace
