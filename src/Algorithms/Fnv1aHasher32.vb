Namespace Algorithms

''' <summary>
''' <para>Fowler–Noll–Vo Hash | 32-Bit | FNV-1a</para>
''' </summary>
Public Class Fnv1aHasher32

    ''' <summary>
    ''' Prime
    ''' </summary>
    Private Prime As UInt32

    ''' <summary>
    ''' Offset basis
    ''' </summary>
    Private OffsetBasis As UInt32

    ''' <summary>
    '''  Fowler–Noll–Vo Hash | 32-Bit | FNV-1a
    ''' </summary>
    Public Sub New()

        ' Standard 32-bit FNV prime and offset basis, the same pair the FNV-1 hasher uses.
        Prime = 16777619UI
        OffsetBasis = 2166136261UI

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="bytes">The data</param>
    Public Function Compute(ByVal bytes As Byte()) As Byte()

        Dim Hash As UInt32 = OffsetBasis
        For Each b As Byte In bytes
            ' FNV-1a xors the byte in before multiplying. Swapping these two lines turns this into
            ' FNV-1 and changes every result.
            Hash = Hash Xor b
            ' Widening to ULong keeps the product inside 64 bits, so the overflow check never
            ' fires. The mask keeps the low 32 bits, which gives multiplication modulo 2^32.
            Hash = CUInt((CULng(Hash) * Prime) And UInt32.MaxValue)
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
        ' Hashing always starts at position 0, so earlier reads on the stream don't change the
        ' result.
        Reader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim Bytes As Byte() = Reader.ReadBytes(Stream.Length)
        ' Closing the reader also closes the caller's stream, so the stream can't be used
        ' afterwards.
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
        ' If Offset plus Length runs past the end, ReadBytes returns only the bytes that are left.
        ' The hash then covers fewer bytes, and no error is raised.
        Dim Bytes As Byte() = Reader.ReadBytes(Length)
        Reader.Close()

        Return Compute(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    Public Function Compute(ByVal File As String) As Byte()

        ' File is a path, not text to hash. The whole file is read into memory.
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
