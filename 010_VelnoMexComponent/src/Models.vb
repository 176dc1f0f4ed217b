' Plain data holders for environment details, function activity and feedback records, serialized
' with Newtonsoft.Json. FunActModel also computes a duration and has a reflection-based setter, so
' callers can fill a property chosen by its string name.
Imports Newtonsoft.Json
Imports System.Reflection

Public Class EnvModel
    Property KeyId As String
    Property UserName As String
    Property Os As String
    Property OsBits As String
    Property OsLan As String
    Property MachineName As String
    Property FormsSoftware As String
    Property FormsLan As String
    Property FormBits As String
    Property ToolBoxVersion As String
    Property AddinList As String
    Property VipInfo As String
    Property FormsLanchTime As DateTime
    Property AddTime As DateTime
    Property Remark As String
End Class

Public Class FunActModel
    Property KeyId As String = ""
    Property UserName As String = ""

    Public Property OpenTime As DateTime = Date.MinValue
    Public Property CloseTime As DateTime = Date.MinValue
    Public Property ConfirmTime As DateTime = Date.MinValue
    Property IsCauseBuy As Boolean = False

    Property BtnId As String = ""
    Property FormName As String = ""
    Property TabText As String = ""

    ''' <summary>
    ''' This property is left out of JSON. An object rebuilt from JSON therefore has CompleteTime at
    ''' Date.MinValue, its form-based span comes out negative, and DataCompleteSeconds gives -1.
    ''' </summary>
    <JsonIgnore>
    Public Property CompleteTime As DateTime = Date.MinValue
    Property Remark As String = ""

    ''' <summary>
    ''' Gives the seconds between two timestamps, rounded to two places. It uses ConfirmTime to
    ''' CompleteTime when FormName is set, and OpenTime to CloseTime otherwise. For example, open at
    ''' 10:00:00.000 and close at 10:00:03.456 gives 3.46. A negative span gives -1, two unset
    ''' MinValue times give 0, and any exception also gives 0.
    ''' </summary>
    ReadOnly Property DataCompleteSeconds As Double
        Get
            Try
                Dim seconds As Double = -1
                Dim fcstime As DateTime = Me.ConfirmTime
                Dim fcetime As DateTime = Me.CompleteTime


                If String.IsNullOrEmpty(FormName) Then
                    fcstime = OpenTime
                    fcetime = CloseTime
                End If

                seconds = (fcetime - fcstime).TotalSeconds

                If (seconds >= 0) Then
                    Return Math.Round(seconds, 2)
                End If

                Return -1

            Catch
                Return 0
            End Try
        End Get
    End Property

    Property FunId As Integer = 0
    Public Sub SetPropertyValue(ByVal propertyName As String, ByVal propertyValue As Object)
        Dim objType As Type = Me.GetType()
        ' Only public instance properties match, by exact case-sensitive name. A read-only member
        ' such as DataCompleteSeconds fails CanWrite and only produces a console message.
        Dim propInfo As PropertyInfo = objType.GetProperty(propertyName, BindingFlags.Public Or BindingFlags.Instance)

        If propInfo IsNot Nothing AndAlso propInfo.CanWrite Then
            Dim setMethod As MethodInfo = propInfo.GetSetMethod()
            If setMethod IsNot Nothing Then
                ' The value is passed through unconverted, so a value of the wrong type makes
                ' Invoke throw, and nothing here catches it.
                setMethod.Invoke(Me, New Object() {propertyValue})
            Else
                Console.WriteLine($"Setter for {propertyName} is not accessible.")
            End If
        Else
            Console.WriteLine($"Property {propertyName} not found or is not writable.")
        End If
    End Sub
End Class
Public Class FunBackModel
    Property KeyId As String
    Property UserName As String
    Property ClickTime As DateTime
    Property FunId As String
    Property BackInfo As String
    Property AddTime As DateTime
    Property Remark As String
End Class
