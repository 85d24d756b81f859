' Holds two small Adler-style checksums: ADLER_8 keeps both running sums modulo 13 and packs them
' into one byte, while ADLER_16 keeps them modulo 251 and packs them into two bytes. In each class
' A starts at 1 and B adds every new A. The overloads taking offsets, streams or file paths only
' gather bytes and call the byte-array Compute. Those built on a BinaryReader close it, and with
' it the stream they read.
Imports System.IO


Namespace Algorithms
Public Class ADLER_8
    ''' <summary>
    ''' A modulus below 16 keeps A and B within 0 to 12, so each fits a four-bit half of the result
    ''' byte.
    ''' </summary>
    Private _Modulus As UInt16 = 13
    Public Function Compute(ByVal bytes As Byte()) As Byte
        Dim A As UInt16 = 1
        Dim B As UInt16 = 0
        Dim _Byte As Byte
        For Each _Byte In bytes
            A = (A + _Byte) Mod _Modulus
            B = (B + A) Mod _Modulus
        Next
        ' B takes the high nibble and A the low one: byte 5 gives A = B = 6 and returns &H66, byte
        ' 20 gives 21 mod 13 = 8 and returns &H88, and empty input returns 1.
        Return CByte(B << 4 Or A)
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
Public Class ADLER_16
    ''' <summary>
    ''' 251 keeps A and B below 256, so each fits one byte of the UInt16 and B &lt;&lt; 8 cannot
    ''' overflow.
    ''' </summary>
    Private _Modulus As UInt16 = 251
    Public Function Compute(ByVal bytes As Byte()) As Byte()
        Dim A As UInt16 = 1
        Dim B As UInt16 = 0
        Dim _Byte As Byte
        For Each _Byte In bytes
            A = (A + _Byte) Mod _Modulus
            B = (B + A) Mod _Modulus
        Next
        ' Byte 1 gives A = B = 2, so Hash is &H0202, while byte 250 makes A wrap to 0 and yields
        ' &H0000.
        Dim Hash As UInt16 = B << 8 Or A
        bytes = BitConverter.GetBytes(Hash)
        ' Reversing the host-order bytes puts B's byte first on little-endian hosts.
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
        Dim FS As New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim BR As New BinaryReader(FS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
