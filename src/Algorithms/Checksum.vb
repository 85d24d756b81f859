' Computes small checksums and hashes of byte data: an 8-bit XOR, 16-bit BSD and SYSV sums, a
' 32-bit Super Fast Hash, and size hashes built only from the input's length. Every class offers
' the same six Compute overloads. The offset and length overloads for arrays, streams and files
' first copy that slice into a new array, and the plain stream and file overloads read the whole
' content. Each overload then passes its bytes to the array overload that holds the algorithm.
' Multi-byte results come from BitConverter and are then reversed, so on little-endian hosts the
' most significant byte comes first; no class keeps state between calls.
Imports System.IO
Imports System.Security.Cryptography

Namespace Algorithms

#Region "Shortsums"

#Region "XOR"
    ''' <summary>
    ''' 8-bit XOR (exclusive-or) checksum algorithm
    ''' </summary>
    Public Class XOR_8
#Region "Compute"
        ''' <summary>
        ''' XORs every byte into an accumulator that starts at 0, so byte order does not matter and
        ''' an empty array yields 0. Example: {&amp;H12, &amp;H34} gives &amp;H12 Xor &amp;H34 =
        ''' &amp;H26, and any byte that appears twice cancels itself out.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte()) As Byte
            Dim xor_value As Byte

            For Each xor_byte As Byte In Bytes
                xor_value = xor_value Xor xor_byte  ' XOR Checksum
            Next

            Return xor_value
        End Function
        ''' <summary>
        ''' Wraps the caller's array in a MemoryStream only to cut out a slice, with the offset
        ''' counted from the start of the array. ReadBytes returns fewer than Length bytes when the
        ''' slice runs past the end, so a 10-byte array with offset 8 and length 5 checksums just
        ''' its last 2 bytes. An offset past the end gives the result for an empty array, and a
        ''' negative offset or length throws.
        ''' </summary>
        Public Function Compute(ByVal Bytes As Byte(), ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Rewinds to position 0 before reading, so the stream must be seekable and its current
        ''' position is ignored. CInt throws OverflowException for streams longer than
        ''' Integer.MaxValue bytes. Closing the BinaryReader also closes the caller's stream, so the
        ''' stream cannot be read again after this call.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream) As Byte
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Offset is measured from the start of the stream, not from its current position, and a
        ''' read that reaches the end yields a shorter slice; the caller's stream is closed
        ''' afterwards through the reader.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Loads the whole file into memory before checksumming, so memory use grows with the file
        ''' size.
        ''' </summary>
        Public Function Compute(ByVal File As String) As Byte
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Opens the file read-only while still letting other readers open it, and reads only the
        ''' requested slice, shortened at end of file. The FileStream is released when the reader is
        ''' closed.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
#End Region
#Region "Sum BSD / SYSV"
    ''' <summary>
    ''' BSD checksum algorithm
    ''' </summary>
    Public Class SUM_BSD
#Region "Compute"
        ''' <summary>
        ''' Keeps a 16-bit running value: before each byte is added, the value is rotated right by
        ''' one bit within 16 bits, then the byte is added and the result cut back to 16 bits. Empty
        ''' input gives {0, 0}. Example for {&amp;H01, &amp;H02}: the first byte turns 0 into 1; for
        ''' the second, 1 rotates to &amp;H8000 and adding 2 gives &amp;H8002, returned as
        ''' {&amp;H80, &amp;H02} on little-endian hosts.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte()
            Dim checksum As UInt32
            Dim b, sh As UInt32

            checksum = 0UI

            For Each c As Byte In bytes
                ' The value entering each step is always below &H10000, which is why the bit
                ' shifted out at the bottom goes back in at bit 15, making this a 16-bit rotation
                ' rather than a 32-bit one.
                b = checksum
                ' Rotate right by 1:
                sh = (b >> 1) + ((b And 1UI) << 15)
                ' Add another bit-limited byte:
                sh = sh + c
                ' Cut off potential overflow:
                sh = sh And UShort.MaxValue

                ' Copy value to checksum:
                checksum = sh
            Next

            ' CUShort cannot overflow because the mask in the loop keeps the value within 16 bits.
            ' Reassigning the parameter builds a new array and leaves the caller's array
            ' unchanged.
            bytes = BitConverter.GetBytes(CUShort(checksum))
            Array.Reverse(bytes)
            Return bytes
        End Function
        ''' <summary>
        ''' The slice is copied out of a MemoryStream view of the array, shortened if it runs past
        ''' the end, and then summed by the array overload.
        ''' </summary>
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Reads from position 0 whatever the current position is, and closes the caller's stream
        ''' when done.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Seeks to an absolute offset before reading, so two calls with the same arguments read
        ''' the same bytes.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Opens with FileShare.Read, so the file can be checksummed while other readers have it
        ''' open.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' SYSV checksum algorithm
    ''' </summary>
    Public Class SUM_SYSV
#Region "Compute"
        ''' <summary>
        ''' Adds every byte into a running sum and keeps only its low 16 bits, which equals the
        ''' plain byte sum modulo 65536. Empty input gives {0, 0}. Example: {&amp;HFF, &amp;H03}
        ''' sums to &amp;H102, returned as {&amp;H01, &amp;H02} on little-endian hosts; 258 bytes of
        ''' &amp;HFF sum to 65790, which wraps to 254.
        ''' </summary>
        Public Function Compute(ByVal Bytes() As Byte) As Byte()
            Dim checksum = 0

            For Each checksum_byte As Byte In Bytes
                checksum += checksum_byte
                ' Masking inside the loop keeps the sum below &H10000 at every step, so the
                ' CUShort conversion after the loop never overflows, however long the input is.
                checksum = checksum And UShort.MaxValue
            Next

            ' The returned array is always two bytes long, with the high byte first after the
            ' reverse on little-endian hosts.
            Bytes = BitConverter.GetBytes(CUShort(checksum))
            Array.Resize(Bytes, 2)
            Array.Reverse(Bytes)
            Return Bytes
        End Function
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' The stream must be seekable and no longer than Integer.MaxValue bytes, and it is closed
        ''' through the reader afterwards.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' A slice that runs past the end of the stream is summed over only the bytes actually
        ''' read.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Only the slice is read from disk; the file handle is released when the reader is closed.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
#End Region

#End Region

#Region "Longsums"
#Region "Super Fast Hash"
    ''' <summary>
    ''' Super Fast Hash 32-bit checksum algorithm
    ''' </summary>
    Public Class SUPER_FAST_HASH
#Region "Compute"
        ''' <summary>
        ''' Mixes the input in 4-byte blocks, each split into two 16-bit halves, then folds in the 1
        ''' to 3 leftover bytes and finishes with six shift-and-add or shift-and-xor steps over the
        ''' 32-bit value. The hash is seeded with the input length. Every addition is done in ULong
        ''' and masked back to 32 bits, because Visual Basic raises OverflowException on UInteger
        ''' overflow unless overflow checks are turned off; shifts simply drop the high bits.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte()
            Dim hash As UInteger
            Dim length = bytes.Length
            Dim remaining As Integer
            Dim index As Integer

            ' Empty input returns a one-element array holding 0 (Zero(0) declares upper bound 0),
            ' so callers get 1 byte here instead of the 4 bytes that every other input yields.
            If length = 0 Then
                Dim Zero(0) As Byte
                Return Zero
            End If

            ' Seeds with the byte count, then splits it into whole 4-byte blocks and a remainder.
            ' For 11 bytes, remaining = 11 And 3 = 3 and length becomes 11 >> 2 = 2, so the loop
            ' covers bytes 0 to 7 and the Select handles bytes 8 to 10.
            hash = length
            remaining = length And 3
            length >>= 2
            index = 0

            While length > 0
                ' ToUInt16 reads the block's first two bytes in host byte order, so results match
                ' across machines only when they share endianness.
                hash = CUInt((CULng(hash) + BitConverter.ToUInt16(bytes, index)) And UInt32.MaxValue)
                ' The second half is widened to UInteger before the shift by 11, so its bits land
                ' in positions 11 to 26 instead of being lost in a 16-bit type.
                Dim tmp As UInteger = (CUInt(BitConverter.ToUInt16(bytes, index + 2)) << 11) Xor hash
                ' Shifting by 16 moves the running value into the upper half before it is combined
                ' with tmp, which still holds the unshifted value; bits pushed above bit 31 are
                ' dropped, which does not raise an overflow.
                hash = (hash << 16) Xor tmp
                hash = CUInt((CULng(hash) + (hash >> 11)) And UInt32.MaxValue)
                ' index advances by 4 per block while length counts the remaining blocks down to
                ' 0.
                index += 4
                length -= 1
            End While

            ' index now points just past the last whole block, and each case reads exactly the
            ' leftover count, so no read goes past the end of the array.
            Select Case remaining
                ' With three leftovers, the first two are added as a 16-bit value. The third byte
                ' is widened to UInteger so the shift by 18 keeps its bits, and is xored in at
                ' bits 18 to 25.
                Case 3
                    hash = CUInt((CULng(hash) + BitConverter.ToUInt16(bytes, index)) And UInt32.MaxValue)
                    hash = hash Xor hash << 16
                    hash = hash Xor CUInt(bytes(index + 2)) << 18
                    hash = CUInt((CULng(hash) + (hash >> 11)) And UInt32.MaxValue)
                ' Two leftovers are read together as one 16-bit value in host byte order, like a
                ' block half.
                Case 2
                    hash = CUInt((CULng(hash) + BitConverter.ToUInt16(bytes, index)) And UInt32.MaxValue)
                    hash = hash Xor hash << 11
                    hash = CUInt((CULng(hash) + (hash >> 17)) And UInt32.MaxValue)
                ' A single leftover byte is added on its own, so this case does not depend on host
                ' byte order.
                Case 1
                    hash = CUInt((CULng(hash) + bytes(index)) And UInt32.MaxValue)
                    hash = hash Xor hash << 10
                    hash = CUInt((CULng(hash) + (hash >> 1)) And UInt32.MaxValue)
            End Select

            ' This final mixing runs for every non-empty input, including lengths that are a
            ' multiple of 4 where the Select does nothing.
            hash = hash Xor hash << 3
            hash = CUInt((CULng(hash) + (hash >> 5)) And UInt32.MaxValue)
            hash = hash Xor hash << 4
            hash = CUInt((CULng(hash) + (hash >> 17)) And UInt32.MaxValue)
            hash = hash Xor hash << 25
            hash = CUInt((CULng(hash) + (hash >> 6)) And UInt32.MaxValue)

            ' Returns 4 bytes, most significant first after the reverse on little-endian hosts;
            ' only the parameter is reassigned, so the caller's array is unchanged.
            bytes = BitConverter.GetBytes(hash)
            Array.Reverse(bytes)
            Return bytes
        End Function
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' A slice cut short by the end of the stream is hashed with its shorter length as the
        ''' seed.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Only the slice is read from disk; the file handle is released when the reader is closed.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
#End Region
#End Region

#Region "Bytesums"
#Region "Size Hash"
    ''' <summary>
    ''' Size Hash 8-bit checksum algorithm
    ''' </summary>
    Public Class SIZE_HASH_8
#Region "Compute"
        ''' <summary>
        ''' Ignores the contents and returns only the byte count modulo 256, so any two inputs whose
        ''' lengths are equal or differ by a multiple of 256 get the same value. Example: a 300-byte
        ''' array gives 300 And &amp;HFF = 44, and an empty array gives 0.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte
            Dim hash As Byte = 0

            ' add length (truncate to 8 bits)
            hash += bytes.Length And &HFF ' to 8 bits

            Return hash
        End Function
        ''' <summary>
        ''' The result is the length of the slice actually read, not the Length argument: a 10-byte
        ''' array with offset 8 and length 5 gives 2.
        ''' </summary>
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' Gives Stream.Length modulo 256, yet the stream is still read in full and then closed.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream) As Byte
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' The whole file is loaded into memory just to learn its length.
        ''' </summary>
        Public Function Compute(ByVal File As String) As Byte
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Size Hash 16-bit checksum algorithm
    ''' </summary>
    Public Class SIZE_HASH_16
#Region "Compute"
        ''' <summary>
        ''' Returns the byte count modulo 65536 as two bytes; the masked count is at most &amp;HFFFF
        ''' and hash starts at 0, so the addition cannot overflow. Example: 70000 bytes gives 70000
        ''' - 65536 = 4464 = &amp;H1170, returned as {&amp;H11, &amp;H70} on little-endian hosts.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte()
            Dim hash As UInt16 = 0

            ' add length (truncate to 16 bits)
            hash += bytes.Length And &HFFFFUS ' to 16 bits

            bytes = BitConverter.GetBytes(hash)
            Array.Reverse(bytes)
            Return bytes
        End Function
        ''' <summary>
        ''' Slice overloads hash the number of bytes actually read, which is shorter than Length
        ''' when the slice runs past the end.
        ''' </summary>
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Size Hash 32-bit checksum algorithm
    ''' </summary>
    Public Class SIZE_HASH_32
#Region "Compute"
        ''' <summary>
        ''' Array lengths are never negative and never above Integer.MaxValue, so the 32-bit mask
        ''' leaves the count unchanged and the result is just the length as four bytes. Example:
        ''' 1000 bytes gives &amp;H000003E8, returned as {&amp;H00, &amp;H00, &amp;H03, &amp;HE8} on
        ''' little-endian hosts.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte()
            Dim hash As UInt32 = 0

            ' add length (truncate to 32 bits)
            hash += bytes.Length And &HFFFFFFFFUL ' to 32 bits

            bytes = BitConverter.GetBytes(hash)
            Array.Reverse(bytes)
            Return bytes
        End Function
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        ''' <summary>
        ''' A stream longer than Integer.MaxValue bytes throws OverflowException at CInt before any
        ''' length is hashed.
        ''' </summary>
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Size Hash 64-bit checksum algorithm
    ''' </summary>
    Public Class SIZE_HASH_64
#Region "Compute"
        ''' <summary>
        ''' By operator precedence the line groups as (hash + bytes.Length) And mask, and the mask
        ''' has all 64 bits set, so the result is the length as eight bytes, most significant first
        ''' on little-endian hosts. Example: 5 bytes gives {0, 0, 0, 0, 0, 0, 0, 5}.
        ''' </summary>
        Public Function Compute(ByVal bytes() As Byte) As Byte()
            Dim hash As UInt64 = 0

            ' add length (truncate to 64 bits)
            hash = hash + bytes.Length And &HFFFFFFFFFFFFFFFF ' to 64 bits

            bytes = BitConverter.GetBytes(hash)
            Array.Reverse(bytes)
            Return bytes
        End Function
        Public Function Compute(ByVal Bytes() As Byte, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, stream As MemoryStream, br As BinaryReader

            stream = New MemoryStream(Bytes)
            br = New BinaryReader(stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()
            stream.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            data = br.ReadBytes(CInt(Stream.Length))

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal Stream As Stream, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader

            br = New BinaryReader(Stream)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
        Public Function Compute(ByVal File As String) As Byte()
            Dim data() As Byte

            data = My.Computer.FileSystem.ReadAllBytes(File)

            Return Compute(data)
        End Function
        ''' <summary>
        ''' As in every class here, only the slice's actual length reaches the array overload.
        ''' </summary>
        Public Function Compute(ByVal File As String, ByVal Offset As Long, ByVal Length As Integer) As Byte()
            Dim data() As Byte, br As BinaryReader, fs As FileStream

            fs = New FileStream(File, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fs)

            br.BaseStream.Seek(Offset, SeekOrigin.Begin)
            data = br.ReadBytes(Length)

            br.Close()

            Return Compute(data)
        End Function
#End Region
    End Class
#End Region
#End Region

End Namespace
