' Stand-in for the outside PackageIO library: endian-aware readers and writers on a file, with
' only the members that Form1 calls.
Imports System.IO

Namespace PackageIO

    Public Enum Endian
        Little
        Big
    End Enum

    ''' <summary>
    ''' The file and byte order that Reader, Writer and IO share.
    ''' </summary>
    Public MustInherit Class EndianStream

        Protected ReadOnly Stream As FileStream
        Protected ReadOnly Order As Endian

        Protected Sub New(ByVal Path As String, ByVal Order As Endian, ByVal Position As Long, ByVal Mode As FileMode, ByVal Access As FileAccess, ByVal Share As FileShare)
            Stream = New FileStream(Path, Mode, Access, Share)
            Me.Order = Order
            Stream.Position = Position
        End Sub

        Public Property Position As Long
            Get
                Return Stream.Position
            End Get
            Set(ByVal value As Long)
                Stream.Position = value
            End Set
        End Property

        ''' <summary>
        ''' Writes host-order bytes of a number in this stream's byte order.
        ''' </summary>
        Protected Sub WriteNumber(ByVal Bytes As Byte())
            If BitConverter.IsLittleEndian <> (Order = Endian.Little) Then Array.Reverse(Bytes)
            WriteBytes(Bytes)
        End Sub

        Protected Sub WriteBytes(ByVal Bytes As Byte())
            Stream.Write(Bytes, 0, Bytes.Length)
        End Sub

        Protected Function ReadBytes(ByVal Count As Integer) As Byte()
            Return New BinaryReader(Stream).ReadBytes(Count)
        End Function

        ''' <summary>
        ''' Either form keeps what was written and releases the file.
        ''' </summary>
        Public Sub Close(ByVal Flush As Boolean, ByVal Release As Boolean)
            Stream.Dispose()
        End Sub

    End Class

    Public Class Reader
        Inherits EndianStream

        Public Sub New(ByVal Path As String, ByVal Order As Endian, ByVal Position As Long, ByVal Access As FileAccess, ByVal Share As FileShare)
            MyBase.New(Path, Order, Position, FileMode.Open, Access, Share)
        End Sub

        ''' <summary>
        ''' The next Count bytes in file order as upper-case hex, without separators.
        ''' </summary>
        Public Function ReadHexString(ByVal Count As Integer) As String
            Return BitConverter.ToString(ReadBytes(Count)).Replace("-", "")
        End Function

    End Class

    Public Class Writer
        Inherits EndianStream

        Public Sub New(ByVal Path As String, ByVal Order As Endian, ByVal Position As Long, ByVal Mode As FileMode, ByVal Access As FileAccess, ByVal Share As FileShare)
            MyBase.New(Path, Order, Position, Mode, Access, Share)
        End Sub

        Public Sub Write(ByVal Value As Integer)
            WriteNumber(BitConverter.GetBytes(Value))
        End Sub

        Public Sub Write(ByVal Value As Byte)
            WriteBytes(New Byte() {Value})
        End Sub

        ''' <summary>
        ''' Writes the bytes that the hex text spells, two digits a byte, in order.
        ''' </summary>
        Public Sub WriteHexString(ByVal Hex As String)
            Dim Bytes(Hex.Length \ 2 - 1) As Byte
            For Index As Integer = 0 To Bytes.Length - 1
                Bytes(Index) = Convert.ToByte(Hex.Substring(Index * 2, 2), 16)
            Next
            WriteBytes(Bytes)
        End Sub

    End Class

    Public Class IO
        Inherits EndianStream

        Public Sub New(ByVal Path As String, ByVal Order As Endian, ByVal Position As Long, ByVal Mode As FileMode, ByVal Access As FileAccess, ByVal Share As FileShare)
            MyBase.New(Path, Order, Position, Mode, Access, Share)
        End Sub

        ''' <summary>
        ''' The bytes from Position to the end.
        ''' </summary>
        Public Function ReadAllBytes() As Byte()
            Return ReadBytes(CInt(Stream.Length - Stream.Position))
        End Function

        Public Sub WriteUInt32(ByVal Value As UInt32)
            WriteNumber(BitConverter.GetBytes(Value))
        End Sub

    End Class

End Namespace
