Namespace Algorithms

''' <summary>
''' <para>Cyclic Redundancy Check | 32-Bit | reflected polynomial EDB88320</para>
''' </summary>
Public Class CRC_32

    ''' <summary>
    ''' Polynomial
    ''' </summary>
    Private Polynomial As UInt32

    ''' <summary>
    ''' Cyclic Redundancy Check | 32-Bit
    ''' </summary>
    Public Sub New()

        Polynomial = &HEDB88320UI

    End Sub

    ''' <summary>
    ''' Computes data
    ''' </summary>
    ''' <param name="bytes">The data</param>
    Public Function Compute(ByVal bytes As Byte()) As UInt32

        ' Initial value and final xor are both FFFFFFFF, so "123456789" gives CBF43926.
        Dim Crc As UInt32 = UInt32.MaxValue
        For Each b As Byte In bytes
            Crc = Crc Xor b
            For Bit As Integer = 1 To 8
                Crc = If((Crc And 1UI) = 1UI, (Crc >> 1) Xor Polynomial, Crc >> 1)
            Next
        Next

        Return Crc Xor UInt32.MaxValue

    End Function

End Class

End Namespace
