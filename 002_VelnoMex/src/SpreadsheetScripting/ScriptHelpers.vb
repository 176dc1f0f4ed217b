' Supports a spreadsheet scripting engine in which a name wrapped in square brackets, such as
' [total], refers to a script variable. The validation and parsing helpers turn argument text into
' typed values. The lookup helpers match bracketed pieces against the ScriptEngineForm's
' variableList, plus the list from Common.GenerateSystemVariables where they merge it in.
' EvaluateExpression and SetScriptVariableValue read and write through that shared list, and
' SetScriptVariableValue locks the list while it changes an entry. ResolveSpecialPropertyChain
' walks late-bound member chains on Excel interop objects, step by step, from a starting value.
Imports Microsoft.Office.Interop


Imports VelnoMex.RPA
Imports VelnoMex.RPA.Script
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Web
Imports System.Net.Mail
Imports System.Drawing.Imaging


Imports System.Data.SqlClient
Imports System.IO.Ports
Imports ExcelClipboard
Imports VelnoMex
Imports Aspose.Cells
Imports System.Runtime.InteropServices



Imports Newtonsoft.Json
Imports System.Text.Encoding
Imports System.Reflection


Namespace SpreadsheetScripting
Module ScriptHelpers

    ''' <summary>
    ''' Returns True for any single bracketed reference without looking at its value, so the range
    ''' check runs only on literal text. Otherwise the text must parse as an Integer in the
    ''' inclusive range minv..maxv. Null or empty input gives False. For example, "300" with 1..255
    ''' fails, while "[n]" passes.
    ''' </summary>
    Public Function IsIntegerInRange(ByVal varValue As String, ByVal minv As Integer, ByVal maxv As Integer) As Boolean
        Dim result As Boolean = False
        If Not String.IsNullOrEmpty(varValue) Then
            If IsBracketedName(varValue) Then
                result = True
            Else

                If IsInteger(varValue) Then
                    Dim resultPoint As Integer = Integer.Parse(varValue)
                    If resultPoint >= minv AndAlso Not resultPoint > maxv Then
                        result = True
                    End If
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Follows the same rules as IsIntegerInRange, but it parses with Decimal and compares against
    ''' the Integer bounds. For example, "2.5" passes for 1..3, and "3.01" fails.
    ''' </summary>
    Public Function IsDecimalInRange(ByVal varValue As String, ByVal minv As Integer, ByVal maxv As Integer) As Boolean
        Dim result As Boolean = False
        If Not String.IsNullOrEmpty(varValue) Then
            If IsBracketedName(varValue) Then
                result = True
            Else

                If IsDecimal(varValue) Then
                    Dim resultPoint As Decimal = Decimal.Parse(varValue)
                    If resultPoint >= minv AndAlso Not resultPoint > maxv Then
                        result = True
                    End If
                End If
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' A count is a literal from 1 to 10000 or a bracketed variable reference.
    ''' </summary>
    Public Function IsValidCount(ByVal varValue As String) As Boolean
        If String.IsNullOrEmpty(varValue) Then Return False
        Return IsIntegerInRange(varValue, 1, 10000)
    End Function

    ''' <summary>
    ''' Accepts either a numeric column from 1 to 255 or a column letter name whose index falls in
    ''' that range. For example, "IU" gives 9*26+21 = 255 and passes, while "IV" gives 256 and
    ''' fails. Text that is neither a number nor letters gets -1 from ColumnLetterToIndex, so it is
    ''' rejected.
    ''' </summary>
    Public Function IsValidColumnIndex(ByVal varValue As String) As Boolean
        If String.IsNullOrEmpty(varValue) Then Return False
        Dim result As Boolean = IsIntegerInRange(varValue, 1, 255)
        If Not result Then
            Dim indexResult As Integer = ColumnLetterToIndex(varValue)
            If indexResult > 0 And indexResult <= 255 Then
                result = True
            End If

        End If

        Return result
    End Function

    ''' <summary>
    ''' Uses the current culture's Decimal parsing, so the accepted separators depend on the machine
    ''' settings.
    ''' </summary>
    Public Function IsDecimal(ByVal varValue As String) As Boolean
        Dim result As Decimal
        Return Decimal.TryParse(varValue, result)
    End Function

    ''' <summary>
    ''' Returns 0 for any unparseable text, so a real 0 cannot be told apart from bad input.
    ''' </summary>
    Public Function ParseDecimalOrZero(ByVal varValue As String) As Decimal
        Dim result As Decimal
        If Not Decimal.TryParse(varValue, result) Then
            result = 0
        End If
        Return result
    End Function

    Public Function IsInteger(ByVal varValue As String) As Boolean
        Dim result As Integer
        Return Integer.TryParse(varValue, result)
    End Function

    ''' <summary>
    ''' Parses as Integer only, then widens the result to Decimal. Fractional text such as "1.5", or
    ''' values outside the Integer range, therefore give 0.
    ''' </summary>
    Public Function ParseIntegerAsDecimal(ByVal varValue As String) As Decimal
        Dim result As Decimal
        Dim tmpInt As Integer
        If Not Integer.TryParse(varValue, tmpInt) Then
            tmpInt = 0
        End If
        result = tmpInt
        Return result
    End Function

    ''' <summary>
    ''' Uses the VB convention of True = -1. "true" or "-1" in any case gives -1, and every other
    ''' string gives 0. The argument must not be Nothing, because ToLower is called on it.
    ''' </summary>
    Public Function ParseBooleanFlag(ByVal varValue As String) As Decimal
        Dim result As Decimal

        If varValue.ToLower() = "true" OrElse (varValue.ToLower() = "-1") Then
            result = -1
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing when the text is not a date in the current culture.
    ''' </summary>
    Public Function ParseNullableDateTime(ByVal varValue As String) As Date?
        Dim result As Date?
        Dim tmpDate As Date
        If Date.TryParse(varValue, tmpDate) Then
            result = tmpDate
        Else
            result = Nothing
        End If
        Return result
    End Function
    ''' <summary>
    ''' Works only once per table: if the ColName column already exists, the table is returned
    ''' untouched. Otherwise the existing columns are renamed from RangeHelper.ConvertToLetter
    ''' applied to the range's first-row cell in the same column. Then a string address column and
    ''' an integer row column are added. Row i of the table is assumed to match row i+1 of the
    ''' range.
    ''' </summary>
    Public Function ImportExcelRangeToTable(ByVal dt As DataTable, ByVal r As Excel.Range) As DataTable

        If Not dt.Columns.Contains(VbScript.ColName) Then
            Dim tmpIndex As Integer = 0
            For tmpIndex = 0 To dt.Columns.Count - 1
                dt.Columns(tmpIndex).ColumnName = RangeHelper.ConvertToLetter(r(1, tmpIndex + 1))
            Next

            ' The column holds each row's address text and is capped at 200 characters.
            Dim col As New DataColumn
            col.ColumnName = VbScript.ColName

            col.DataType = GetType(String)
            col.DefaultValue = ""
            col.MaxLength = 200
            dt.Columns.Add(col)

            If Not dt.Columns.Contains(VbScript.ColIndex) Then
                col = New DataColumn
                col.ColumnName = VbScript.ColIndex
                col.DataType = GetType(Integer)
                dt.Columns.Add(col)
            End If
            Dim rowIndex As Integer
            For rowIndex = 0 To dt.Rows.Count - 1

                ' Builds a one-row range that spans every column of r. The cell indexes are
                ' relative to r, so for a range starting at B5, table row 0 maps to worksheet row
                ' 5.
                Dim tmpRange As Excel.Range = r.Worksheet.Range(r(rowIndex + 1, 1), r(rowIndex + 1, r.Columns.Count))

                ' Keeps the row absolute and the columns relative, giving text in the form
                ' A$5:D$5. The next line stores the worksheet row number itself.
                dt.Rows(rowIndex).Item(VbScript.ColName) = tmpRange.Address(RowAbsolute:=True, ColumnAbsolute:=False)
                dt.Rows(rowIndex).Item(VbScript.ColIndex) = tmpRange.Row

            Next

        End If
        Return dt
    End Function

    ''' <summary>
    ''' Rewrites dotted member names inside a bracketed reference to their display values. Text
    ''' without all three of '[', ']' and '.' is returned unchanged. For example, with
    ''' "[sheet.Name]" the second segment "Name]" is trimmed to "Name" and looked up. If a display
    ''' value is found, the result is "[sheet." plus that value plus "]". If not, the segment is
    ''' kept as it was.
    ''' </summary>
    Public Function ResolveDottedVariablePath(ByVal name As String) As String
        If name.Contains("[") AndAlso name.Contains("]") AndAlso name.Contains(".") Then
            Dim tmpArray() As String = name.Split(New Char() {"."c}, StringSplitOptions.RemoveEmptyEntries)
            Dim result As String = tmpArray(0)
            For i As Integer = 1 To tmpArray.Count - 1
                ' Looks up only the text before ']', so that the closing bracket and anything
                ' after it can be added back unchanged.
                Dim tmpitem1 As String = If(tmpArray(i).Contains("]"), tmpArray(i).Substring(0, tmpArray(i).IndexOf("]")), tmpArray(i))
                Dim translateResult As String = ResolveSpecialPropertyDisplay(tmpitem1)

                If Not translateResult = tmpitem1 Then
                    result += "." & translateResult
                    If tmpArray(i).Contains("]") Then
                        result += tmpArray(i).Substring(tmpArray(i).IndexOf("]"))
                    End If
                Else
                    result += "." & tmpArray(i)
                End If

            Next
            name = result
        End If
        Return name
    End Function

    ''' <summary>
    ''' Uses the first special property whose VPropertyName matches exactly, and falls back to the
    ''' input name.
    ''' </summary>
    Public Function ResolveSpecialPropertyDisplay(ByVal name As String) As String
        Dim vv = (From varprop In RpaProviders.SpecialPropertyProvider.GetSpecialProperty() Where varprop.VPropertyName = name Select varprop).FirstOrDefault
        If Not vv Is Nothing Then
            Return vv.DisplayValue
        End If
        Return name
    End Function
    ''' <summary>
    ''' Takes the first run of digits, ignoring any sign. For example, "A12" gives 12 and "-5" gives
    ''' 5. Text with no digit fails in Integer.Parse, and so does a run too long for Integer.
    ''' </summary>
    Public Function ExtractFirstInteger(ByVal str As String) As Integer
        Return Integer.Parse(Regex.Match(str, "\d+").Value)
    End Function
    ''' <summary>
    ''' Converts a column name to its base-26 index, where A = 1 and Z = 26. For example, "AB" gives
    ''' 1*26 + 2 = 28. Anything other than letters, including an empty string, gives -1.
    ''' </summary>
    Public Function ColumnLetterToIndex(ByVal name As String) As Integer
        name = name.ToUpper()
        Dim reg As New Regex("^[A-Z]+$")

        If Not reg.IsMatch(name) Then
            Return -1
        End If
        Dim result As Integer = 0
        Dim chars As Char() = name.ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            ' Asc minus 64 maps 'A'..'Z' to 1..26. Math.Pow returns a Double, which is converted
            ' back to Integer on accumulation.
            result += Math.Pow(26, chars.Length - 1 - i) * (Asc(chars(i)) - 64)
        Next

        Return result
    End Function


    ''' <summary>
    ''' Resolves bracketed references against the form's variables followed by the system variables.
    ''' A lone reference such as "[ws]" returns its value as is, whatever its type. For mixed text,
    ''' scalar values are substituted and DataTable.Compute then tries to evaluate the result. For
    ''' example, "[a]+1" with a = 2 becomes "2+1" and returns "3". If the text cannot be computed,
    ''' the substituted text is returned. Bracket-free text comes back as a Decimal when it parses
    ''' as one, and otherwise as the same string.
    ''' </summary>
    Public Function EvaluateExpression(ByVal source As String, ByVal formWindow As Object) As Object
        If String.IsNullOrEmpty(source) Then
            Return String.Empty
        End If

        If source.Contains("[") AndAlso source.Contains("]") Then
            Dim form As ScriptEngineForm = formWindow

            Dim lst As List(Of ScriptVariable) = form.variableList

            Dim systemVariables As List(Of ScriptVariable) = Common.GenerateSystemVariables()

            Dim args As New List(Of ScriptVariable)
            args.AddRange(lst)
            args.AddRange(systemVariables)

            If IsBracketedName(source) Then
                Return Common.GetVarPropertyValue(source, args)
            Else

                Dim varArray() As String = {"[", "]"}
                ' Every piece between or outside the brackets is looked up, including literal text
                ' such as "+1".
                Dim sourceArray() As String = source.Split(varArray, StringSplitOptions.RemoveEmptyEntries)
                For Each itemval As String In sourceArray

                    Dim varvalue As Object = Common.GetVarPropertyValue(itemval, args)
                    If Not varvalue Is Nothing Then
                        ' Only strings, Integers and Decimals can be spliced into text. The first
                        ' other non-null value, such as a worksheet, ends the evaluation and is
                        ' returned directly.
                        If TypeOf varvalue Is String OrElse TypeOf varvalue Is Integer OrElse TypeOf varvalue Is Decimal Then
                            Dim replaceStr = "[" + itemval + "]"
                            If source.Contains(replaceStr) Then
                                source = source.Replace(replaceStr, varvalue.ToString)
                            ElseIf source.Contains((itemval)) Then
                                source = source.Replace((itemval), varvalue.ToString)
                            End If
                        Else
                            Return varvalue
                        End If
                    End If
                Next


                Try
                    Dim dt As New DataTable
                    ' Compute with an empty filter evaluates the string as a DataTable expression.
                    ' Non-arithmetic text throws and is caught below.
                    Dim rtnn = dt.Compute(source, "")

                    Return rtnn.ToString

                Catch
                    Return source

                End Try
            End If
        Else


            If IsDecimal(source) Then
                Return ParseDecimalOrZero(source)
            Else

                Return source
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes a value into an existing form variable, converting or checking it against the
    ''' variable's declared type. An unknown name throws. Nothing is stored as is for every type. A
    ''' position of -1 (the default) keeps the current coordinates.
    ''' </summary>
    Public Sub SetScriptVariableValue(ByVal name As String, ByVal newval As Object, ByVal formWindow As Object, Optional ByVal positonx As Integer = -1, Optional ByVal positiony As Integer = -1)
        name = UnwrapBrackets(name)
        If name Is Nothing Then Return
        Dim form As ScriptEngineForm = formWindow
        Dim scriptVarList As List(Of ScriptVariable) = form.variableList

        Dim scriptVar As ScriptVariable
        Dim scriptWorksheets As List(Of Excel.Worksheet) = Nothing
        Dim worksheet As Excel.Worksheet = Nothing

        ' The lock is taken on the variable list itself, so all callers that lock the same list
        ' instance are serialized while the entry is read and updated.
        SyncLock scriptVarList


            ' Matches with the = operator, unlike the lowercased comparisons used by the lookup
            ' functions below.
            scriptVar = scriptVarList.Find(Function(a) a.variableName = name)

            If Not scriptVar Is Nothing Then

                If newval Is Nothing Then
                    scriptVar.variableValue = newval
                Else

                    Select Case scriptVar.variableType
                        Case VariableType.String
                            ' An Integer argument is rejected here, because only String, Decimal
                            ' and Boolean are accepted before the conversion to text.
                            If TypeOf newval Is String OrElse TypeOf newval Is Decimal OrElse TypeOf newval Is Boolean Then
                                scriptVar.variableValue = newval.ToString
                            Else
                                Throw New Exception(name + "不是指定的string类型.")
                            End If
                        Case VariableType.Int
                            ' Accepts anything whose text parses as a Decimal and stores it as a
                            ' Decimal. So "1.5" is kept as 1.5 even for an int variable.
                            If IsDecimal(newval.ToString) Then
                                scriptVar.variableValue = Convert.ToDecimal(newval)
                            Else
                                Throw New Exception(name + "不是指定的int类型.")
                            End If
                        Case VariableType.Boolen
                            ' Stored as the Decimal -1 or 0, never as a Boolean.
                            scriptVar.variableValue = ParseBooleanFlag(newval.ToString)
                        Case VariableType.List

                            If TypeOf newval Is List(Of String) Then
                                scriptVar.variableValue = newval
                            Else
                                Throw New Exception(name + "不是指定的列表类型.")
                            End If
                        Case VariableType.Table
                            If TypeOf newval Is DataTable Then
                                scriptVar.variableValue = newval
                            Else
                                Throw New Exception(name + "不是指定的datatable类型.")
                            End If

                        Case VariableType.Workbook
                            If TypeOf newval Is Excel.Workbook Then
                                scriptVar.variableValue = newval
                            Else
                                Throw New Exception(name + "不是指定的workbook类型.")
                            End If

                        Case VariableType.Worksheet

                            If TypeOf newval Is Excel.Worksheet Then
                                scriptVar.variableValue = newval
                            Else
                                Throw New Exception(name + "不是指定的Worksheet类型.")
                            End If

                        Case VariableType.Cell

                            If TypeOf newval Is Excel.Range Then
                                ' A cell variable keeps only the top-left cell of the range it is
                                ' given.
                                scriptVar.variableValue = newval.Cells(1, 1)
                            Else
                                Throw New Exception(name + "不是指定的cell类型.")
                            End If


                        Case VariableType.Range

                            If TypeOf newval Is Excel.Range Then
                                scriptVar.variableValue = newval
                            Else
                                Throw New Exception(name + "不是指定的Range类型.")
                            End If


                        Case VariableType.Object
                            scriptVar.variableValue = newval
                        Case VariableType.DateTime

                            Dim rtn As Date

                            ' Unlike the other typed cases, unparseable text does not throw: the
                            ' variable is set to Nothing.
                            If Date.TryParse(newval.ToString, rtn) Then
                                scriptVar.variableValue = rtn
                            Else
                                scriptVar.variableValue = Nothing
                            End If


                        Case Else
                            scriptVar.variableValue = newval
                    End Select
                End If
                ' Negative positions mean "leave unchanged", which is why the optional parameters
                ' default to -1.
                scriptVar.currentPositionx = If(positonx >= 0, positonx, scriptVar.currentPositionx)
                scriptVar.currentPositiony = If(positiony >= 0, positiony, scriptVar.currentPositiony)

            Else
                Throw New Exception("没有找到变量:" & name)
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Finds the variable that a reference text points to, checking each bracket-separated piece in
    ''' order. A piece first needs an exact case-insensitive name match. Otherwise, the part before
    ''' its first '.' is matched. For example, "[sheet1.Name]" returns the sheet1 variable. Form
    ''' variables come before system variables, so a form variable shadows a system variable of the
    ''' same name.
    ''' </summary>
    Public Function FindScriptVariable(ByVal source As String, ByVal formWindow As Object) As ScriptVariable
        If source Is Nothing Then
            Return Nothing
        End If
        Dim form As ScriptEngineForm = formWindow

        Dim lst As List(Of ScriptVariable) = form.variableList

        Dim systemVariables As List(Of ScriptVariable) = Common.GenerateSystemVariables()

        Dim args As New List(Of ScriptVariable)
        args.AddRange(lst)
        args.AddRange(systemVariables)


        Dim varArray() As String = {"[", "]"}
        Dim sourceArray() As String = source.Split(varArray, StringSplitOptions.RemoveEmptyEntries)
        For Each itemval As String In sourceArray


            Dim result = (From vars As ScriptVariable In args Where vars.variableName.ToLower() = itemval.ToLower()).FirstOrDefault


            If Not result Is Nothing Then Return result
            If itemval.Contains(".") Then
                Dim valList = itemval.Split(".")

                Dim subresult = (From vars As ScriptVariable In args Where vars.variableName.ToLower() = valList(0).ToLower()).FirstOrDefault

                If Not subresult Is Nothing Then
                    Return subresult
                End If
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Works like FindScriptVariable over the supplied list only. It searches only when
    ''' CountMatchingVariables finds at least one match, and returns Nothing when nothing matches.
    ''' </summary>
    Public Function ResolveVariableByPath(ByVal name As String, ByVal lst As List(Of ScriptVariable)) As ScriptVariable
        If CountMatchingVariables(name, lst) > 0 Then
            Dim varArray() As String = {"[", "]"}
            Dim sourceArray() As String = name.Split(varArray, StringSplitOptions.RemoveEmptyEntries)
            For Each itemval As String In sourceArray


                Dim result = (From vars As ScriptVariable In lst Where vars.variableName.ToLower() = itemval.ToLower()).FirstOrDefault


                If Not result Is Nothing Then Return result
                If itemval.Contains(".") Then
                    Dim valList = UnwrapBrackets(itemval).Split(".")

                    Dim subresult = (From vars As ScriptVariable In lst Where vars.variableName.ToLower() = valList(0).ToLower()).FirstOrDefault

                    If Not subresult Is Nothing Then
                        Return subresult
                    End If
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds brackets unless both are already present. After the first Insert the string is one
    ''' character longer, so inserting at the original length + 1 appends at the end. For example,
    ''' "abc" becomes "[abc]".
    ''' </summary>
    Public Function WrapInBrackets(ByVal varvalue As String) As String
        If varvalue.StartsWith("[") AndAlso varvalue.EndsWith("]") Then
            Return varvalue
        End If
        Return varvalue.Insert(0, "[").Insert(varvalue.Length + 1, "]")
    End Function

    ''' <summary>
    ''' Removes only one outer pair, so "[[a]]" becomes "[a]". Null or empty input is returned
    ''' unchanged.
    ''' </summary>
    Public Function UnwrapBrackets(ByVal varvalue As String) As String
        If Not String.IsNullOrEmpty(varvalue) Then
            If varvalue.StartsWith("[") AndAlso varvalue.EndsWith("]") Then
                Return varvalue.Substring(1, varvalue.Length - 2)
            End If
        End If
        Return varvalue
    End Function

    ''' <summary>
    ''' True only for a single reference with no inner brackets. "[a]" qualifies, while "[a]+[b]"
    ''' does not, because its inner text contains "]+[".
    ''' </summary>
    Public Function IsBracketedName(ByVal varname As String) As Boolean
        Return varname.StartsWith("[") AndAlso varname.EndsWith("]") AndAlso Not varname.Substring(1, varname.Length - 2).Contains("[") AndAlso Not varname.Substring(1, varname.Length - 2).Contains("]")
    End Function

    ''' <summary>
    ''' Counts the bracket-separated pieces that name a variable, either directly or through the
    ''' part before a dot, compared case-insensitively.
    ''' </summary>
    Public Function CountMatchingVariables(ByVal name As String, ByVal scriptVariables As List(Of ScriptVariable)) As Integer
        Dim stringSplit() As String = name.Split(New Char() {"[", "]"}, StringSplitOptions.RemoveEmptyEntries)
        Dim varCount As Integer = 0

        For Each eachVal As String In stringSplit
            Dim varr = (From vars As ScriptVariable In scriptVariables Where vars.variableName.ToLower() = eachVal.ToLower()).FirstOrDefault
            If Not varr Is Nothing Then
                varCount += 1
            Else
                If eachVal.Contains(".") Then
                    Dim valArray = eachVal.Split(New Char() {"."c}, System.StringSplitOptions.RemoveEmptyEntries)
                    'parentvar变量名
                    'subvar变量的属性

                    Dim subVarr = (From vars As ScriptVariable In scriptVariables Where vars.variableName.ToLower() = valArray(0).ToLower()).FirstOrDefault
                    If Not subVarr Is Nothing Then
                        varCount += 1

                    End If
                End If

            End If

            ' Returns as soon as a second match is found, so the result is only ever 0, 1 or 2.
            ' Callers can distinguish none, one, or more than one.
            If varCount > 1 Then
                Return varCount
            End If
        Next
        Return varCount
    End Function
    ''' <summary>
    ''' Counts every variable whose name starts with the given name, case-insensitively, and adds 1.
    ''' For example, with row1 and row2 present, "[row]" gives 3. Names such as "rows" also share
    ''' the prefix and are counted.
    ''' </summary>
    Public Function GetNextVariableIndex(ByVal name As String, ByVal scriptVariables As List(Of ScriptVariable)) As Integer
        Dim result As Integer = (From vars As ScriptVariable In scriptVariables Where vars.variableName.ToLower().StartsWith(UnwrapBrackets(name).ToLower())).Count
        Return result + 1
    End Function

    ''' <summary>
    ''' Appends the prefix count + 1 to the unwrapped name and re-wraps it. For example, "[row]"
    ''' becomes "[row3]" when two names start with "row". With a Nothing list it becomes "[row1]".
    ''' </summary>
    Public Function MakeUniqueVariableName(ByVal name As String, ByVal scriptVariables As List(Of ScriptVariable)) As String
        If name Is Nothing Then Return Nothing
        name = UnwrapBrackets(name)
        Dim varCount As Integer = 0
        If Not scriptVariables Is Nothing Then
            varCount = (From vars As ScriptVariable In scriptVariables Where vars.variableName.ToLower().StartsWith(name.ToLower())).Count
        End If
        name += (varCount + 1).ToString()
        Return WrapInBrackets(name)
    End Function

    ''' <summary>
    ''' Returns Nothing when the expression evaluates to anything other than a worksheet, including
    ''' the text result of a computed expression.
    ''' </summary>
    Public Function EvaluateToWorksheet(ByVal name As String, ByVal formCaller As Object) As Excel.Worksheet
        Dim value As Object = EvaluateExpression(name, formCaller)
        Return TryCast(value, Excel.Worksheet)
    End Function


    ''' <summary>
    ''' Returns Nothing when the expression evaluates to anything other than a Range.
    ''' </summary>
    Public Function EvaluateToRange(ByVal name As String, ByVal formCaller As Object) As Excel.Range
        Dim value As Object = EvaluateExpression(name, formCaller)
        Return TryCast(value, Excel.Range)
    End Function

    ''' <summary>
    ''' Applies, in order, the member steps listed under ivname in dic. Each step is invoked
    ''' late-bound on the previous step's result, starting from firstValue. When ivname is absent,
    ''' firstValue is returned unchanged. Any step that yields Nothing stops the chain with an
    ''' exception naming that member.
    ''' </summary>
    Public Function ResolveSpecialPropertyChain(ByVal ivname As String, ByVal dic As Dictionary(Of String, List(Of SpecialProperty)), ByVal firstValue As Object, Optional currentIndex As Integer = 0, Optional totalCount As Integer = 0) As Object
        Dim invoker As Object = firstValue

        If dic.ContainsKey(ivname) Then
            For Each invprop As SpecialProperty In dic.Item(ivname)

                Dim ro As Object

                If invprop.IsMethod = ExcelVbaCommon.VBAMemberEnum.MEMBER_PROPERTY Then
                    ' Properties are read with no arguments. Parameterized members take the
                    ' branches below.
                    ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.GetProperty, Nothing, invoker, Nothing)
                    If ro Is Nothing Then
                        Throw New Exception("没有找到属性:" & invprop.VPropertyName)
                    End If

                    invoker = ro
                Else

                    If Not String.IsNullOrEmpty(invprop.VPropertyParas) Then
                        If invprop.IsMethod = ExcelVbaCommon.VBAMemberEnum.MEMBER_METHOD Then
                            ' The parameter text is split on commas and passed as string
                            ' arguments, so any type conversion is left to the reflection binder.
                            ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.InvokeMethod, Nothing, invoker, invprop.VPropertyParas.Split(","))
                            If ro Is Nothing Then
                                Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                            End If

                            invoker = ro
                        Else

                            ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.GetField, Nothing, invoker, invprop.VPropertyParas.Split(","))
                            If ro Is Nothing Then
                                Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                            End If

                            invoker = ro
                        End If
                    Else

                        ' Members whose names start with "item" and that have no stored parameters
                        ' get the caller's currentIndex and totalCount as their two arguments.
                        If invprop.VPropertyName.StartsWith("item") Then
                            If invprop.IsMethod = ExcelVbaCommon.VBAMemberEnum.MEMBER_METHOD Then
                                ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.InvokeMethod, Nothing, invoker, {currentIndex, totalCount})
                                If ro Is Nothing Then
                                    Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                                End If

                                invoker = ro
                            Else

                                ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.GetField, Nothing, invoker, {currentIndex, totalCount})
                                If ro Is Nothing Then
                                    Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                                End If

                                invoker = ro
                            End If
                        Else

                            If invprop.IsMethod = ExcelVbaCommon.VBAMemberEnum.MEMBER_METHOD Then
                                ' Any other member without parameters is called with no arguments,
                                ' either as a method or, in the Else branch, as a field.
                                ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.InvokeMethod, Nothing, invoker, Nothing)
                                If ro Is Nothing Then
                                    Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                                End If

                                invoker = ro
                            Else

                                ro = invoker.[GetType]().InvokeMember(invprop.VPropertyName, BindingFlags.GetField, Nothing, invoker, Nothing)
                                If ro Is Nothing Then
                                    Throw New Exception("没有找到方法:" & invprop.VPropertyName)
                                End If

                                invoker = ro
                            End If
                        End If
                    End If
                End If
            Next
        End If

        Return invoker
    End Function


End Module
End Namespace
