''' <summary>
''' Gives each subclass typed shared Deserialize and GetObject that return the subclass itself, via
''' the self-referencing type parameter. GetObject decodes Base64 text (Convert throws
''' FormatException on bad text) and passes the bytes to Deserialize, which defers to the base
''' generic Deserialize(Of T).
''' </summary>
Public MustInherit Class MarshalBinObject(Of TMarshalBinObject As MarshalBinObject(Of TMarshalBinObject))
    Inherits MarshalBinObject

    ''' <summary>
    ''' Deserialize
    ''' </summary>
    ''' <param name="input"></param>
    ''' <returns></returns>
    Public Overloads Shared Function Deserialize(input As Byte()) As TMarshalBinObject
        Return Deserialize(Of TMarshalBinObject)(input)
    End Function

    ''' <summary>
    ''' GetObject
    ''' </summary>
    ''' <param name="input"></param>
    ''' <returns></returns>
    Public Overloads Shared Function GetObject(input As String) As TMarshalBinObject
        Return Deserialize(Convert.FromBase64String(input))
    End Function

End Class
