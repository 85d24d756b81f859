' Computes a 32-bit additive checksum: each input byte is added to a UInt32 total that wraps
' modulo 2^32, and the total is returned as four bytes. The other overloads only collect bytes
' from an array slice, a stream or a file and pass them to the byte-array Compute. Those built on
' a BinaryReader close it, which also closes the stream passed in.
Imports System.IO


Namespace Algorithms
Public Class ADDING
    Public Function Compute(ByVal Bytes As Byte()) As Byte()
        Dim _Byte As Byte
        Dim _Int As UInt32
        Dim Hash As UInt32 = 0
        For Each _Byte In Bytes
            _Int = _Byte
            ' Widening to ULong and masking lets the total wrap instead of raising
            ' OverflowException under checked arithmetic: FFFFFFFF plus 2 gives 1.
            Hash = CUInt((CULng(Hash) + _Int) And UInt32.MaxValue)
        Next
        Dim Buffer() As Byte = BitConverter.GetBytes(Hash)
        ' Reversing the host-order bytes puts the most significant byte first on little-endian
        ' hosts, so a total of 256 returns 00 00 01 00.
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
