Imports System.Runtime.InteropServices

''' <summary>
''' Sequential layout: X takes 4 bytes, Y 2, then 2 bytes of padding align Z's 8, giving 16 in all.
''' </summary>
<StructLayout(LayoutKind.Sequential)>
Public Class Point3
    Inherits MarshalBinObject(Of Point3)
    Public X As Integer
    Public Y As Short
    Public Z As Double
End Class

Public Class MarshalBinObjectTests
    Private Shared Function Sample() As Point3
        Return New Point3 With {.X = 7, .Y = -2, .Z = 1.5}
    End Function

    Private Shared Sub AssertSame(Expected As Point3, Actual As Point3)
        ' The expected array infers Double, so X and Y widen to Double for the comparison.
        Assert.Equal({Expected.X, Expected.Y, Expected.Z}, New Double() {Actual.X, Actual.Y, Actual.Z})
    End Sub

    <Fact>
    Public Sub ToBin_IsTheObjectsBytes()
        Dim Bytes = Sample().ToBin()
        Assert.Equal(16, Bytes.Length)
        ' X comes first in the layout, so the first four bytes read back as 7.
        Assert.Equal(7, BitConverter.ToInt32(Bytes, 0))
        Assert.Equal(Bytes, MarshalBinObject.Serialize(Sample()))
    End Sub

    <Fact>
    Public Sub Deserialize_GivesBackAnEqualObject()
        Dim Bytes = Sample().Serialize()
        ' The three deserialize routes must each rebuild the same values.
        AssertSame(Sample(), MarshalBinObject.Deserialize(Of Point3)(Bytes))
        AssertSame(Sample(), MarshalBinObject.GetObject(Of Point3)(Bytes))
        AssertSame(Sample(), Point3.Deserialize(Bytes))
    End Sub

    <Fact>
    Public Sub GetObject_DecodesBase64Text()
        ' A Base64 round trip: bytes to text and back.
        AssertSame(Sample(), Point3.GetObject(Convert.ToBase64String(Sample().ToBin())))
    End Sub
End Class
