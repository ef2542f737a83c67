' Loads employee rows from the combo table into a grid, lets the user tick rows in a checkbox
' column, and writes the ticked rows to a user .dat file made of 28-byte records. Form load binds
' the grid through LoadUsr, and CellFormatting locks each checkbox whose neighbouring data cell is
' empty. A write first refills lvUser through LoadList, then parses each list item back into
' numbers and passes them to Structs.UDisk.SetUserInfoToDat, joining the records into one byte
' array. lvUser is the hand-off between grid and file writer, so the subitem order LoadList adds
' must match the order btnUserWrite_Click reads.
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.IO

Partial Public Class Form1

    Private Sub btUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btUpload.Click
        ' The upload button reuses the write handler, so both buttons run the same load-and-save
        ' path.
        Me.btnUserWrite_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Adds one lvUser item per row whose column 2 checkbox is ticked, with subitems in this order:
    ''' number, name, card "0", privilege 0, password, group 1, zone, number again. Any exception is
    ''' shown and returns False, which makes the caller stop before the save dialog.
    ''' </summary>
    Private Function LoadList() As Boolean

        Try
            For idx As Integer = 0 To dgTerminal.RowCount - 1
                If (dgTerminal(2, idx).Value = True) Then
                    Dim tempname As Byte() = New Byte(23) {}

                    Dim pwd As Byte() = New Byte(7) {}
                    Dim tempno As Byte() = New Byte(23) {}
                    Dim tempzone As Byte() = New Byte(7) {}
                    Dim padname As Byte() = New Byte(23) {}
                    Dim padpwd As Byte() = New Byte(7) {}
                    Dim padno As Byte() = New Byte(23) {}
                    Dim padzone As Byte() = New Byte(7) {}
                    ' Column 1 holds Name, column 3 Pass and column 0 Emp_No once LoadUsr has
                    ' inserted its checkbox columns.
                    tempname = Encoding.Default.GetBytes(dgTerminal(1, idx).Value)
                    pwd = Encoding.Default.GetBytes(dgTerminal(3, idx).Value)
                    tempno = Encoding.Default.GetBytes(dgTerminal(0, idx).Value)
                    tempzone = Encoding.Default.GetBytes(0)

                    ' The copies pad each value with zero bytes to 24 or 8 bytes. A longer value
                    ' makes Array.Copy throw, which shows the message and stops the upload.
                    Array.Copy(tempname, 0, padname, 0, tempname.Length)
                    Array.Copy(pwd, 0, padpwd, 0, pwd.Length)
                    Array.Copy(tempno, 0, padno, 0, tempno.Length)
                    Array.Copy(tempzone, 0, padzone, 0, tempzone.Length)

                    Dim item As ListViewItem
                    ' The text keeps the zero-byte padding, so the number becomes a 24-character
                    ' string.
                    item = lvUser.Items.Add(Encoding.Default.GetString(padno))
                    item.SubItems.Add(Encoding.Default.GetString(padname))
                    item.SubItems.Add("0")
                    item.SubItems.Add(0)
                    item.SubItems.Add(Encoding.Default.GetString(padpwd))

                    item.SubItems.Add(1)
                    item.SubItems.Add(Encoding.Default.GetString(padzone))
                    ' The number is added twice; the writer reads this last copy as puid and the
                    ' first as uid.
                    item.SubItems.Add(Encoding.Default.GetString(padno))
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadUsr()
    End Sub

    ''' <summary>
    ''' Rebinds the grid from scratch: clearing DataSource and ColumnCount first keeps checkbox
    ''' columns from a previous call from piling up. Returns False if the query fails.
    ''' </summary>
    Private Function LoadUsr() As Boolean
        Try
            dgTerminal.DataSource = Nothing
            dgTerminal.ColumnCount = 0
            ' Only rows with del=0 and rec<>2 are loaded; null Password and finger become empty
            ' strings, which is what CellFormatting tests for.
            _TQry = "select rollno as Emp_No,empname as Name,(if(Password is null,'',Password)) as Pass,cast(if(finger is null,'',finger)  as char) as Image,Privilege,Status,refdev from combo where del=0 and rec<>2 Order by Empname"
            If Not (Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.SqlDataAdapter, Nothing, Nothing, Nothing, dT, 0) = True) Then Return False
            dgTerminal.DataSource = dT
            Dim UEmp As New DataGridViewCheckBoxColumn
            Dim UPwd As New DataGridViewCheckBoxColumn
            Dim UFinger As New DataGridViewCheckBoxColumn
            UEmp.Name = "UpEmp"
            UEmp.HeaderText = "Selection"
            UEmp.Width = 44
            UEmp.MinimumWidth = 42
            UEmp.ThreeState = False
            UPwd.Name = "UpPwd"
            UPwd.HeaderText = "Password"
            UPwd.Width = 42
            UPwd.MinimumWidth = 42
            UPwd.ThreeState = False
            UFinger.Name = "UpFinger"
            UFinger.HeaderText = "FingerPrint"
            UFinger.Width = 42
            UFinger.MinimumWidth = 42
            UFinger.ThreeState = False

            ' Insert order matters: after the three inserts the layout is Emp_No 0, Name 1, UpEmp
            ' 2, Pass 3, UpFinger 4, Image 5, UpPwd 6, Privilege 7, Status 8, refdev 9.
            dgTerminal.Columns.Insert(2, UEmp)
            dgTerminal.Columns.Insert(4, UFinger)
            dgTerminal.Columns.Insert(6, UPwd)
            ' Hiding columns 3 to 9 leaves only number, name and the Selection checkbox visible;
            ' the widths set for 4 and 6 apply to hidden columns.
            dgTerminal.Columns(3).Visible = False
            dgTerminal.Columns(4).Visible = False
            dgTerminal.Columns(5).Visible = False
            dgTerminal.Columns(6).Visible = False
            dgTerminal.Columns(7).Visible = False
            dgTerminal.Columns(8).Visible = False
            dgTerminal.Columns(9).Visible = False
            dgTerminal.Columns(0).Width = 55
            dgTerminal.Columns(1).Width = 150
            dgTerminal.Columns(2).Width = 110
            dgTerminal.Columns(4).Width = 110
            dgTerminal.Columns(6).Width = 110
            dgTerminal.Columns(0).ReadOnly = True
            dgTerminal.Columns(1).ReadOnly = True
            dgTerminal.Refresh()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Private Sub dgTerminal_CellFormatting(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) _
    Handles dgTerminal.CellFormatting
        Try
            ' Row -1 is the header, which has no cells to lock.
            If (e.RowIndex = -1) Then Return
            If (e.ColumnIndex = 2) Then
                ' A row with an empty Name shows unticked and gets a read-only grey checkbox; the
                ' read-only flag is what lblSSel_Click checks.
                If dgTerminal.Item(1, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal(2, e.RowIndex).ReadOnly = True
                    dgTerminal(2, e.RowIndex).Style.BackColor = Color.LightSlateGray
                Else
                    dgTerminal(2, e.RowIndex).ReadOnly = False
                    dgTerminal(2, e.RowIndex).Style.BackColor = Color.White
                End If
            ElseIf (e.ColumnIndex = 4) Then
                ' Column 4 is locked when Pass (column 3) is empty.
                If dgTerminal.Item(3, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal(4, e.RowIndex).ReadOnly = True
                    dgTerminal(4, e.RowIndex).Style.BackColor = Color.LightSlateGray
                Else
                    dgTerminal(4, e.RowIndex).ReadOnly = False
                    dgTerminal(4, e.RowIndex).Style.BackColor = Color.White
                End If
            ElseIf (e.ColumnIndex = 6) Then
                ' Column 6 is locked when Image (column 5) is empty.
                If dgTerminal.Item(5, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal(6, e.RowIndex).ReadOnly = True
                    dgTerminal(6, e.RowIndex).Style.BackColor = Color.LightSlateGray
                Else
                    dgTerminal(6, e.RowIndex).ReadOnly = False
                    dgTerminal(6, e.RowIndex).Style.BackColor = Color.White
                End If

            End If
        Catch es As Exception
            MsgBox(es.Message & vbNewLine & es.StackTrace)
        End Try
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Try
            ' Disposing the form closes it; Cancel does the same.
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCancel.Click
        Try
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    Private Sub lblSSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSel.Click
        ' Select-all ticks only checkboxes that CellFormatting left editable, so locked rows stay
        ' unticked.
        For idx As Integer = 0 To dgTerminal.RowCount - 1
            If (dgTerminal(2, idx).ReadOnly = False) Then dgTerminal(2, idx).Value = True
        Next

    End Sub

    ''' <summary>
    ''' Clear-all likewise skips locked checkboxes.
    ''' </summary>
    Private Sub lblSClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSClr.Click
        For idx As Integer = 0 To dgTerminal.RowCount - 1
            If (dgTerminal(2, idx).ReadOnly = False) Then dgTerminal(2, idx).Value = False
        Next

    End Sub

    Private Sub btnUserWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserWrite.Click
        Dim tuser As New Structs.UDisk
        SaveFileDialog1.Filter = "user(*.dat)|*.dat"
        SaveFileDialog1.FileName = "user.dat"
        Dim filedata() As Byte
        Dim count As Integer
        Dim total As Integer = 0

        ' Clearing first keeps rows from an earlier write from being saved twice.
        lvUser.Items.Clear()
        If Not LoadList() Then Exit Sub
        count = lvUser.Items.Count
        ' Buffer holds exactly one 28-byte record per item: 3 items give 84 bytes, indices 0 to
        ' 83; 0 items give an empty array and an empty file.
        ReDim filedata((count * 28) - 1)
        Dim item As ListViewItem
        ' Cancelling the dialog writes nothing, though lvUser has already been refilled.
        If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            For Each item In lvUser.Items
                ' Convert.ToInt32 throws on any text that is not a number, and this handler has no
                ' Try, so the exception is not caught here.
                Dim uid As Integer = Convert.ToInt32(item.SubItems(0).Text.Trim)
                Dim name As String = item.SubItems(1).Text.Trim
                Dim card As Integer = Convert.ToInt32(item.SubItems(2).Text.Trim)
                Dim privilege As Integer = Convert.ToInt32(item.SubItems(3).Text.Trim)
                Dim password As String = item.SubItems(4).Text.Trim
                Dim group As Integer = Convert.ToInt32(item.SubItems(5).Text.Trim)
                Dim timezones As Integer = Convert.ToInt32(item.SubItems(6).Text.Trim)
                Dim puid As Integer = Convert.ToInt32(item.SubItems(7).Text.Trim)
                Dim record() As Byte = Nothing
                tuser.SetUserInfoToDat(record, puid, privilege, password, name, card, group, timezones, uid)
                ' Each record lands at offset total: the first at 0, the second at 28 to 55.
                Array.Copy(record, 0, filedata, total, 28)
                total = total + 28
            Next
            ' The whole buffer is written in one call, replacing any existing file of that name.
            System.IO.File.WriteAllBytes(SaveFileDialog1.FileName, filedata)
            MsgBox("Upload Succesfully")
        End If
    End Sub


End Class
