' Wraps the framework's SHA-384 and SHA-512 implementations (crypto service provider, CNG and
' managed variants) behind Compute overloads like those of the checksum classes, except that the
' stream overloads accept only a MemoryStream. Each object creates one hasher in its constructor,
' and every overload hashes through it, returning 48 bytes for SHA-384 and 64 for SHA-512. Array
' input goes straight to ComputeHash, while stream and file input is first copied into a byte
' array, either whole or as an offset and length slice. The six classes differ only in the type of
' that hasher.
Imports System.IO
Imports System.Security.Cryptography

Namespace Algorithms

#Region "SHA-384"
    ''' <summary>
    ''' SHA-384 hash algorithm (crypto service provider)
    ''' </summary>
    Public Class SHA_384
        ''' <summary>
        ''' Created once per object and shared by all its Compute overloads; ComputeHash starts a
        ''' fresh digest on each call, so results do not depend on earlier calls.
        ''' </summary>
        Private hasher As SHA384CryptoServiceProvider

        Public Sub New()
            hasher = New SHA384CryptoServiceProvider()
        End Sub

#Region "Compute"
        ''' <summary>
        ''' Hashes the whole array; an empty array still yields the 48-byte SHA-384 digest of the
        ''' empty message.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        ''' <summary>
        ''' The slice goes straight to ComputeHash, which throws ArgumentException when Offset +
        ''' Length runs past the array instead of shortening the slice. CInt also throws
        ''' OverflowException for offsets above Integer.MaxValue.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        ''' <summary>
        ''' The MemoryStream is rewound to 0, read in full and then closed through the reader, so
        ''' the caller cannot use it afterwards.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' Near the end of the stream ReadBytes returns fewer bytes and only those are hashed,
        ''' unlike the array overload, which throws for the same slice.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' Reads the whole file into memory before hashing.
        ''' </summary>
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' The FileStream has no variable of its own, so closing the BinaryReader is what releases
        ''' the file handle.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' SHA-384 hash algorithm (CNG)
    ''' </summary>
    Public Class SHA_384_Cng
        ''' <summary>
        ''' Same wrapper with the CNG implementation; for the same input it yields the same 48-byte
        ''' digest as the other SHA-384 classes.
        ''' </summary>
        Private hasher As SHA384Cng

        Public Sub New()
            hasher = New SHA384Cng()
        End Sub

#Region "Compute"
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        ''' <summary>
        ''' An out-of-range slice throws here rather than being shortened.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' Reads from an absolute offset and closes the caller's stream when done.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' The file is released only through the reader's Close.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' SHA-384 hash algorithm (managed)
    ''' </summary>
    Public Class SHA_384_Managed
        ''' <summary>
        ''' Managed implementation of the same digest; its overloads behave like those of the other
        ''' SHA-384 classes.
        ''' </summary>
        Private hasher As SHA384Managed

        Public Sub New()
            hasher = New SHA384Managed()
        End Sub

#Region "Compute"
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' A slice past the stream's end is shortened before hashing.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
#End Region

#Region "SHA-512"
    ''' <summary>
    ''' SHA-512 hash algorithm (crypto service provider)
    ''' </summary>
    Public Class SHA_512
        ''' <summary>
        ''' The SHA-512 classes repeat the SHA-384 ones with a 64-byte digest.
        ''' </summary>
        Private hasher As SHA512CryptoServiceProvider

        Public Sub New()
            hasher = New SHA512CryptoServiceProvider()
        End Sub

#Region "Compute"
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        ''' <summary>
        ''' Offsets above Integer.MaxValue throw OverflowException at CInt, and a slice beyond the
        ''' array throws ArgumentException from ComputeHash.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' Offset counts from the start of the MemoryStream, not from its current position.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' SHA-512 hash algorithm (CNG)
    ''' </summary>
    Public Class SHA_512_Cng
        ''' <summary>
        ''' CNG implementation of SHA-512, producing the same 64-byte digest as the other SHA-512
        ''' classes.
        ''' </summary>
        Private hasher As SHA512Cng

        Public Sub New()
            hasher = New SHA512Cng()
        End Sub

#Region "Compute"
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        ''' <summary>
        ''' Same slice rules as the other wrappers: a slice outside the array throws.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' SHA-512 hash algorithm (managed)
    ''' </summary>
    Public Class SHA_512_Managed
        ''' <summary>
        ''' Managed implementation of SHA-512, shared by every overload of this object.
        ''' </summary>
        Private hasher As SHA512Managed

        Public Sub New()
            hasher = New SHA512Managed()
        End Sub

#Region "Compute"
        Public Function Compute(ByVal Bytes As Byte()) As Byte()
            Return hasher.ComputeHash(Bytes)
        End Function
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Return hasher.ComputeHash(Bytes, CInt(Offset), Length)
        End Function
        ''' <summary>
        ''' The caller's MemoryStream is closed once its full content has been read.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' A slice that reaches the end of the stream is hashed over only the bytes actually read.
        ''' </summary>
        Public Function Compute(ByVal Stream As MemoryStream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' The whole file is loaded into memory first.
        ''' </summary>
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return hasher.ComputeHash(data)
        End Function
        ''' <summary>
        ''' The file is opened read-only and released when the reader is closed; a slice past end of
        ''' file is shortened before hashing.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(New FileStream(File, FileMode.Open, FileAccess.Read))

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return hasher.ComputeHash(data)
        End Function
#End Region
    End Class
#End Region

End Namespace
