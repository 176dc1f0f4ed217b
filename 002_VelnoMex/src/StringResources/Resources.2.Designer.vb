Namespace StringResources
Partial Friend Class Resources

    Friend Shared ReadOnly Property 体系() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142882), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 周期线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142910), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 油柱() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142938), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 高低柱() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(142966), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 水平线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143034), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 股价图() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143088), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R后滚1月() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(34808), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 面积图() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143114), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 面积() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143156), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 标题() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143168), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 坐标轴() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143204), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 世界() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143216), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 东() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143224), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 上() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143232), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 东南方向() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143254), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 北() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143272), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 复制() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143284), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 右() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143292), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 右下() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143304), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 右上() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143318), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 吸附线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143332), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 垂直边框线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143348), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 堆积竖框() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143358), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 趋势线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(36718), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 其中() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(36772), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143372), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下方() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143380), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下面() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143386), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下网格线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143394), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下标题() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143416), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 下趋势线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143434), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143468), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主坐标轴() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143490), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主刻度线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143510), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主刻度线可见性() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143536), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主单位() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143570), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主网格线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143598), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143606), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要网格线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143618), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要面积() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143638), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要竖框() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143654), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要水平竖框() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143676), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要垂直竖框() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143692), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要网格() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143698), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要竖框线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143756), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要水平边框线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143814), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 主要垂直边框线() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143898), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 凸起缩放() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(143956), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 先() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144014), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 全() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144076), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 全部() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144160), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 其后() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144184), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 全部出现() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144270), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 就地() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144296), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 单元格() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(42570), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 单元区域() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(42596), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 原始方向() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144326), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 圆柱() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144334), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 最大() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144342), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 底部() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144352), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 底层() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144364), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前选定内容() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144386), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前选择的内容() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144408), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前选中内容() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144430), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前选择() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144450), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前选中() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144482), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前再到新() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144518), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 当前再到前一个() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144540), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 工作簿() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(42914), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 操作() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144556), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 已到开头() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144590), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 已添加到搜索() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144628), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 已匹配的单元格界定() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144666), resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property 已找到() As String
        Get
            Return ResourceManager.GetString(nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(144742), resourceCulture)
        End Get
    End Property

End Class
End Namespace
