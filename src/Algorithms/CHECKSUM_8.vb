' Provides additive checksums of three widths: each class sums the input bytes and keeps only the
' low 8, 16 or 24 bits of the total. The 8-bit class returns a single Byte, while the 16- and
' 24-bit classes return two or three bytes, most significant first on little-endian hosts. In
' every class the overloads only gather bytes from an array slice, stream or file path and pass
' them to the byte-array Compute. Those using a BinaryReader close it, which also closes the
' stream handed in.
Imports System.IO


Namespace Algorithms
Public Class CHECKSUM_8
    Public Function Compute(ByVal Bytes As Byte()) As Byte
        Dim Sum As Byte = 0
        Dim _Byte As Byte
        For Each _Byte In Bytes
            ' Summing in Integer and masking with &HFF wraps the total instead of overflowing the
            ' Byte: 200 plus 100 is 300, stored as 44.
            Sum = CByte((CInt(Sum) + _Byte) And &HFF)
        Next
        Return Sum
    End Function
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte
        Dim MS As New MemoryStream(Bytes)
        Dim BR As New BinaryReader(MS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Bytes = BR.ReadBytes(Length)
        BR.Close()
        MS.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream) As Byte
        Dim BR As New BinaryReader(Stream)
        BR.BaseStream.Seek(0, SeekOrigin.Begin)
        ' The stream is read from position 0 regardless of where it was left, so it must be
        ' seekable, and CInt throws for lengths above Integer.MaxValue.
        Dim Bytes() As Byte = BR.ReadBytes(CInt(Stream.Length))
        BR.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte
        Dim BR As New BinaryReader(Stream)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal File As String) As Byte
        Dim Bytes() As Byte = IO.File.ReadAllBytes(File)
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte
        Dim FS As New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim BR As New BinaryReader(FS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
Public Class CHECKSUM_16
    Public Function Compute(ByVal Bytes As Byte()) As Byte()
        Dim Sum As UInt16 = 0
        Dim _Byte As Byte
        For Each _Byte In Bytes
            ' The same wrap happens at 16 bits: a running 65535 plus 1 becomes 0.
            Sum = CUShort((CInt(Sum) + _Byte) And &HFFFF)
        Next
        Bytes = BitConverter.GetBytes(Sum)
        Array.Reverse(Bytes)
        Return Bytes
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
    ''' <summary>
    ''' This offset overload accepts only a MemoryStream, unlike the Stream overload above it.
    ''' </summary>
    Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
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
Public Class CHECKSUM_24
    Public Function Compute(ByVal Bytes As Byte()) As Byte()
        Dim Sum As Integer = 0
        Dim _Byte As Byte
        For Each _Byte In Bytes
            ' The mask keeps 24 bits in the Integer, so the most significant of the four bytes
            ' from GetBytes is always zero.
            Sum = (Sum + _Byte) And &HFFFFFF
        Next
        Bytes = BitConverter.GetBytes(Sum)
        ' Resize keeps the first three bytes, which on a little-endian host are the low 24 bits. A
        ' sum of &H012345 becomes 45 23 01, then 01 23 45 after the reversal.
        Array.Resize(Bytes, 3)
        Array.Reverse(Bytes)
        Return Bytes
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
    ''' <summary>
    ''' As in CHECKSUM_16, the offset stream overload takes only a MemoryStream.
    ''' </summary>
    Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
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
        ' The file is opened read-only with read sharing, and closing the reader releases it
        ' before the checksum is computed.
        Dim FS As New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim BR As New BinaryReader(FS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
