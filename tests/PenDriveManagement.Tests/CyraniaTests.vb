''' <summary>The colour terminals' jobs, through the forms the start opens with no argument and "download".</summary>
Public Class CyraniaTests

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub UploadWritesTickedEmployeesAs72ByteRecords()
        Dim frm As Form = Shown("")
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"3", "1", "2"}, Column(grid, 0))
        Handle(frm, "lblSSel_Click")
        Assert.Equal({False, True, True}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        Handle(frm, "lblSClr_Click")
        Assert.Equal({False, False, False}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        grid(2, 2).Value = True

        Dim file As String = NewFile("user.dat")
        Assert.Equal({"Uploaded Successfully"}, Answering(Sub() Handle(frm, "btUpload_Click"), file, "OkClick"))

        Dim data() As Byte = IO.File.ReadAllBytes(file)
        Assert.Equal(72, data.Length)
        Assert.Equal(2, BitConverter.ToUInt16(data, 0))
        Assert.Equal("Bob", Encoding.Default.GetString(data, 11, 24).TrimEnd(ControlChars.NullChar))
        Assert.Equal(1, data(39))
        Assert.Equal("2", Encoding.Default.GetString(data, 48, 24).TrimEnd(ControlChars.NullChar))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DownloadReadsUploadedUsersAndSavesThemToCombo()
        Dim frm As Form = DownloadedUpload("", "download")
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"1", "2"}, Column(grid, 0))
        Assert.Equal({"Alice", "Bob"}, Column(grid, 1))

        Handle(frm, "lblSSel_Click")
        Assert.Equal({"Terminal data added successfully!!!"}, Answering(Sub() Handle(frm, "btSave_Click"), "OkClick"))
        Assert.Equal({"1 Alice 1 0", "1 Alice 0 1", "2 Bob 0 1"}, Rows("select rollno,empname,del,status from combo where rollno<3 order by rollno,del desc"))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub LogDownloadStoresPunchesFromTheSecondLineOnce()
        Dim file As String = NewFile("1_attlog.dat")
        IO.File.WriteAllText(file, "    9" & vbTab & "2026-12-01 07:00:00" & vbTab & "7" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf & _
                                   "    1" & vbTab & "2026-12-01 08:00:00" & vbTab & "7" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf & _
                                   "    1" & vbTab & "2026-12-01 17:00:00" & vbTab & "7" & vbTab & "1" & vbTab & "15" & vbTab & "0" & vbCrLf & _
                                   "    2" & vbTab & "2026-12-01 08:05:00" & vbTab & "8" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf)
        Dim frm As Form = Shown("download")
        Part(frm, "rbLog").Checked = True
        Assert.Equal({"Log Downloaded Successfully"}, Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick"))
        Assert.Equal({"1 2026-12-01 08:00:00 1 1 1", "1 2026-12-01 17:00:00 2 15 1"}, Rows("select userid,date_format(sldate,'%Y-%m-%d %T'),stype,v_mode,devid from ShiftLog order by sldate"))
        Assert.Equal("2 New Records Downloaded", Part(frm, "lblDownSts").Text)

        Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick")
        Assert.Equal(2, Rows("select * from ShiftLog").Count)
        Assert.Equal("No More New Records", Part(frm, "lblDownSts").Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FailedLogSaveIsShownOnTheStatusPanel()
        Dim file As String = NewFile("1_attlog.dat")
        IO.File.WriteAllText(file, "    9" & vbTab & "2026-12-01 07:00:00" & vbTab & "7" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf & "    1" & vbTab & "not a time" & vbTab & "7" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbCrLf)
        Dim frm As Form = Shown("download")
        Part(frm, "rbLog").Checked = True
        Dim said As List(Of String) = Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick")
        Assert.Single(said)
        Assert.Contains("datetime", said(0))
        Assert.Equal("Log Save Failed!!!", CurPanel.LabelText)
        Assert.Empty(Rows("select * from ShiftLog"))
        frm.Dispose()
    End Sub

End Class

''' <summary>Files whose length is not a whole number of records, refused by both download forms.</summary>
Public Class DownloadRefusalTests

    <Theory>
    <InlineData("bw download", 29)>
    <InlineData("download", 73)>
    Public Sub UserFileOfWrongLengthIsRefused(ByVal job As String, ByVal length As Integer)
        Reset()
        Dim file As String = NewFile("user.dat")
        IO.File.WriteAllBytes(file, New Byte(length - 1) {})
        Dim frm As Form = Shown(job)
        Part(frm, "rbEmployee").Checked = True
        Assert.Equal({"Data Error!Please check whether you have chosen the right file!"}, Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick"))
        Assert.Equal(0, CType(Part(frm, "dgTerminal"), DataGridView).RowCount)
        frm.Dispose()
    End Sub

End Class
