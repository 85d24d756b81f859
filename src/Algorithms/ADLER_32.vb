' Computes an Adler-32 checksum: two running sums modulo 65521 are packed into one UInt32 and
' returned as four bytes. A starts at 1 and B accumulates each new A. Every overload reduces its
' input to a byte array and calls the array Compute.
Imports System.IO


Namespace Algorithms
Public Class ADLER_32
    Private _Modulus As UInt32 = 65521
    Public Function Compute(ByVal Bytes As Byte()) As Byte()
        ' Starting A at 1 makes an empty input return 00 00 00 01 rather than zero.
        Dim A As UInt32 = 1
        Dim B As UInt32 = 0
        Dim _Byte As Byte
        For Each _Byte In Bytes
            A = (A + _Byte) Mod _Modulus
            B = (B + A) Mod _Modulus
        Next
        ' B fills the high 16 bits and A the low 16. For the single byte 97, A and B both become
        ' 98, giving 00 62 00 62 after the reversal to most-significant-first.
        Dim Buffer() As Byte = BitConverter.GetBytes(B << 16 Or A)
        Array.Reverse(Buffer)
        Return Buffer
    End Function
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
        Dim MS As New MemoryStream(Bytes)
        Dim BR As New BinaryReader(MS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Bytes = BR.ReadBytes(Length)
        BR.Close()
        MS.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream) As Byte()
        Dim BR As New BinaryReader(Stream)
        BR.BaseStream.Seek(0, SeekOrigin.Begin)
        ' The whole stream is read from its start, and CInt overflows past Integer.MaxValue bytes.
        Dim Bytes() As Byte = BR.ReadBytes(CInt(Stream.Length))
        BR.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
        Dim BR As New BinaryReader(Stream)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal File As String) As Byte()
        Dim Bytes() As Byte = IO.File.ReadAllBytes(File)
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
        Dim FS As New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim BR As New BinaryReader(FS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
