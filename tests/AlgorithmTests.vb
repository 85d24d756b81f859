Imports Earth_Defense_Force_2025_Online_Mode_Editor.Algorithms

Public Class AlgorithmTests

    Private Shared Function Ascii(ByVal Text As String) As Byte()
        Return Text.Select(Function(c) CByte(AscW(c))).ToArray()
    End Function

    Private Shared Function Hex(ByVal Bytes As Byte()) As String
        Return BitConverter.ToString(Bytes).Replace("-", "")
    End Function

    <Fact>
    Public Sub ShortSumsMatchPublishedValues()
        Assert.Equal("11E60398", Hex(New ADLER_32().Compute(Ascii("Wikipedia"))))
        Assert.Equal("CBF43926", New CRC_32().Compute(Ascii("123456789")).ToString("X8"))
        ' 16843010 bytes of FF add up past 2^32, so the 32-bit sum wraps to FE.
        Assert.Equal("000000FE", Hex(New ADDING().Compute(Enumerable.Repeat(CByte(255), 16843010).ToArray())))
    End Sub

    <Fact>
    Public Sub HashesThroughPS3AreBigEndian()
        Assert.Equal("E40C292C", Hex(New Fnv1aHasher32().Compute(Ascii("a"))))
        Assert.Equal("050C5D7E", Hex(New Fnv1Hasher32().Compute(Ascii("a"))))
        Assert.Equal("64E49844", Hex(New MURMUR_HASH_1().Compute(Ascii("abc"))))
    End Sub

    <Fact>
    Public Sub SuperFastHashWrapsInsteadOfOverflowing()
        ' "Wikipedia" used to throw OverflowException; B333DBFF is SuperFastHash of it,
        ' computed outside this code (second word widened to 32 bits before the shift).
        Assert.Equal("B333DBFF", Hex(New SUPER_FAST_HASH().Compute(Ascii("Wikipedia"))))
    End Sub

    <Fact>
    Public Sub DigestsMatchPublishedValuesInEveryForm()
        Dim Data As Byte() = Ascii("abc")
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", Hex(New Md5Hasher().Compute(Data)))
        Assert.Equal(Hex(New Md5Hasher().Compute(Data)), Hex(New Md5CngHasher().Compute(Data)))
        Dim Sha384 As String = "CB00753F45A35E8BB5A03D699AC65007272C32AB0EDED1631A8B605A43FF5BED8086072BA1E7CC2358BAECA134C825A7"
        Assert.Equal(Sha384, Hex(New SHA_384().Compute(Data)))
        Assert.Equal(Sha384, Hex(New SHA_384_Cng().Compute(Data)))
        Assert.Equal(Sha384, Hex(New SHA_384_Managed().Compute(Data)))
        Dim Sha512 As String = "DDAF35A193617ABACC417349AE20413112E6FA4E89A97EA20A9EEEE64B55D39A2192992A274FC1A836BA3C23A3FEEBBD454D4423643CE80E2A9AC94FA54CA49F"
        Assert.Equal(Sha512, Hex(New SHA_512().Compute(Data)))
        Assert.Equal(Sha512, Hex(New SHA_512_Cng().Compute(Data)))
        Assert.Equal(Sha512, Hex(New SHA_512_Managed().Compute(Data)))
    End Sub

    <Fact>
    Public Sub MacsRepeatWithinOneInstance()
        Dim Data As Byte() = Ascii("abc")
        ' A random key each instance: only the length and one instance's repeat can be checked.
        Dim Macs As Object() = {New HMAC_MD_5(), New HMAC_RIPE_MD_160(), New HMAC_SHA_1(), New HMAC_SHA_256(), New HMAC_SHA_384(), New HMAC_SHA_512(), New MAC_TripleDES()}
        Dim Lengths As Integer() = {16, 20, 20, 32, 48, 64, 8}
        For Index As Integer = 0 To Macs.Length - 1
            Dim First As Byte() = Macs(Index).Compute(Data)
            Assert.Equal(Lengths(Index), First.Length)
            Assert.Equal(First, Macs(Index).Compute(Data))
        Next
    End Sub

End Class
