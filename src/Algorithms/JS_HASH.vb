Namespace Algorithms

''' <summary>
''' <para>Justin Sobel Hash | 32-Bit Unsigned Integer</para>
''' </summary>
Public Class JS_HASH

    ''' <summary>
    ''' Justin Sobel Hash | 32-Bit Unsigned Integer
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="bytes">The data</param>
    Public Function Compute(ByVal bytes As Byte()) As Byte()

        ' Starting value that every byte is folded into. Unlike the shift-add hashers, leading
        ' zero bytes still change the result.
        Dim Hash As UInt32 = 1315423911
        For Each b As Byte In bytes
            ' Each step xors the hash with (hash shifted left 5, plus the byte, plus hash shifted
            ' right 2). The shifts on UInt32 drop bits rather than overflow, and the masked ULong
            ' sum wraps the addition to 32 bits.
            Hash = Hash Xor CUInt((CULng(Hash << 5) + b + (Hash >> 2)) And UInt32.MaxValue)
        Next

        ' The result is always four bytes in big-endian order.
        bytes = PS3.IntToByte4(Hash)
        PS3.FixEndian(bytes)

        Return bytes

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Bytes">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()

        Return Compute(New IO.MemoryStream(Bytes), Offset, Length)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Stream">The data</param>
    Public Function Compute(ByVal Stream As IO.Stream) As Byte()

        Dim Reader As IO.BinaryReader = New IO.BinaryReader(Stream)
        ' Hashing always starts at position 0, whatever the stream's current position.
        Reader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim Bytes As Byte() = Reader.ReadBytes(Stream.Length)
        ' Closing the reader also closes the caller's stream.
        Reader.Close()

        Return Compute(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Stream">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal Stream As IO.Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()

        Dim Reader As IO.BinaryReader = New IO.BinaryReader(Stream)
        Reader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
        ' A range that runs past the end is hashed short, without an error.
        Dim Bytes As Byte() = Reader.ReadBytes(Length)
        Reader.Close()

        Return Compute(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    Public Function Compute(ByVal File As String) As Byte()

        ' File is a path, and the whole file is read into memory.
        Return Compute(IO.File.ReadAllBytes(File))

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()

        Return Compute(New IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read), Offset, Length)

    End Function

End Class

End Namespace
