''' <summary>The black-and-white terminals' jobs, through the forms the start opens with "bw".</summary>
Public Class BWTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub UploadWritesTickedEmployeesAs28ByteRecords()
        Dim data() As Byte = UploadOnlyBob("bw", "Upload Succesfully")
        Assert.Equal(28, data.Length)
        Assert.Equal(2, BitConverter.ToUInt16(data, 0))
        Assert.Equal("22", Encoding.Default.GetString(data, 3, 5).TrimEnd(ControlChars.NullChar))
        Assert.Equal("Bob", Encoding.Default.GetString(data, 8, 8).TrimEnd(ControlChars.NullChar))
        Assert.Equal(1, data(21))
        Assert.Equal(2UI, BitConverter.ToUInt32(data, 24))
    End Sub

    <Fact>
    Public Sub DownloadReadsUploadedUsersAndSavesThemToCombo()
        Dim file As String = NewFile("user.dat")
        Dim frm As Form = DownloadedUpload("bw", "bw download", file)
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"1", "2"}, Column(grid, 0))
        Assert.Equal({"Alice", "Bob"}, Column(grid, 1))
        Assert.Equal({"11", "22"}, Column(grid, 5))

        ' Bob, ticked alone, is updated; read again, Alice is inserted.
        SaveTicked(frm, 1)
        Assert.Equal({"1 Alice 11 1 0", "2 Bob 22 0 1"}, Rows("select rollno,empname,password,del,status from combo where rollno<3 order by rollno,del desc"))
        Assert.Empty(Answering(Sub() Handle(frm, "btDown_Click"), file))
        SaveTicked(frm, 0)
        Assert.Equal({"1 Alice 11 1 0", "1 Alice 11 0 1", "2 Bob 22 0 1"}, Rows("select rollno,empname,password,del,status from combo where rollno<3 order by rollno,del desc"))
        frm.Dispose()
    End Sub

End Class
