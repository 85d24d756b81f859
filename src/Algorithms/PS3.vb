Namespace Algorithms

''' <summary>
''' <para>Byte order helpers for the 32-bit hashers, whose results are big-endian</para>
''' </summary>
Public Class PS3

    ''' <summary>
    ''' The four bytes of the value in the host's byte order.
    ''' </summary>
    ''' <param name="Value">The value</param>
    Public Shared Function IntToByte4(ByVal Value As UInt32) As Byte()

        Return BitConverter.GetBytes(Value)

    End Function

    ''' <summary>
    ''' Puts host-order bytes into big-endian order in place; on a big-endian host they stay.
    ''' </summary>
    ''' <param name="Bytes">The bytes</param>
    Public Shared Sub FixEndian(ByVal Bytes As Byte())

        If BitConverter.IsLittleEndian Then Array.Reverse(Bytes)

    End Sub

End Class

End Namespace
