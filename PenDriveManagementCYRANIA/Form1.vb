' Lists employees from the combo table in the dgTerminal grid and writes the ones the user ticks
' to a user .dat file made of fixed 72-byte records. LoadUsr runs at form load. It binds the query
' result and inserts three checkbox columns, and dgTerminal_CellFormatting locks each checkbox
' whose source value is empty, which the select-all and clear-all handlers then skip. Writing goes
' from the grid into lvSSRUser through LoadList, and then each list item is packed by
' StructsCYRANIA.UDisk.SetSSRUserInfoToDat and appended to one byte array. The grid column indices
' and the list sub-item order are shared between these methods, so changing one layout means
' changing the others.
Imports MySql.Data.MySqlClient
Imports System.IO


Public Class Form1

    Private Sub btUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUpload.Click
        ' The Upload button runs the same export as the write button.
        Call btnSSR_UserWrite_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Copies every grid row whose Selection box is ticked into lvSSRUser as eight sub-items and
    ''' returns True, or shows the error and returns False. The caller clears the list first, so
    ''' rows are not added twice.
    ''' </summary>
    Private Function LoadList() As Boolean
        Try
            Dim iRow As Integer = 0


            Dim item As ListViewItem
            For iRow = 0 To dgTerminal.RowCount - 1
                If dgTerminal.Item(2, iRow).Value = True Then
                    ' These buffers are 66 and 8 bytes long. If an encoded value is longer,
                    ' Array.Copy throws, the Catch below shows the message and returns False, and
                    ' nothing is written.
                    Dim bName_Pad(65) As Byte
                    Dim bName(65) As Byte
                    Dim bPassW_Pad(7) As Byte
                    Dim bPassW(7) As Byte

                    Dim bUserID_Pad(65) As Byte
                    Dim bUserID(65) As Byte
                    Dim bTimeZones_Pad(7) As Byte
                    Dim bTimeZones(7) As Byte

                    ' Encoding.Default is the system ANSI code page, so the byte length depends on
                    ' the machine's locale. Column 1 is Name, 5 is Pass and 0 is Emp_No,
                    ' following the layout built in LoadUsr.
                    bName = System.Text.Encoding.Default.GetBytes(dgTerminal.Item(1, iRow).Value)
                    bPassW = System.Text.Encoding.Default.GetBytes(dgTerminal.Item(5, iRow).Value)
                    bUserID = System.Text.Encoding.Default.GetBytes(dgTerminal.Item(0, iRow).Value)
                    ' This copies nothing, so bTimeZones_Pad stays all zero bytes.
                    bTimeZones = System.Text.Encoding.Default.GetBytes("")

                    ' Copying into zero-filled buffers gives each value a fixed width once
                    ' decoded, so a 3-byte name becomes 3 characters followed by 63 null
                    ' characters.
                    Array.Copy(bName, 0, bName_Pad, 0, bName.Length)
                    Array.Copy(bPassW, 0, bPassW_Pad, 0, bPassW.Length)
                    Array.Copy(bUserID, 0, bUserID_Pad, 0, bUserID.Length)
                    Array.Copy(bTimeZones, 0, bTimeZones_Pad, 0, bTimeZones.Length)

                    item = lvSSRUser.Items.Add(System.Text.Encoding.Default.GetString(bUserID_Pad))
                    item.SubItems.Add(System.Text.Encoding.Default.GetString(bName_Pad))
                    ' Sub-items 2, 3 and 5 are fixed values that btnSSR_UserWrite_Click reads back
                    ' as nCardNo, nPrivil and nGrpNo.
                    item.SubItems.Add("0")
                    item.SubItems.Add(0)
                    item.SubItems.Add(System.Text.Encoding.Default.GetString(bPassW_Pad))
                    item.SubItems.Add(1)
                    item.SubItems.Add(System.Text.Encoding.Default.GetString(bTimeZones_Pad))
                    ' Sub-item 7 repeats the padded ID, and btnSSR_UserWrite_Click parses it with
                    ' Convert.ToInt32 as nPin.
                    item.SubItems.Add(System.Text.Encoding.Default.GetString(bUserID_Pad))

                End If
            Next
            LoadList = True

        Catch ex As Exception
            MsgBox(ex.Message)
            LoadList = False
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds lvSSRUser from the ticked rows, asks for a file name, and writes one 72-byte record
    ''' per list item, back to back. If LoadList fails, no dialog is shown. If the dialog is
    ''' cancelled, the list stays filled but no file is written.
    ''' </summary>
    Private Sub btnSSR_UserWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSR_UserWrite.Click
        Dim oUserStorage As New StructsCYRANIA.UDisk
        SaveFileDialog1.Filter = "user(*.dat)|*.dat"
        SaveFileDialog1.FileName = "user.dat"
        lvSSRUser.Items.Clear()
        If Not LoadList() Then Return
        Dim iTotalCount As Integer = lvSSRUser.Items.Count
        ' The array is sized before the dialog opens, so 3 ticked users give 216 bytes, written at
        ' offsets 0, 72 and 144. With no rows ticked the array is empty and an empty file is
        ' written.
        Dim bAll_UserData() As Byte = New Byte(iTotalCount * 72 - 1) {}
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim nAll_Offset As Integer = 0
            For Each item As ListViewItem In lvSSRUser.Items
                Dim strUserID As String = item.SubItems(0).Text.Trim
                Dim strName As String = item.SubItems(1).Text.Trim
                ' The fixed sub-items 2, 3 and 5 parse as 0, 0 and 1.
                Dim nCardNo As Integer = Convert.ToInt32(item.SubItems(2).Text.Trim)
                Dim nPrivil As Integer = Convert.ToInt32(item.SubItems(3).Text.Trim)
                Dim strPassW As String = item.SubItems(4).Text.Trim
                Dim nGrpNo As Integer = Convert.ToInt32(item.SubItems(5).Text.Trim)
                Dim sTimeZones As String = item.SubItems(6).Text.Trim
                Dim nPin As Integer = Convert.ToInt32(item.SubItems(7).Text.Trim)
                Dim bUserData(71) As Byte
                ' SetSSRUserInfoToDat receives a fresh 72-byte buffer, whose bytes are then copied
                ' to the running offset. The whole array is written only after the loop, so an
                ' exception on any item leaves no file.
                oUserStorage.SetSSRUserInfoToDat(bUserData, nPin, nPrivil, strPassW, strName, nCardNo, nGrpNo, sTimeZones, strUserID)
                Array.Copy(bUserData, 0, bAll_UserData, nAll_Offset, 72)
                bUserData = Nothing
                nAll_Offset += 72

            Next
            File.WriteAllBytes(SaveFileDialog1.FileName, bAll_UserData)
            MsgBox("Uploaded Successfully")
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadUsr()
    End Sub
    ''' <summary>
    ''' Rebinds dgTerminal to the employee query and rebuilds its extra columns. Returns False when
    ''' the query or the column setup fails.
    ''' </summary>
    Private Function LoadUsr() As Boolean
        Try
            ' Clearing the source and the columns first removes the checkbox columns added by an
            ' earlier call, so the insert indices below give the same layout on every run.
            dgTerminal.DataSource = Nothing
            dgTerminal.ColumnCount = 0
            ' Null finger and Password values become empty strings, so dgTerminal_CellFormatting
            ' can compare them with "" to lock boxes. Rows where del is not 0 or rec equals 2 are
            ' left out.
            _TQry = "select rollno as Emp_No,empname as Name,cast(if(finger is null,'',finger)  as char) as Image,(if(Password is null,'',Password)) as Pass,Privilege,Status,refdev from combo where del=0 and rec<>2 Order by Empname"
            If Not Sql_Con.ExecuteQuery(_TQry, Interop.TimeMachine.Data.SqlType.Text, Nothing, Nothing, Nothing, dT, 0) Then
                Return False
            Else
                dgTerminal.DataSource = dT
                Dim cboUpload As New DataGridViewCheckBoxColumn
                Dim cboPwd As New DataGridViewCheckBoxColumn
                Dim cboPic As New DataGridViewCheckBoxColumn
                cboUpload.Name = "UpEmp"
                cboUpload.HeaderText = "Selection"
                cboUpload.Width = 44
                cboUpload.MinimumWidth = 42
                cboUpload.ThreeState = False
                cboPwd.Name = "UpPwd"
                cboPwd.HeaderText = "Password"
                cboPwd.Width = 42
                cboPwd.MinimumWidth = 42
                cboPwd.ThreeState = False
                cboPic.Name = "UpFinger"
                cboPic.HeaderText = "FingerPrint"
                cboPic.Width = 42
                cboPic.MinimumWidth = 42
                cboPic.ThreeState = False

                ' The insert order sets the final layout: 0 Emp_No, 1 Name, 2 Selection, 3 Image,
                ' 4 FingerPrint, 5 Pass, 6 Password, 7 Privilege, 8 Status, 9 refdev. Each insert
                ' shifts later columns right, so the indices 4 and 6 already count the earlier
                ' inserts.
                dgTerminal.Columns.Insert(2, cboUpload)
                dgTerminal.Columns.Insert(4, cboPic)
                dgTerminal.Columns.Insert(6, cboPwd)

                ' Only Emp_No, Name and the Selection box stay visible, while the hidden columns
                ' still hold the values that LoadList and the formatting handler read by index.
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
                ' Emp_No and Name cannot be edited in the grid, so LoadList exports them as
                ' loaded.
                dgTerminal.Columns(0).ReadOnly = True
                dgTerminal.Columns(1).ReadOnly = True
                dgTerminal.Refresh()
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Locks each checkbox whose paired value is empty: Selection follows Name, FingerPrint follows
    ''' Image, and Password follows Pass. Setting e.Value only changes what is painted, while
    ''' ReadOnly stops the user from ticking the box. The handler runs as cells are formatted for
    ''' display.
    ''' </summary>
    Private Sub dgTerminal_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgTerminal.CellFormatting
        Try
            ' Row index -1 is the column header row, which has no data cells to test.
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 2 Then
                If dgTerminal.Item(1, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal.Item(2, e.RowIndex).ReadOnly = True
                    dgTerminal.Item(2, e.RowIndex).Style.BackColor = Color.LightSlateGray
                Else
                    dgTerminal.Item(2, e.RowIndex).ReadOnly = False
                    dgTerminal.Item(2, e.RowIndex).Style.BackColor = Color.White
                End If
            ElseIf e.ColumnIndex = 4 Then
                If dgTerminal.Item(3, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal.Item(4, e.RowIndex).ReadOnly = True
                    dgTerminal.Item(4, e.RowIndex).Style.BackColor = Color.LightSlateGray

                Else
                    dgTerminal.Item(4, e.RowIndex).ReadOnly = False
                    dgTerminal.Item(4, e.RowIndex).Style.BackColor = Color.White
                End If
            ElseIf e.ColumnIndex = 6 Then
                If dgTerminal.Item(5, e.RowIndex).Value = "" Then
                    e.Value = False
                    dgTerminal.Item(6, e.RowIndex).ReadOnly = True
                    dgTerminal.Item(6, e.RowIndex).Style.BackColor = Color.LightSlateGray
                Else
                    dgTerminal.Item(6, e.RowIndex).ReadOnly = False
                    dgTerminal.Item(6, e.RowIndex).Style.BackColor = Color.White
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Try
            ' Disposing the form closes it, and Cancel below does the same.
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Try
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Ticks every Selection box that is not locked, so rows that dgTerminal_CellFormatting locked
    ''' for an empty Name stay unticked.
    ''' </summary>
    Private Sub lblSSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSSel.Click
        For i As Integer = 0 To dgTerminal.RowCount - 1
            If dgTerminal.Item(2, i).ReadOnly = True Then
                Continue For
            End If
            dgTerminal.Item(2, i).Value = True
        Next
    End Sub
    ''' <summary>
    ''' Unticks every unlocked Selection box, and locked ones are left as they are.
    ''' </summary>
    Private Sub lblSClr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSClr.Click
        For i As Integer = 0 To dgTerminal.RowCount - 1
            If dgTerminal.Item(2, i).ReadOnly = True Then
                Continue For
            End If
            dgTerminal.Item(2, i).Value = False
        Next
    End Sub
End Class
