''' <summary>
''' Reads user records and attendance logs from .dat files, shows them in list views and a grid, and
''' writes them to a MySQL database. The Download button picks a reader by radio button. The user
''' reader cuts the file into 28-byte records, decodes each through UDisk.GetUserInfoFromDat, fills
''' lvUser and dgTerminal, and enables Save, whose handler inserts or updates combo rows. The log
''' reader splits the file at CR LF, decodes each line through GetAttLogFromDat, maps device numbers
''' to dev_info ids, sends batched inserts to ShiftLog, and then asks spDownCalc for a count of new
''' records. The shared members _TQry, dR and Sql carry query text, the reader and the command
''' between steps.
''' </summary>
Public Class Download

    ''' <summary>
    ''' Unticks the selection cell (column 2) on every row where that cell is editable; read-only
    ''' cells keep their value.
    ''' </summary>
    Private Sub lblSClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSClr.Click
        Dim i As Integer
        For i = 0 To dgTerminal.RowCount - 1
            If dgTerminal(2, i).ReadOnly = False Then dgTerminal(2, i).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Ticks the selection cell (column 2) on every row where that cell is editable, which marks
    ''' those rows for Save.
    ''' </summary>
    Private Sub lblSSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSel.Click
        Dim i As Integer
        For i = 0 To dgTerminal.RowCount - 1
            If dgTerminal(2, i).ReadOnly = False Then dgTerminal(2, i).Value = True
        Next
    End Sub

    Private Sub Download_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save stays off until a user file has been read into the grid.
        btSave.Enabled = False
    End Sub

    ''' <summary>
    ''' The grid is enabled only for user data, because log data goes to lvAttLog instead. Save is
    ''' switched off before either reader runs, and only the user reader turns it back on.
    ''' </summary>
    Private Sub btDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDown.Click
        If rbEmployee.Checked = True Then
            dgTerminal.Enabled = True
            lblDownSts.Visible = False
            btSave.Enabled = False
            btnUserRead_Click(sender, e)
        ElseIf rbLog.Checked = True Then
            dgTerminal.Enabled = False
            lblDownSts.Visible = False
            btSave.Enabled = False
            btnAttLogRead_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Rows are taken in grid order and matched to combo by roll number (column 0), counting only
    ''' rows with del=0 and rec other than 1. A matched row is updated and an unmatched row is
    ''' inserted, both with status 1. A row is looked up when column 2, 4 or 6 holds True, but it is
    ''' written only when column 2 is True. The first failed query ends the loop, so earlier rows
    ''' stay written and later rows are not tried.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Dim i As Integer
        Try
            For i = 0 To dgTerminal.RowCount - 1
                If dgTerminal(2, i).Value = True Or dgTerminal(4, i).Value = True Or dgTerminal(6, i).Value = True Then
                    ' The result lands in the shared reader dR. Both branches close it before
                    ' issuing the next command, because a MySQL connection allows only one open
                    ' reader at a time.
                    _TQry = "Select id from combo where rollno=@rollno and del=0 and rec <> 1"
                    Dim selParams() As MySql.Data.MySqlClient.MySqlParameter = {New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal(0, i).Value)}
                    If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.SqlText, selParams, Nothing, dR, Nothing, 0) Then
                        MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                        dgTerminal.Focus()
                        Return
                    End If
                    If dR.HasRows Then
                        dR.Close()
                        If dgTerminal(2, i).Value = True Then
                            ' Name comes from column 1, password from column 5 and privilege from
                            ' column 4, matching where btnUserRead_Click put them.
                            _TQry = "update combo set empname=@empname,password=@password,privilege=@privilege,status=1 where rollno=@rollno and del=0 and rec <> 1"
                            Dim updParams() As MySql.Data.MySqlClient.MySqlParameter = {
                                New MySql.Data.MySqlClient.MySqlParameter("@empname", dgTerminal(1, i).Value),
                                New MySql.Data.MySqlClient.MySqlParameter("@password", dgTerminal(5, i).Value),
                                New MySql.Data.MySqlClient.MySqlParameter("@privilege", dgTerminal(4, i).Value),
                                New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal(0, i).Value)}

                            If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.Text, updParams, Nothing, Nothing, Nothing, 0) Then
                                MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                                dgTerminal.Focus()
                                Return
                            End If
                        End If
                    Else
                        dR.Close()
                        If dgTerminal(2, i).Value = True Then
                            _TQry = "insert into combo (rollno,empname,password,privilege,status) values (@rollno,@empname,@password,@privilege,1)"
                            ' Appending "" to the name turns an empty cell into an empty string
                            ' for the insert. The update above passes the raw cell value instead.
                            Dim insParams() As MySql.Data.MySqlClient.MySqlParameter = {
                                New MySql.Data.MySqlClient.MySqlParameter("@rollno", dgTerminal(0, i).Value),
                                New MySql.Data.MySqlClient.MySqlParameter("@empname", dgTerminal(1, i).Value & ""),
                                New MySql.Data.MySqlClient.MySqlParameter("@password", dgTerminal(5, i).Value),
                                New MySql.Data.MySqlClient.MySqlParameter("@privilege", dgTerminal(4, i).Value)}

                            If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.Text, insParams, Nothing, Nothing, Nothing, 0) Then
                                MsgBox("Failed to save Terminal data!!!", MsgBoxStyle.Exclamation, Me.Text)
                                dgTerminal.Focus()
                                Return
                            End If
                        End If
                    End If
                End If
            Next i

            ' This is reached only after every row has gone through without a failed query.
            MsgBox("Terminal data added successfully!!!", MsgBoxStyle.Information, Me.Text)
            SetDefaults()
        Catch ex As Exception
            ' Closes the shared reader so that it does not block later commands on the same
            ' connection.
            dR.Close()
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state after a save: grid off, Download on, Save off until the
    ''' next read.
    ''' </summary>
    Private Sub SetDefaults()
        Try
            lblDownSts.Text = "No More New Records"

            dgTerminal.Enabled = False
            lblDownSts.Visible = False
            btDown.Enabled = True
            btSave.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Both lists are cleared before the dialog opens, so cancelling it leaves them empty.
    ''' </summary>
    Private Sub btnUserRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserRead.Click
        Try
            Dim usr As New Structs.UDisk()
            Dim name As String
            Dim pass As String
            Dim privilege As Integer
            Dim pin As Integer
            Dim pin2 As Integer
            Dim card As Integer
            Dim group As Integer
            Dim timeZones As Integer

            name = ""
            pass = ""
            lvUser.Items.Clear()
            dgTerminal.Rows.Clear()
            OpenFileDialog1.Filter = "user(*.dat)|*.dat"
            OpenFileDialog1.FileName = "user.dat"
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The stream is used only to read the file length. The bytes themselves come from
                ' ReadAllBytes.
                Dim fs As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Read)
                Dim filedata As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
                Dim filelen As Integer = Convert.ToInt32(fs.Length)
                fs.Close()
                ' Each user record is exactly 28 bytes. For example, a 280-byte file gives 10
                ' users, and a 290-byte file is rejected.
                If filelen Mod 28 <> 0 Then
                    MsgBox("Data Error!Please check whether you have chosen the right file!", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                Else
                    Dim usercount As Integer = filelen \ 28
                    Dim i As Integer
                    Dim itm As ListViewItem
                    For j As Integer = 0 To usercount - 1
                        Dim usbuffer(27) As Byte
                        For i = 0 To 27
                            ' Record j takes bytes j*28 through j*28+27. For example, the third
                            ' record (j = 2) is bytes 56 to 83.
                            usbuffer(i) = filedata(j * 28 + i)
                        Next
                        ' Results come back through the ByRef variables, which are reused on every
                        ' pass of the loop.
                        usr.GetUserInfoFromDat(usbuffer, pin, privilege, pass, name, card, group, timeZones, pin2)
                        ' pin2 goes in the first list column and pin in the last. The grid uses
                        ' pin2 as the roll number.
                        itm = lvUser.Items.Add(pin2.ToString())
                        itm.SubItems.Add(name)
                        itm.SubItems.Add(card.ToString())
                        itm.SubItems.Add(privilege.ToString())
                        itm.SubItems.Add(pass)
                        itm.SubItems.Add(group.ToString())
                        itm.SubItems.Add(timeZones.ToString())
                        itm.SubItems.Add(pin.ToString())

                        ' Column 2, the selection tick, is left unset. A row is saved only after
                        ' it is ticked by hand or through the Select All label.
                        dgTerminal.RowCount += 1
                        dgTerminal(0, dgTerminal.RowCount - 1).Value = pin2
                        ' Null characters are stripped from the decoded name. When nothing
                        ' remains, the roll number is used, so the name column is never blank.
                        dgTerminal(1, dgTerminal.RowCount - 1).Value = IIf(name.Replace(ControlChars.NullChar, "") = "", pin2, name.Replace(ControlChars.NullChar, ""))
                        dgTerminal(3, dgTerminal.RowCount - 1).Value = 0
                        dgTerminal(4, dgTerminal.RowCount - 1).Value = privilege
                        dgTerminal(5, dgTerminal.RowCount - 1).Value = pass.Replace(ControlChars.NullChar, "")
                        ' Column 6 holds 1 here. Save tests it against True when deciding which
                        ' rows to look up.
                        dgTerminal(6, dgTerminal.RowCount - 1).Value = 1
                        dgTerminal(7, dgTerminal.RowCount - 1).Value = ""
                        dgTerminal.Refresh()
                        usbuffer = Nothing
                    Next
                    ' The cell already in edit mode shows what it held before the rows were filled.
                    dgTerminal.RefreshEdit()
                    gpOptions.Enabled = True
                    gpDownload.Enabled = True
                    btSave.Enabled = True
                    lblDownSts.Visible = False
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            ' After an error the controls are enabled just as on success, so Save can act on the
            ' rows added before the failure.
            gpOptions.Enabled = True
            gpDownload.Enabled = True
            btSave.Enabled = True
            lblDownSts.Visible = False
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Takes an attendance log file, shows each decoded line in lvAttLog, then writes the lines to
    ''' ShiftLog and reports how many new records spDownCalc counts for the first line's device.
    ''' </summary>
    Private Sub btnAttLogRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttLogRead.Click

        Dim attlog As New Structs.UDisk()
        Dim tmpCnt As Integer
        Dim PIN As String
        Dim Time As String
        Dim DevID As String
        Dim Status As String
        Dim Verified As String
        Dim WorkCode As String

        PIN = ""
        Verified = ""
        Time = ""
        DevID = ""
        Status = ""
        WorkCode = ""

        OpenFileDialog1.Filter = "1_attlog(*.dat)|*.dat"
        OpenFileDialog1.FileName = "1_attlog.dat"

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' As in the user reader, the stream only supplies the length.
            Dim fs As New System.IO.FileStream(OpenFileDialog1.FileName, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Read)
            Dim filedata As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
            Dim filelen As Integer = Convert.ToInt32(fs.Length)
            fs.Close()
            Dim linelength As Integer

            lvAttLog.Items.Clear()
            Dim i As Integer
            Dim itm As ListViewItem
            i = 0
            ' Log lines end in CR LF (13, 10). Each slice runs from the current start i through
            ' the LF, so it includes the line break. Example: with i = 0 and CR at 40, LF at 41,
            ' linelength is 42 and the next line starts at 42. Bytes after the last CR LF are
            ' never parsed.
            For tmpCnt = 0 To filelen - 2
                If filedata(tmpCnt) = 13 And filedata(tmpCnt + 1) = 10 Then
                    linelength = tmpCnt + 1 + 1 - i
                    Dim buffer(linelength - 1) As Byte
                    Array.Copy(filedata, i, buffer, 0, linelength)
                    attlog.GetAttLogFromDat(buffer, linelength, PIN, Time, DevID, Status, Verified, WorkCode)
                    itm = lvAttLog.Items.Add(PIN)
                    itm.SubItems.Add(Time)
                    itm.SubItems.Add(DevID)
                    itm.SubItems.Add(Status)
                    itm.SubItems.Add(Verified)
                    itm.SubItems.Add(WorkCode)
                    buffer = Nothing
                    i = i + linelength
                    linelength = 0
                End If
            Next

            ' A file with no CR LF gives no lines, so nothing is written and no message is shown.
            If lvAttLog.Items.Count = 0 Then Exit Sub

            Dim logParams As New List(Of MySql.Data.MySqlClient.MySqlParameter)
            For i = 0 To lvAttLog.Items.Count - 1

                ' Looks up the device id for the device number held in column 2 of each log line.
                Sql = New MySql.Data.MySqlClient.MySqlCommand("Select did from dev_info where Mno=@mno  and del=0", DB)
                Sql.Parameters.AddWithValue("@mno", lvAttLog.Items(i).SubItems(2).Text)
                dR = Sql.ExecuteReader()
                dR.Read()
                If dR.HasRows Then
                    ' The device number in column 2 is overwritten with the did value. Later reads
                    ' of that column, including the @dev parameter and DownCal, therefore get the
                    ' device id.
                    lvAttLog.Items(i).SubItems(2).Text = dR("did")
                Else
                    dR.Close()
                    ' A line whose device is not found is skipped. The jump still runs the batch
                    ' check, so a batch that would close at this index is sent anyway.
                    GoTo SendBatch
                End If
                dR.Close()

                If logParams.Count = 0 Then
                    ' Parameter names carry the row index so they stay unique within one multi-row
                    ' statement; row 3, for example, uses @uid3, @sld3, @vm3 and @dev3. stype is
                    ' written as a literal: 1 when the status column's numeric value is 0,
                    ' otherwise 2. For example, "0" and "" give 1, and "1" gives 2.
                    _TQry = "Insert into ShiftLog (userid,sldate,stype,v_mode,devid) values (@uid" & i & ",@sld" & i & "," & IIf(Val(lvAttLog.Items(i).SubItems(3).Text.Trim()) = 0, 1, 2) & ",@vm" & i & ",@dev" & i & ")"
                Else
                    _TQry += ", (@uid" & i & ",@sld" & i & "," & IIf(Val(lvAttLog.Items(i).SubItems(3).Text.Trim()) = 0, 1, 2) & ",@vm" & i & ",@dev" & i & ")"
                End If
                logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@uid" & i, lvAttLog.Items(i).SubItems(0).Text))
                logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@sld" & i, lvAttLog.Items(i).SubItems(1).Text))
                logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@vm" & i, lvAttLog.Items(i).SubItems(4).Text))
                logParams.Add(New MySql.Data.MySqlClient.MySqlParameter("@dev" & i, lvAttLog.Items(i).SubItems(2).Text))

SendBatch:
                If logParams.Count > 0 And (i = lvAttLog.Items.Count - 1 Or ((i + 1) Mod _Max_Split_Cnt) = 0) Then

                    ' A line that clashes with an existing unique key updates that row instead of
                    ' failing the whole batch.
                    _TQry = _TQry & " ON DUPLICATE KEY UPDATE userid = VALUES(userid)"
                    If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.Text, logParams.ToArray(), Nothing, Nothing, Nothing, 0) Then
                        MsgBox("Log Save Failed!!!", MsgBoxStyle.OkOnly)
                        ' Batches sent before a failure stay in the table.
                        Return
                    End If
                    logParams.Clear()
                End If

            Next

            Dim tmpSts As Integer
            Dim tmpTot As Integer
            If lvAttLog.Items.Count > 0 Then
                ' DownCal runs once, with the first line's device id and type 2. The count it
                ' returns is what the status label reports.
                If DownCal(CInt(lvAttLog.Items(0).SubItems(2).Text), 2, tmpSts) = False Then
                    MsgBox("Log Save Failed!!!", MsgBoxStyle.OkOnly)
                    Return
                Else
                    tmpTot = tmpTot + tmpSts
                End If
            End If
            lblDownSts.Visible = True
            ' tmpTot starts at 0, so it still reads 0 when the procedure reports nothing new.
            If tmpTot = 0 Then
                lblDownSts.Text = "No More New Records"
            ElseIf tmpTot > 0 Then
                lblDownSts.Text = tmpTot & " New Records Downloaded"
            End If

            MsgBox("Log Downloaded Successfully", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Try
            ' Disposing the form closes it and releases its controls.
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Calls the stored procedure spDownCalc with the device id and type, and reads its VarChar
    ''' output tOut through the shared Sql command handed to ExecuteQuery. Val followed by CInt
    ''' turns the text into a number, so "12" gives 12 and non-numeric text gives 0. It returns
    ''' False on a failed call or an exception, and in that case _tOut keeps its prior value.
    ''' </summary>
    Private Function DownCal(ByVal _devId As Integer, ByVal _dType As Integer, ByRef _tOut As Integer) As Boolean
        Dim param(2) As MySql.Data.MySqlClient.MySqlParameter
        Try
            param(0) = New MySql.Data.MySqlClient.MySqlParameter("vDevID", MySql.Data.MySqlClient.MySqlDbType.Int32)
            param(0).Value = _devId

            param(1) = New MySql.Data.MySqlClient.MySqlParameter("DType", MySql.Data.MySqlClient.MySqlDbType.Int32)
            param(1).Value = _dType

            param(2) = New MySql.Data.MySqlClient.MySqlParameter("tOut", MySql.Data.MySqlClient.MySqlDbType.VarChar, 15)
            param(2).Direction = ParameterDirection.Output

            If Sql_Con.ExecuteQuery("spDownCalc", Interop.TimeMachine.Data.SqlType.StoredProcedure, param, Sql, Nothing, Nothing, 0) = True Then
                _tOut = CInt(Val(Sql.Parameters("tOut").Value))
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Both radio handlers run the same code and follow whichever button is now checked. Either
    ''' change turns Save off, so a fresh read is needed before saving.
    ''' </summary>
    Private Sub rbLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLog.CheckedChanged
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
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Fires together with rbLog_CheckedChanged when the selection moves, and the second call
    ''' simply sets the same state again.
    ''' </summary>
    Private Sub rbEmployee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEmployee.CheckedChanged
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
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
End Class
