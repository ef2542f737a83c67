''' <summary>The colour terminals' jobs, through the forms the start opens with no argument and "download".</summary>
Public Class CyraniaTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test reconnects and starts from the
        ' same rows.
        Reset()
    End Sub

    <Fact>
    Public Sub UploadWritesTickedEmployeesAs72ByteRecords()
        Exec("update combo set finger='FP' where rollno=2")
        Dim data() As Byte = UploadOnlyBob("", "Uploaded Successfully")
        ' One 72-byte record in the layout SetSSRUserInfoToDat writes: PIN at 0-1, password at
        ' 3-10, name at 11-34, group at 39, and PIN2 at 48-71 holding the rollno as text.
        Assert.Equal(72, data.Length)
        Assert.Equal(2, BitConverter.ToUInt16(data, 0))
        Assert.Equal("22", Encoding.Default.GetString(data, 3, 8).TrimEnd(ControlChars.NullChar))
        Assert.Equal("Bob", Encoding.Default.GetString(data, 11, 24).TrimEnd(ControlChars.NullChar))
        Assert.Equal(1, data(39))
        Assert.Equal("2", Encoding.Default.GetString(data, 48, 24).TrimEnd(ControlChars.NullChar))
    End Sub

    <Fact>
    Public Sub FailedLogSaveIsShownOnTheStatusPanel()
        ' The colour form skips the first line, so the second one, with a time that can't be read,
        ' is the first line it handles.
        Dim file As String = AttLog("    9|2026-12-01 07:00:00|7|0|1|0", "    1|not a time|7|0|1|0")
        Dim frm As Form = Shown("download")
        Part(frm, "rbLog").Checked = True
        ' The only message box shows the database's datetime error; with ShiftLog left empty,
        ' nothing from the file was kept.
        Dim said As List(Of String) = Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick")
        Assert.Single(said)
        Assert.Contains("datetime", said(0))
        ' CurPanel is the StatusPanel that OpenForm added to this "download" form, so the failure
        ' shows on this form's status line.
        Assert.Equal("Log Save Failed!!!", CurPanel.LabelText)
        Assert.Empty(Rows("select * from ShiftLog"))
        frm.Dispose()
    End Sub

End Class

''' <summary>What both download forms do alike, each with its own code.</summary>
Public Class DownloadTests

    Public Sub New()
        Reset()
    End Sub

    <Theory>
    <InlineData("bw", "bw download")>
    <InlineData("", "download")>
    Public Sub DownloadReadsUploadedUsersAndSavesThemToCombo(ByVal upload As String, ByVal download As String)
        Dim file As String = NewFile("user.dat")
        ' Every unlocked employee is ticked, so the file holds Alice and Bob but not nameless
        ' employee 3; the grid shows Bob, the name in the file, though his row now says Robert.
        Dim frm As Form = DownloadedUpload(upload, download, file)
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"1", "2"}, Column(grid, 0))
        Assert.Equal({"Alice", "Bob"}, Column(grid, 1))
        Assert.Equal({"11", "22"}, Column(grid, 5))

        ' Bob, ticked alone, is updated; read again, Alice is inserted.
        SaveTicked(frm, 1)
        ' Bob's live row takes the name and status from the file; Alice's only row is out of use
        ' (del 1), so it stays as it was and del desc sorts it first.
        Assert.Equal({"1 Alice 11 1 0", "2 Bob 22 0 1"}, Rows("select rollno,empname,password,del,status from combo where rollno<3 order by rollno,del desc"))
        ' Answering is given only the file path, so any message box would be recorded as
        ' unexpected and fail the empty check.
        Assert.Empty(Answering(Sub() Handle(frm, "btDown_Click"), file))
        SaveTicked(frm, 0)
        ' Saving Alice adds a new live row (del 0, status 1) beside her out-of-use row; the row
        ' count grows from two to three.
        Assert.Equal({"1 Alice 11 1 0", "1 Alice 11 0 1", "2 Bob 22 0 1"}, Rows("select rollno,empname,password,del,status from combo where rollno<3 order by rollno,del desc"))
        frm.Dispose()
    End Sub

    <Theory>
    <InlineData("bw download", 29)>
    <InlineData("download", 73)>
    Public Sub UserFileOfWrongLengthIsRefused(ByVal job As String, ByVal length As Integer)
        Dim file As String = NewFile("user.dat")
        IO.File.WriteAllBytes(file, New Byte(length - 1) {})
        Dim frm As Form = Shown(job)
        Part(frm, "rbEmployee").Checked = True
        Assert.Equal({"Data Error!Please check whether you have chosen the right file!"}, Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick"))
        ' No rows means the refused file put nothing in the grid.
        Assert.Equal(0, CType(Part(frm, "dgTerminal"), DataGridView).RowCount)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Punches of terminal 7 are stored once; those of the deleted terminal 8, one of them last in
    ''' the file, are left out. The colour form starts at the second line, so its first is skipped.
    ''' </summary>
    <Theory>
    <InlineData("bw download", "    1|2026-12-01 08:00:00|7|0|1|0")>
    <InlineData("download", "    9|2026-12-01 07:00:00|7|0|1|0")>
    Public Sub LogDownloadStoresPunchesOfKnownTerminalsOnce(ByVal job As String, ByVal firstLine As String)
        ' Terminal 7 maps to its dev_info did 1, the fourth field 0 or 1 becomes stype 1 or 2, and
        ' the fifth is kept as v_mode; so the 17:00 line with 1 and 15 is stored as stype 2,
        ' v_mode 15.
        Dim file As String = AttLog(firstLine, "    1|2026-12-01 08:00:00|7|0|1|0", "    2|2026-12-01 08:05:00|8|0|1|0",
                                    "    1|2026-12-01 17:00:00|7|1|15|0", "    2|2026-12-01 08:05:00|8|0|1|0")
        Dim frm As Form = Shown(job)
        Part(frm, "rbLog").Checked = True
        Assert.Equal({"Log Downloaded Successfully"}, Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick"))
        Assert.Equal({"1 2026-12-01 08:00:00 1 1 1", "1 2026-12-01 17:00:00 2 15 1"}, Rows("select userid,date_format(sldate,'%Y-%m-%d %T'),stype,v_mode,devid from ShiftLog order by sldate"))
        ' The count covers only stored rows: the black-and-white form's repeated first line and
        ' terminal 8's two lines add nothing.
        Assert.Equal("2 New Records Downloaded", Part(frm, "lblDownSts").Text)

        ' A second pass over the same file stores nothing more, and the label shows that nothing
        ' was new.
        Answering(Sub() Handle(frm, "btDown_Click"), file, "OkClick")
        Assert.Equal(2, Rows("select * from ShiftLog").Count)
        Assert.Equal("No More New Records", Part(frm, "lblDownSts").Text)
        frm.Dispose()
    End Sub

End Class

''' <summary>What both upload forms do alike, each with its own code.</summary>
Public Class UploadTests

    Public Sub New()
        Reset()
    End Sub

    ''' <summary>A ticked password too long for its field shows why and writes no file.</summary>
    <Theory>
    <InlineData("bw")>
    <InlineData("")>
    Public Sub TooLongPasswordStopsTheUpload(ByVal job As String)
        ' Nine digits don't fit the password field, 5 bytes for the black-and-white form or 8 for
        ' the colour one, so the copy into the record throws.
        Exec("update combo set password='123456789' where rollno=2")
        Dim frm As Form = Shown(job)
        ' Select All ticks Bob along with the others, so his too-long password reaches the upload.
        Handle(frm, "lblSSel_Click")
        Dim said As List(Of String) = Answering(Sub() Handle(frm, "btUpload_Click"), "OkClick")
        Assert.Single(said)
        ' The one box shows the exception's message from the failed copy, which is what stops the
        ' upload.
        Assert.StartsWith("Destination array", said(0))
        frm.Dispose()
    End Sub

End Class
