Namespace Algorithms

''' <summary>
''' <para>General Hash Function | 32-Bit Unsigned Integer | Kernighan &amp; Ritchie | 3</para>
''' </summary>
Public Class ShiftAddHasher3

    ''' <summary>
    ''' General Hash Function | 32-Bit Unsigned Integer | Kernighan &amp; Ritchie | 3
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="bytes">The data</param>
    Public Function Compute(ByVal bytes As Byte()) As Byte()

        ' Because the hash starts at zero, leading zero bytes don't change it: {0, 1} and {1} both
        ' give 1.
        Dim Hash As UInt32 = 0
        Dim HashD As UInt32
        For Each b As Byte In bytes
            HashD = Hash
            ' Shifting left by 3 and adding the old value multiplies by 9, and then the byte is
            ' added. For example, {1, 2} gives 0*9+1 = 1, then 1*9+2 = 11. The shift drops high
            ' bits by itself, and the masked ULong sum wraps to 32 bits without raising an
            ' overflow error.
            Hash = CUInt((CULng(HashD << 3) + HashD + b) And UInt32.MaxValue)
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
