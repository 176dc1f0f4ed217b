Option Strict Off
Imports System

Namespace StringResources

    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")>  _
    Partial Friend Class Resources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New
            Return
        End Sub

        '<summary>
        '  返回此类使用的缓存的 ResourceManager 实例。
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(Resources.resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringProtection.StringDecoder.Decode(136352), GetType(Resources).Assembly)
                    Resources.resourceMan = temp
                End If
                Return Resources.resourceMan
            End Get
        End Property

        '<summary>
        '  使用此强类型资源类，为所有资源查找
        '  重写当前线程的 CurrentUICulture 属性
        '  方式是通过设置此属性。
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return Resources.resourceCulture
            End Get
            Set
                Resources.resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property SplitProgram() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136388), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitSelection() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136426), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetFolderFiles() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136440), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetFolderFilesWithExtension() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136480), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetFolderFilesRecursive() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136502), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitTextLines() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136524), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RangeToFormOptions() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136568), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultiLevelMenuConvert() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136592), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitSelectionToSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136622), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergeSelection() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136642), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BackupSelection() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136682), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteEmptyGridLines() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136722), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearManualPageBreaks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136764), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TwoColumnsToProperties() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136806), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReferenceRangeName() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136848), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameSheet() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136888), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RenameSheetFile() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136930), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InsertBatchColumnCharts() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(136970), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileNameToCustomProperty() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137026), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchSetTags() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137050), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SideBySideSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137106), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CountFolderFiles() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137126), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchRenameSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137148), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoFillEmptyCells() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137190), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetAllSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137220), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReplaceFormula() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137240), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MultiSheetSummary() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137278), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExpandDetails() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137316), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteAllHyperlinks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137364), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteSelectionContents() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137396), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KeepSelectionAfterEntry() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137424), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LocateLastMatchingCell() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137464), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopyAsExcel97File() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(5602), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DistributeSelectionToSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137484), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearPrecedentColors() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137510), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchLinkPictures() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137538), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchUpdatePictures() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137570), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ModifyPageSetup() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137586), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourcesTitle() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137620), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenContainingFolder() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137632), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveLeadingNumbers() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137686), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToCircledItems() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137696), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NormalCrop() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137714), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConfigOptions() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137726), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PageSetup() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137738), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateAllVbaNames() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137752), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TransposeColumnsToRows() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137774), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenDashAuditForm() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137782), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CopyNumbersToNextPage() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137792), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteInvalidControlMarks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137818), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchUpdateAuditMarks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137844), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MarkUnauditedSelections() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137872), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveSummaryMarks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137948), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EnableCrossSheetNavigation() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137962), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CrossWorkbookNavigation() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137972), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchSheetSequence() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(137984), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddPrefixToSelection() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138034), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveLineBreaks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(6616), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SmartNaming() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138052), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SplitTable() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138064), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MergeTableFiles() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138078), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchProcessTables() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138090), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FixCellCountLimit() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138106), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GenerateAccountSumProperties() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138122), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClearLastFormulaMarks() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138134), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ForceLineBreakSelection() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138144), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GetOldSheetNames() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138154), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CalculateAll() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138172), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateSheets() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138188), Resources.resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenInDashEditor() As String
            Get
                Return Resources.ResourceManager.GetString(StringProtection.StringDecoder.Decode(138204), Resources.resourceCulture)
            End Get
        End Property
    End Class
End Namespace
