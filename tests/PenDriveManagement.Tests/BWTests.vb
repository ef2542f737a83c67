''' <summary>The black-and-white terminals' jobs, through the forms the start opens with "bw".</summary>
Public Class BWTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub UploadWritesTickedEmployeesAs28ByteRecords()
        ' Only Bob is ticked, so the file is exactly one 28-byte record: his rollno 2 at offset 0,
        ' his password at 3 and his name at 8, each null-padded.
        Dim data() As Byte = UploadOnlyBob("bw", "Upload Succesfully")
        Assert.Equal(28, data.Length)
        Assert.Equal(2, BitConverter.ToUInt16(data, 0))
        Assert.Equal("22", Encoding.Default.GetString(data, 3, 5).TrimEnd(ControlChars.NullChar))
        Assert.Equal("Bob", Encoding.Default.GetString(data, 8, 8).TrimEnd(ControlChars.NullChar))
        Assert.Equal(1, data(21))
        Assert.Equal(2UI, BitConverter.ToUInt32(data, 24))
    End Sub

End Class
