Imports System.IO


Namespace Algorithms
''' <summary>
''' Order-sensitive: swapping two bytes changes the result, unlike the plain sums.
''' </summary>
Public Class BKDR_Hash
    ''' <summary>
    ''' Every overload below reads its input into an array and ends here, so the same bytes give the
    ''' same four-byte result whatever the source.
    ''' </summary>
    Public Function Compute(ByVal bytes As Byte()) As Byte()
        Dim seed As UInt32 = 131 'Possible 31, 131, 1313, 13131, 131313, etc..
        Dim hash As UInt32 = 0
        Dim _Byte As Byte
        For Each _Byte In bytes
            ' hash = hash*131 + byte, kept modulo 2^32. The product is formed in 64 bits, where it
            ' cannot overflow, then masked.
            hash = CUInt((CULng(hash) * seed + _Byte) And &HFFFFFFFFUL)
        Next
        ' For big-endian output, bytes 01 02 give 1*131+2 = 133, so 00 00 00 85. Empty input gives
        ' all zeros.
        bytes = BitConverter.GetBytes(hash)
        ' BitConverter writes in machine byte order, so this reversal puts the most significant
        ' byte first only on little-endian machines.
        Array.Reverse(bytes)
        Return bytes
    End Function
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
        Dim MS As New MemoryStream(Bytes)
        Dim BR As New BinaryReader(MS)
        BR.BaseStream.Seek(Offset, SeekOrigin.Begin)
        ' ReadBytes stops at the end of the data, so a Length past the end hashes only what
        ' remains, and an Offset at or past the end hashes nothing.
        Bytes = BR.ReadBytes(Length)
        BR.Close()
        MS.Close()
        Return Compute(Bytes)
    End Function
    Public Function Compute(ByVal Stream As Stream) As Byte()
        Dim BR As New BinaryReader(Stream)
        ' Reading starts at position 0 whatever the stream's current position, and CInt fails for
        ' streams longer than Integer.MaxValue bytes.
        BR.BaseStream.Seek(0, SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(CInt(Stream.Length))
        ' Closing the reader also closes the caller's stream, so it cannot be used after this
        ' call.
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
        ' FileShare.Read lets other readers keep the file open, and closing the reader below
        ' closes this file stream as well.
        Dim FS As New IO.FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim BR As New IO.BinaryReader(FS)
        BR.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
        Dim Bytes() As Byte = BR.ReadBytes(Length)
        BR.Close()
        Return Compute(Bytes)
    End Function
End Class
End Namespace
