' Computes a 32-bit hash: starting from &HAAAAAAAA, each byte is folded in by one of two mixing
' formulas, chosen by whether its position is even or odd. The final UInt32 is returned as four
' bytes. The other overloads gather bytes from an array slice, stream or file and call the
' byte-array Compute.
Imports System.IO


Namespace Algorithms
Public Class AP_Hash
    Public Function Compute(ByVal bytes As Byte()) As Byte()
        Dim hash As UInt32 = &HAAAAAAAAUI
        Dim i As UInt32 = 0
        Dim _Byte As Byte
        For Each _Byte In bytes
            ' Even positions xor in (hash << 7) xor (byte * (hash >> 3)). Odd positions xor in the
            ' complement of ((hash << 11) + byte) xor (hash >> 5). Products and sums go through
            ' ULong and are masked to 32 bits so they wrap rather than throw.
            hash = hash Xor (If((i And 1) = 0, (hash << 7) Xor CUInt((CULng(_Byte) * (hash >> 3)) And &HFFFFFFFFUL), Not (CUInt((CULng(hash << 11) + _Byte) And &HFFFFFFFFUL) Xor hash >> 5)))
            i += 1
        Next
        bytes = BitConverter.GetBytes(hash)
        ' Reversal gives most-significant byte first on little-endian hosts.
        Array.Reverse(bytes)
        Return bytes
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
        Dim FS As New IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim BR As New IO.BinaryReader(FS)
        BR.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
