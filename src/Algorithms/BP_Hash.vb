Imports System.IO


Namespace Algorithms
Public Class BP_Hash
    ''' <summary>
    ''' All overloads read their input into an array and end here.
    ''' </summary>
    Public Function Compute(ByVal bytes As Byte()) As Byte()
        Dim hash As UInt32 = 0
        Dim i As UInt32 = 0
        Dim _Byte As Byte
        For Each _Byte In bytes
            ' Shift binds tighter than Xor, so this is (hash<<7) Xor byte. Bits shifted past bit
            ' 31 are dropped, so only the last five bytes affect the result.
            hash = hash << 7 Xor _Byte
            ' Each byte's lowest bit lands on bit 7 of the next shifted value, so bytes can
            ' cancel: 01 80 gives 0x80 Xor 0x80 = 0, the same zeros as empty input.
            i += 1
        Next
        ' Bytes 01 02 give 0x80 Xor 0x02 = 0x82, returned as 00 00 00 82. Empty input gives zeros.
        bytes = BitConverter.GetBytes(hash)
        ' BitConverter follows machine byte order, so the reversal gives most significant byte
        ' first only on a little-endian machine.
        Array.Reverse(bytes)
        Return bytes
    End Function
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
        Dim MS As New MemoryStream(Bytes)
        Dim BR As New BinaryReader(MS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        ' A Length past the end of the array yields a shorter read, and only those bytes are
        ' hashed.
        Bytes = BR.ReadBytes(Length)
        BR.Close()
        MS.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream) As Byte()
        Dim BR As New BinaryReader(Stream)
        BR.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(CInt(Stream.Length))
        ' Closing the reader closes the passed stream too, and the read always starts at position
        ' 0.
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
        ' Offset counts bytes from the file's start, and closing the reader below also closes the
        ' file.
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
