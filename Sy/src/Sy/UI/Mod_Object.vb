Namespace Sy.UI
    ''' <summary>
    ''' 对象判断的公共方法
    ''' </summary>
    Public Module Mod_Object
        ''' <summary>
        ''' True only for text that Single.Parse accepts in the current culture.
        ''' </summary>
        Public Function IsNumeric(Value As String) As Boolean
            Dim Number As Single
            Return Single.TryParse(Value, Number)
        End Function
        Public Function IsNull(Value As Object) As Boolean
            Return Value Is Nothing
        End Function
        Public Function IsNotNull(Value As Object) As Boolean
            Return Value IsNot Nothing
        End Function
    End Module
End Namespace
