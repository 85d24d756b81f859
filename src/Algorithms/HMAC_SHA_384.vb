Namespace Algorithms

''' <summary>
''' <para>Hash-based Message Authentication Code | Secure Hash Algorithm 384</para>
''' <para>Source: http://msdn.microsoft.com/en-us/library/system.security.cryptography.hmacsha384(v=vs.90).aspx</para>
''' </summary>
Public Class HMAC_SHA_384

    ''' <summary>
    ''' Cryptography
    ''' </summary>
    Private Cryptography As Security.Cryptography.HMACSHA384

    ''' <summary>
    ''' Hash-based Message Authentication Code | Secure Hash Algorithm 384
    ''' </summary>
    Public Sub New()

        ' The parameterless constructor gives this instance a random key. Two instances produce
        ' different digests for the same data, and no member here exposes the key, so only results
        ' from one instance can be compared.
        Cryptography = New Security.Cryptography.HMACSHA384()

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Bytes">The data</param>
    Public Function Compute(ByVal Bytes As Byte()) As Byte()

        ' The digest is always 48 bytes.
        Return Cryptography.ComputeHash(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Bytes">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()

        ' CInt raises OverflowException for an offset above Integer.MaxValue. ComputeHash rejects
        ' a range that passes the end of the array.
        Return Cryptography.ComputeHash(Bytes, CInt(Offset), Length)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Stream">The data</param>
    Public Function Compute(ByVal Stream As IO.MemoryStream) As Byte()

        ' Only a MemoryStream is accepted here, unlike the 32-bit hashers, which take any Stream.
        Dim Reader As IO.BinaryReader = New IO.BinaryReader(Stream)
        Reader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
        Dim Bytes As Byte() = Reader.ReadBytes(Stream.Length)
        ' Closing the reader also closes the caller's stream.
        Reader.Close()

        Return Cryptography.ComputeHash(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="Stream">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal Stream As IO.MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()

        Dim Reader As IO.BinaryReader = New IO.BinaryReader(Stream)
        Reader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
        ' A range that runs past the end is hashed short, without an error.
        Dim Bytes As Byte() = Reader.ReadBytes(Length)
        Reader.Close()

        Return Cryptography.ComputeHash(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    Public Function Compute(ByVal File As String) As Byte()

        ' File is a path, and the whole file is read into memory.
        Dim Bytes As Byte() = IO.File.ReadAllBytes(File)

        Return Cryptography.ComputeHash(Bytes)

    End Function

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="File">The data</param>
    ''' <param name="Offset">The offset</param>
    ''' <param name="Length">The length</param>
    Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()

        Dim Reader As IO.BinaryReader = New IO.BinaryReader(New IO.FileStream(File, IO.FileMode.Open, IO.FileAccess.Read))
        Reader.BaseStream.Seek(Offset, IO.SeekOrigin.Begin)
        Dim Bytes As Byte() = Reader.ReadBytes(Length)
        ' Closing the reader also closes the file, so it isn't left open after hashing.
        Reader.Close()

        Return Cryptography.ComputeHash(Bytes)

    End Function

End Class

End Namespace
