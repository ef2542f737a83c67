''' <summary>
''' Loads a user file or an attendance log file chosen from a pen drive, shows the decoded records,
''' and stores them in MySQL. The user file is cut into 72-byte records, each decoded by UDisk into
''' a list view and a grid. Ticking grid column 2 and pressing Save then inserts or updates rows in
''' the combo table. The log file is split on CR LF into lines, each decoded and listed; device
''' numbers are mapped to device ids, the rows are written to ShiftLog in batched INSERTs, and
''' spDownCalc reports the new-record count. The radio buttons choose which read btDown runs, and
''' Save stays disabled until a user read ends, whether it succeeds or fails.
''' </summary>
Public Class Download_User

    'DownLoad user info from pendrive
    Private Sub btnSSR_UserRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSR_UserRead.Click
        ' Any exception is caught at the bottom, which re-enables the option, download and save
        ' controls and shows the message.
        Try
            Dim dataReadFromPendrive() As Byte
            Dim byteSSRDat() As Byte
            Dim dwGroup, dwPIN, dwPrivilege, dwCard As Integer
            Dim sName, sPassword, sTimeZones, sUserID As String
            Dim userCount, tempSize As Integer


            ' A single decoder instance is reused for every 72-byte record in the file.
            Dim uDisk As New StructsCYRANIA.UDisk

            sName = ""
            sPassword = ""
            sTimeZones = ""
            sUserID = ""

            'listview data for storing all records
            lvSSRUser.Items.Clear()
            'data grid to insert data
            dgTerminal.Rows.Clear()
            OpenFileDialog1.Filter = "user(*.dat)|*.dat"
            OpenFileDialog1.FileName = "user.dat"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The stream is opened only to get the file length; the bytes themselves come from
                ' ReadAllBytes.
                Dim fstr As New System.IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                dataReadFromPendrive = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
                tempSize = Convert.ToInt32(fstr.Length)
                fstr.Close()
                ' The file must be a whole number of 72-byte records. For example, 100 bytes
                ' leaves 28 over, so the error is shown and nothing is listed.
                If tempSize Mod 72 <> 0 Then
                    MsgBox("Data Error!Please check whether you have chosen the right file!", MsgBoxStyle.Exclamation, "Error")
                    Return
                End If
                ' The file holds one user per 72 bytes, so 216 bytes gives 3 users (indexes 0 to
                ' 2).
                userCount = tempSize \ 72
                Dim itemx As ListViewItem

                For i As Integer = 0 To userCount - 1
                    ' Gives a fresh 72-byte buffer with indexes 0 to 71. Record i is copied from
                    ' offset i*72, so record 2 starts at byte 144.
                    ReDim byteSSRDat(71)
                    For j As Integer = 0 To 71
                        byteSSRDat(j) = dataReadFromPendrive(i * 72 + j)

                    Next
                    ' The variables passed here are the ones shown next as this record's fields,
                    ' in both the list view and the grid.
                    uDisk.GetSSRUserInfoFromDat(byteSSRDat, dwPIN, dwPrivilege, sPassword, sName, dwCard, dwGroup, sTimeZones, sUserID)

                    'to display downloaded data in the listview

                    itemx = lvSSRUser.Items.Add(sUserID)
                    itemx.SubItems.Add(sName)
                    itemx.SubItems.Add(dwCard.ToString)
                    itemx.SubItems.Add(dwPrivilege.ToString)
                    itemx.SubItems.Add(sPassword)
                    itemx.SubItems.Add(dwGroup.ToString)
                    itemx.SubItems.Add(sTimeZones)
                    itemx.SubItems.Add(dwPIN.ToString)

                    'to display downloaded data in the datagrid 'dgTerminal'

                    'add one row in data grid    
                    With dgTerminal
                        ' Growing RowCount by one appends a blank row, whose index is RowCount -
                        ' 1.
                        .RowCount = .RowCount + 1

                        'assign EmpNo
                        .Item(0, .RowCount - 1).Value = CInt(sUserID)
                        'assign EmpName
                        .Item(1, .RowCount - 1).Value = IIf(sName = "", CInt(sUserID), sName)

                        'assign option
                        .Item(3, .RowCount - 1).Value = 0

                        'assign privilege
                        .Item(4, .RowCount - 1).Value = dwPrivilege

                        'assign password
                        .Item(5, .RowCount - 1).Value = IIf(sPassword <> "", sPassword, "")

                        'assign empsts
                        .Item(6, .RowCount - 1).Value = 1
                        ' Column 7 is filled with an empty string.
                        .Item(7, .RowCount - 1).Value = ""

                        dgTerminal.Refresh()
                    End With
                    ' Frees the record buffer; the next pass makes a new one with ReDim.
                    Erase byteSSRDat

                Next
                ' The cell already in edit mode shows what it held before the rows were filled.
                dgTerminal.RefreshEdit()
                ' Options, download and save are enabled only after every record has been listed.
                gpOptions.Enabled = True
                gpDownload.Enabled = True

                btSave.Enabled = True
                lblDownSts.Visible = False

            End If
        Catch ex As Exception
            ' These are the same states set after a successful read, so the form is usable again
            ' after a failure.
            gpOptions.Enabled = True
            gpDownload.Enabled = True
            btSave.Enabled = True
            lblDownSts.Visible = False
            MsgBox(ex.Message)

        End Try


    End Sub

    'Download Log data
    Private Sub btnSSRAttLogRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSRAttLogRead.Click
        ' Any exception here only shows its message; no controls are re-enabled.
        Try
            Dim uDisk As New StructsCYRANIA.UDisk
            lblDownSts.Visible = False
            Dim dataReadFromPendrive() As Byte
            Dim fileLength As Integer
            Dim tmpCnt As Integer
            Dim size, pos As Integer
            Dim byteTmpDat() As Byte

            Dim sUserID, bVerified, sTime, sDeviceID, sStatus, dwWorkcode As String

            ' Starts empty; it is filled only after the user confirms the file dialog.
            dataReadFromPendrive = Nothing

            sUserID = ""
            bVerified = ""
            sTime = ""
            sDeviceID = ""
            sStatus = ""
            dwWorkcode = ""
            OpenFileDialog1.Filter = "1_attlog(*.dat)|*.dat"
            OpenFileDialog1.FileName = "1_attlog.dat"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' As in the user read, the stream is opened only for its length.
                Dim fstr As New System.IO.FileStream(OpenFileDialog1.FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                dataReadFromPendrive = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
                fileLength = Convert.ToInt32(fstr.Length)
                fstr.Close()

                lvSSRAttLog.Items.Clear()
                Dim itemY As ListViewItem
                pos = 0
                ' The scan stops at the second-to-last byte so that i + 1 is always inside the
                ' array. Bytes after the last CR LF are never decoded.
                For i As Integer = 0 To fileLength - 2
                    If ((dataReadFromPendrive(i) = &HD) And (dataReadFromPendrive(i + 1) = &HA)) Then

                        ' The line length includes the CR LF pair. For example, with pos 0 and CR
                        ' LF at bytes 30 and 31, size is 32 and the next line starts at 32.
                        size = i + 1 + 1 - pos
                        ReDim byteTmpDat(size - 1)
                        Array.Copy(dataReadFromPendrive, pos, byteTmpDat, 0, size)

                        uDisk.GetAttLogFromDat(byteTmpDat, size, sUserID, sTime, sDeviceID, sStatus, bVerified, dwWorkcode)

                        itemY = lvSSRAttLog.Items.Add(sUserID)
                        itemY.SubItems.Add(sTime)
                        itemY.SubItems.Add(sDeviceID)
                        itemY.SubItems.Add(sStatus)
                        itemY.SubItems.Add(bVerified)
                        itemY.SubItems.Add(dwWorkcode)
                        Erase byteTmpDat
                        pos = pos + size
                        size = 0
                    End If
                Next

                Dim logParams As New List(Of MySql.Data.MySqlClient.MySqlParameter)
                ' The loop runs from item index 1 to the last item. Each item's device number is
                ' looked up and the item is added to the pending INSERT.
                For i As Integer = 1 To lvSSRAttLog.Items.Count - 1
                    ' Sql and dR are shared across handlers. The reader is closed on both branches
                    ' before the next command runs on the same connection.
                    Sql = New MySql.Data.MySqlClient.MySqlCommand("Select did from dev_info where Mno=@Mno and del=0", DB)
                    Sql.Parameters.AddWithValue("@Mno", lvSSRAttLog.Items(i).SubItems.Item(2).Text)
                    dR = Sql.ExecuteReader
                    dR.Read()

                    If dR.HasRows Then
                        ' The device column changes from the terminal number to the dev_info id,
                        ' and that id is what gets inserted.
                        lvSSRAttLog.Items(i).SubItems.Item(2).Text = dR("did")
                    Else
                        dR.Close()
                        ' If no device matches, this item adds no values or parameters. Control
                        ' still reaches the send check, so a pending batch is sent if this is the
                        ' last item or a split boundary.
                        GoTo SendBatch
                    End If
                    dR.Close()

                    ' Rows are grouped into multi-row INSERT statements. A new statement starts
                    ' when no row is pending and is sent when i Mod _Max_Split_Cnt = 0 or
                    ' at the last row. With a split count of 100, rows 1 to 100 form one statement
                    ' and rows 101 to 200 the next.
                    If logParams.Count = 0 Then
                        ' stype is 1 when the status text evaluates to 0 and 2 otherwise. For
                        ' example, "0" gives 1 and "1" gives 2; non-numeric text gives 0 from Val,
                        ' so it also gives 1.
                        _TQry = "Insert into ShiftLog (userid,sldate,stype,v_mode,devid) values (@uid" & i & ",@dt" & i & "," & _
                         IIf(Val(lvSSRAttLog.Items(i).SubItems.Item(3).Text.Trim) = 0, 1, 2) & ",@vm" & i & ",@dev" & i & ")"
                    Else
                        _TQry = _TQry + ", (@uid" & i & ",@dt" & i & "," & _
                         IIf(Val(lvSSRAttLog.Items(i).SubItems.Item(3).Text.Trim) = 0, 1, 2) & ",@vm" & i & ",@dev" & i & ")"
                    End If
                    ' Parameter names carry the item index, so @uid5 and @uid6 stay distinct
                    ' inside one multi-row statement.
                    logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@uid" & i, lvSSRAttLog.Items(i).SubItems.Item(0).Text))
                    logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@dt" & i, lvSSRAttLog.Items(i).SubItems.Item(1).Text))
                    logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@vm" & i, lvSSRAttLog.Items(i).SubItems.Item(4).Text))
                    logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@dev" & i, lvSSRAttLog.Items(i).SubItems.Item(2).Text))

SendBatch:
                    If logParams.Count > 0 And (i = (lvSSRAttLog.Items.Count - 1) Or i Mod _Max_Split_Cnt = 0) Then
                        ' A row whose key already exists sets userid to the same value instead of
                        ' failing, so a file can be imported again without error.
                        _TQry = _TQry & " ON DUPLICATE KEY UPDATE userid = VALUES(userid)"
                        ' On failure the handler returns. Batches sent before this one stay in the
                        ' table, and the rest are not sent.
                        If Not Sql_Con.ExecuteQuery(_TQry, , logParams.ToArray()) Then
                            CurPanel.LabelText = "Log Save Failed!!!"
                            CurPanel.ProgressbarShow = False
                            Return
                        End If
                        ' Clearing the list makes the next item start a new INSERT statement.
                        logParams.Clear()
                    End If

                Next

                Dim dwvalue As Integer

                ' Counts the new records for the device id found in item 1 with type 2. If fewer
                ' than two items are listed, this throws and the Catch shows the message.
                If Not DownCal(lvSSRAttLog.Items.Item(1).SubItems.Item(2).Text, 2, dwvalue) Then
                    MsgBox("Log Save Failed!!!")
                    Return
                End If

                ' tmpCnt starts at 0, so this is just the count returned by the procedure.
                tmpCnt = tmpCnt + dwvalue

                lblDownSts.Visible = True

                If tmpCnt = 0 Then

                    lblDownSts.Text = "No More New Records"

                ElseIf (tmpCnt > 0) Then
                    lblDownSts.Text = tmpCnt & " New Records Downloaded"
                End If

                MsgBox("Log Downloaded Successfully")

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Calls spDownCalc with a device id and a type and returns its tOut output through _tOut. It
    ''' returns False if the call reports failure or throws, and True otherwise.
    ''' </summary>
    Private Function DownCal(ByVal _devId As Integer, ByVal _dType As Integer, ByRef _tOut As Integer) As Boolean
        Try
            ' Declaring the array with 2 gives three slots, indexes 0 to 2, one for each procedure
            ' parameter.
            Dim param(2) As MySql.Data.MySqlClient.MySqlParameter
            param(0) = New MySql.Data.MySqlClient.MySqlParameter("vDevID", MySql.Data.MySqlClient.MySqlDbType.Int32)
            param(0).Value = _devId
            param(1) = New MySql.Data.MySqlClient.MySqlParameter("DType", MySql.Data.MySqlClient.MySqlDbType.Int32)
            param(1).Value = _dType
            param(2) = New MySql.Data.MySqlClient.MySqlParameter("tOut", MySql.Data.MySqlClient.MySqlDbType.VarChar, 15)
            param(2).Direction = ParameterDirection.Output

            If Sql_Con.ExecuteQuery("spDownCalc", Interop.TimeMachine.Data.SqlType.StoredProcedure, param, Sql) Then
                ' The output is a VarChar(15), and Val turns it into a number; text that does not
                ' start with digits gives 0.
                _tOut = Val(Sql.Parameters("tOut").Value)
            Else
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Both radio buttons share this handler. Either choice enables btDown and disables Save; only
    ''' the employee choice enables the grid.
    ''' </summary>
    Private Sub rbDownOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEmployee.CheckedChanged, rbLog.CheckedChanged
        Try
            If rbEmployee.Checked = True Then
                dgTerminal.Enabled = True
                lblDownSts.Visible = False
                btDown.Enabled = True
                btSave.Enabled = False

            ElseIf rbLog.Checked = True Then
                dgTerminal.Enabled = False
                lblDownSts.Visible = False
                btDown.Enabled = True
                btSave.Enabled = False

            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Try
            ' Disposing the form closes it.
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the user read or the log read, depending on the selected option, after setting the same
    ''' control states as the radio handler.
    ''' </summary>
    Private Sub btDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDown.Click
        If rbEmployee.Checked = True Then
            dgTerminal.Enabled = True
            lblDownSts.Visible = False
            btSave.Enabled = False
            btnSSR_UserRead_Click(sender, e)
        ElseIf rbLog.Checked = True Then
            dgTerminal.Enabled = False
            lblDownSts.Visible = False
            btSave.Enabled = False

            btnSSRAttLogRead_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Writes grid rows to combo, matched by rollno among rows with del 0 and rec not 1. The first
    ''' failure stops the loop with a message, and rows already written stay written.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            For ii As Integer = 0 To dgTerminal.RowCount - 1

                ' A row goes through the lookup when column 2, 4 or 6 equals True. Only the column
                ' 2 select box leads to an update or insert.
                If dgTerminal.Item(2, ii).Value = True Or _
                   dgTerminal.Item(4, ii).Value = True Or _
                   dgTerminal.Item(6, ii).Value = True Then

                    _TQry = "Select id from combo where rollno=@rollno" & _
                                    " and del=0 and rec <> 1"
                    Dim selParams() As MySql.Data.MySqlClient.MySqlParameter = {New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal.Item(0, ii).Value)}

                    If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.Text, selParams, Nothing, dR) Then
                        MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                        dgTerminal.Focus()
                        Return
                    End If
                    ' If an active row with this rollno exists, it is updated; otherwise a new row
                    ' is inserted. Both set status to 1.
                    If dR.HasRows Then
                        dR.Close()
                        If dgTerminal.Item(2, ii).Value = True Then
                            _TQry = "update combo set empname=@empname,password=@password" & _
                                                    ",privilege=@privilege,status=1 where rollno=@rollno and del=0 and rec <> 1"
                            Dim updParams() As MySql.Data.MySqlClient.MySqlParameter = { _
                                New MySql.Data.MySqlClient.MySqlParameter("@empname", dgTerminal.Item(1, ii).Value & ""), _
                                New MySql.Data.MySqlClient.MySqlParameter("@password", dgTerminal.Item(5, ii).Value & ""), _
                                New MySql.Data.MySqlClient.MySqlParameter("@privilege", dgTerminal.Item(4, ii).Value), _
                                New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal.Item(0, ii).Value)}
                            If Not Sql_Con.ExecuteQuery(_TQry, , updParams) Then
                                MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                                dgTerminal.Focus()
                                Return
                            End If
                        End If
                    Else
                        dR.Close()
                        If dgTerminal.Item(2, ii).Value = True Then
                            _TQry = "insert into combo (rollno,empname,password,privilege,status) values (@rollno" & _
                                                        ",@empname,@password" & _
                                                        ",@privilege,1" & ")"
                            Dim insParams() As MySql.Data.MySqlClient.MySqlParameter = { _
                                New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal.Item(0, ii).Value), _
                                New MySql.Data.MySqlClient.MySqlParameter("@empname", dgTerminal.Item(1, ii).Value & ""), _
                                New MySql.Data.MySqlClient.MySqlParameter("@password", dgTerminal.Item(5, ii).Value & ""), _
                                New MySql.Data.MySqlClient.MySqlParameter("@privilege", dgTerminal.Item(4, ii).Value)}
                            If Not Sql_Con.ExecuteQuery(_TQry, , insParams) Then
                                MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                                dgTerminal.Focus()
                                Return
                            End If
                        End If
                    End If
                End If
            Next

            MsgBox("Terminal data added successfully!!!", MsgBoxStyle.Information, Me.Text)

            'defaults
            SetDefaults()

        Catch ex As Exception
            dR.Close()
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    Private Sub SetDefaults()
        Try
            ' The label text is reset, but the label stays hidden until the next log read shows
            ' it.
            lblDownSts.Text = "No More New Records"
            dgTerminal.Enabled = False
            lblDownSts.Visible = False
            btDown.Enabled = True
            btSave.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    Private Sub lblSSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSel.Click
        Dim ii As Integer
        For ii = 0 To dgTerminal.RowCount - 1
            ' Only select boxes that are not read-only are ticked; lblSClr below clears the same
            ' cells.
            If dgTerminal.Item(2, ii).ReadOnly = False Then
                dgTerminal.Item(2, ii).Value = True
            End If
        Next
    End Sub

    Private Sub lblSClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSClr.Click
        Dim ii As Integer
        For ii = 0 To dgTerminal.RowCount - 1
            If dgTerminal.Item(2, ii).ReadOnly = False Then
                dgTerminal.Item(2, ii).Value = False
            End If
        Next
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Download_User_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save stays disabled until a user read turns it on.
        btSave.Enabled = False
    End Sub

End Class
