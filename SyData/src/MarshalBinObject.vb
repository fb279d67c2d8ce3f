Imports System.Runtime.InteropServices

''' <summary>
''' MarshalBinObject
''' </summary>
<Serializable()>
Public MustInherit Class MarshalBinObject
    ''' <summary>
    ''' 序列化,自身的实例
    ''' </summary>
    ''' <returns></returns>
    Public Function ToBin() As Byte()
        ' Takes the same path as Serialize(), through the shared ToBin, so both give identical
        ' bytes for this instance.
        Return ToBin(Me)
    End Function

    ''' <summary>
    ''' ToBin 序列化
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    Public Shared Function ToBin(obj As Object) As Byte()
        Return Serialize(obj)
    End Function

    ''' <summary>
    ''' 序列化
    ''' </summary>
    ''' <returns></returns>
    Public Function Serialize() As Byte()
        Return Serialize(Me)
    End Function

    ''' <summary>
    ''' 序列化
    ''' </summary>
    ''' <param name="obj">类实例</param>
    ''' <returns></returns>
    Public Shared Function Serialize(obj As Object) As Byte()
        ' The size is the unmanaged layout size. A type without sequential or explicit layout
        ' makes Marshal.SizeOf throw.
        Dim bsize As Integer = Marshal.SizeOf(obj)
        Dim pointer As IntPtr = Marshal.AllocHGlobal(bsize)
        ' False is passed because the block was just allocated and has no earlier contents to
        ' release.
        Marshal.StructureToPtr(obj, pointer, False)
        Dim b As Byte() = New Byte(bsize - 1) {}
        Marshal.Copy(pointer, b, 0, bsize)
        Marshal.FreeHGlobal(pointer)
        Return b
    End Function

    ''' <summary>
    ''' 逆序列化
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="input"></param>
    ''' <returns></returns>
    Public Shared Function Deserialize(Of T)(input As Byte()) As T
        Dim temp As T
        ' The length comes from the layout of T, not from input, so the two must have been
        ' produced for the same type.
        Dim bsize As Integer = Marshal.SizeOf(GetType(T))
        Dim pointer As IntPtr = Marshal.AllocHGlobal(bsize)
        ' Exactly bsize bytes are read; a shorter input throws, and any extra trailing bytes are
        ' ignored.
        Marshal.Copy(input, 0, pointer, bsize)
        temp = CType(Marshal.PtrToStructure(pointer, GetType(T)), T)
        Marshal.FreeHGlobal(pointer)
        Return temp
    End Function

    Public Shared Function GetObject(Of T)(input As Byte()) As T
        ' This is the same as Deserialize(Of T), under a second name.
        Return Deserialize(Of T)(input)
    End Function
End Class
