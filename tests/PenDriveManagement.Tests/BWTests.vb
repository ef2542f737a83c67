''' <summary>The black-and-white terminals' jobs, through the forms the start opens with "bw".</summary>
Public Class BWTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub UploadWritesTickedEmployeesAs28ByteRecords()
        Dim frm As Form = Shown("bw")
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        ' Deleted (4) and rec 2 (5) rows are left out; the nameless row is locked.
        Assert.Equal({"3", "1", "2"}, Column(grid, 0))
        Handle(frm, "lblSSel_Click")
        Assert.Equal({False, True, True}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        Handle(frm, "lblSClr_Click")
        Assert.Equal({False, False, False}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        grid(2, 2).Value = True

        Dim file As String = NewFile("user.dat")
        Assert.Equal({"Upload Succesfully"}, Answering(Sub() Handle(frm, "btUpload_Click"), file, "OkClick"))

        Dim data() As Byte = IO.File.ReadAllBytes(file)
        Assert.Equal(28, data.Length)
        Assert.Equal(2, BitConverter.ToUInt16(data, 0))
        Assert.Equal("22", Encoding.Default.GetString(data, 3, 5).TrimEnd(ControlChars.NullChar))
        Assert.Equal("Bob", Encoding.Default.GetString(data, 8, 8).TrimEnd(ControlChars.NullChar))
        Assert.Equal(1, data(21))
        Assert.Equal(2UI, BitConverter.ToUInt32(data, 24))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DownloadReadsUploadedUsersAndSavesThemToCombo()
        Dim frm As Form = DownloadedUpload("bw", "bw download")
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"1", "2"}, Column(grid, 0))
        Assert.Equal({"Alice", "Bob"}, Column(grid, 1))
        Assert.Equal({"11", "22"}, Column(grid, 5))

        Handle(frm, "lblSSel_Click")
        Assert.Equal({"Terminal data added successfully!!!"}, Answering(Sub() Handle(frm, "btSave_Click"), "OkClick"))
        Assert.Equal({"1 Alice 11 1 0", "1 Alice 11 0 1", "2 Bob 22 0 1"}, Rows("select rollno,empname,password,del,status from combo where rollno<3 order by rollno,del desc"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub LogDownloadStoresPunchesOfKnownTerminalsOnce()
        Dim file As String = NewFile("1_attlog.dat")
        IO.File.WriteAllText(file, "    1" & vbTab & "2026-12-01 08:00:00" & vbTab & "7" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf & _
                                   "    2" & vbTab & "2026-12-01 08:05:00" & vbTab & "8" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf & _
                                   "    1" & vbTab & "2026-12-01 17:00:00" & vbTab & "7" & vbTab & "1" & vbTab & "15" & vbTab & "0" & vbCrLf & _
                                   "    2" & vbTab & "2026-12-01 08:05:00" & vbTab & "8" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf)
        Dim frm As Form = Shown("bw download")
        Part(frm, "rbLog").Checked = True
        Assert.Equal({"Log Downloaded Successfully"}, Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick"))
        Assert.Equal({"1 2026-12-01 08:00:00 1 1 1", "1 2026-12-01 17:00:00 2 15 1"}, Rows("select userid,date_format(sldate,'%Y-%m-%d %T'),stype,v_mode,devid from ShiftLog order by sldate"))
        Assert.Equal("2 New Records Downloaded", Part(frm, "lblDownSts").Text)

        Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick")
        Assert.Equal(2, Rows("select * from ShiftLog").Count)
        Assert.Equal("No More New Records", Part(frm, "lblDownSts").Text)
        frm.Dispose()
    End Sub

End Class
