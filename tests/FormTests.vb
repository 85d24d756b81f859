Imports Earth_Defense_Force_2025_Online_Mode_Editor

Public Class FormTests

    Private Shared Function Find(ByVal Form As Form, ByVal Name As String) As Control
        Return Form.Controls.Find(Name, True)(0)
    End Function

    Private Shared Function NewSave() As String
        Dim Path As String = IO.Path.GetTempFileName()
        Dim Bytes(6143) As Byte
        For Index As Integer = 0 To Bytes.Length - 1
            Bytes(Index) = CByte(Index Mod 251)
        Next
        IO.File.WriteAllBytes(Path, Bytes)
        Return Path
    End Function

    <Fact>
    Public Sub SaveWritesPatchesAndChecksum()
        Dim Path As String = NewSave()
        Using Form As New Form1()
            Find(Form, "LimitLabel").Text = "Enabled"
            Find(Form, "MissionsLabel").Text = "Enabled"
            Dim Hex As String = Find(Form, "MissionsHexTextBox").Text
            Form.WriteFile(Path)
            Form.WriteChecksum(Path)
            Form.ReadChecksum(Path)

            Dim Bytes As Byte() = IO.File.ReadAllBytes(Path)
            Assert.Equal(New Byte(7) {}, Bytes.Skip(5348).Take(8).ToArray())
            Assert.Equal(0, Bytes(5909))
            Assert.Equal(Hex, BitConverter.ToString(Bytes, 28, Hex.Length \ 2).Replace("-", ""))
            Dim Crc As UInt32 = New Algorithms.CRC_32().Compute(Bytes.Skip(20).ToArray())
            Dim Stored As String = BitConverter.ToString(Bytes, 16, 4).Replace("-", "")
            Assert.Equal(Crc.ToString("X8"), Stored)
            Assert.Equal(Stored, Find(Form, "ChecksumValueLabel").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DisabledLimitWritesOneLittleEndianAndKeepsByte5909()
        Dim Path As String = NewSave()
        Using Form As New Form1()
            Find(Form, "LimitLabel").Text = "Disabled"
            Form.WriteFile(Path)

            Dim Bytes As Byte() = IO.File.ReadAllBytes(Path)
            Assert.Equal(New Byte() {1, 0, 0, 0, 1, 0, 0, 0}, Bytes.Skip(5348).Take(8).ToArray())
            Assert.Equal(CByte(5909 Mod 251), Bytes(5909))
            Assert.Equal(CByte(28), Bytes(28))
        End Using
    End Sub

End Class
