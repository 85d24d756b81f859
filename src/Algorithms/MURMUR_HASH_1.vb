' Computes a MurmurHash-style 32-bit hash and returns it as 4 bytes. The byte-array Compute starts
' from the seed and the input length, mixes the input 4 bytes at a time, folds in any 1 to 3
' trailing bytes, then runs a final mix. PS3.IntToByte4 and PS3.FixEndian turn the result into the
' returned bytes. Every other overload reads bytes from an array slice, stream or file and passes
' them on with the default seed of 0.
Namespace Algorithms

''' <summary>
''' <para>MurmurHash | 32-Bit Unsigned Integer</para>
''' <para>Source: http://www.codeproject.com/Articles/29178/MurmurHash-Hash-Function-Miscalculation-Problem</para>
''' </summary>
Public Class MURMUR_HASH_1

    ''' <summary>
    ''' MurmurHash | 32-Bit Unsigned Integer
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="bytes">The data</param>
    Public Function Compute(ByVal bytes As Byte(), Optional ByVal seed As UInt32 = 0) As Byte()

        Dim Length As Integer = bytes.Length
        Const Code As UInt32 = &HC6A4A793UI
        Const Bits As Integer = 16
        ' Seeds the hash with seed Xor (length × Code), keeping the low 32 bits; with seed 0 and
        ' one input byte this gives &HC6A4A793.
        Dim Hash As UInt32 = CUInt((seed Xor Length * Code) And UInt32.MaxValue)

        Dim Index As Integer = 0
        While Length >= 4
            ' Builds a little-endian word, so bytes 01 02 03 04 give &H04030201.
            Dim v As Integer = CType(bytes(Index + 0) And &HFF, Integer)
            v = v Or (CType(bytes(Index + 1) And &HFF, Integer) << 8)
            v = v Or (CType(bytes(Index + 2) And &HFF, Integer) << 16)
            v = v Or (CType(bytes(Index + 3) And &HFF, Integer) << 24)
            Hash = CUInt((Hash + v) And UInt32.MaxValue)
            ' Widening to ULong lets the product exceed 32 bits without overflow; the mask then
            ' keeps it modulo 2^32.
            Hash = CUInt((CULng(Hash) * Code) And UInt32.MaxValue)
            Hash = Hash Xor Hash >> Bits
            Index += 4
            Length -= 4
        End While

        ' Length is now 0 to 3, and these checks fall through. Three leftover bytes add the bytes
        ' at +2, +1 and +0, two add +1 and +0, and one adds only +0.
        If Length = 3 Then Hash = CUInt((CULng(Hash) + (CUInt(bytes(Index + 2)) << 16)) And UInt32.MaxValue)
        If Length >= 2 Then Hash = CUInt((CULng(Hash) + (CUInt(bytes(Index + 1)) << 8)) And UInt32.MaxValue)
        If Length >= 1 Then
            Hash = CUInt((CULng(Hash) + bytes(Index + 0)) And UInt32.MaxValue)
            Hash = CUInt((CULng(Hash) * Code) And UInt32.MaxValue)
            Hash = Hash Xor Hash >> Bits
        End If

        ' This final mix runs even for empty input, where the hash is still just the seed.
        Hash = CUInt((CULng(Hash) * Code) And UInt32.MaxValue)
        Hash = Hash Xor Hash >> 10
        Hash = CUInt((CULng(Hash) * Code) And UInt32.MaxValue)
        Hash = Hash Xor Hash >> 17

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

        ' Wraps the array so the stream overload does the seeking and reading.
        Return Compute(New IO.MemoryStream(Bytes), Offset, Length)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Stream">The data</param>
    Public Function Compute(ByVal Stream As IO.Stream) As Byte()

        Dim Reader As IO.BinaryReader = New IO.BinaryReader(Stream)
        ' Reading always starts from position 0, whatever the stream's current position. Closing
        ' the reader also closes the caller's stream.
        Reader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim Bytes As Byte() = Reader.ReadBytes(Stream.Length)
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
        ' ReadBytes returns fewer bytes if the stream ends early, and only those bytes are hashed.
        Dim Bytes As Byte() = Reader.ReadBytes(Length)
        Reader.Close()

        Return Compute(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    Public Function Compute(ByVal File As String) As Byte()

        Return Compute(IO.File.ReadAllBytes(File))

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()

        ' The stream overload closes this FileStream when it closes its reader.
        Return Compute(New IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read), Offset, Length)

    End Function

End Class

End Namespace
