Imports System.Reflection
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: a known database, the forms' private parts and handlers, and modal dialogs
''' answered in turn.
''' </summary>
Public Module Helpers

    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Connects as the program does and lays a known database: employees 1 Alice, 2 Bob, 3 with no
    ''' name, 4 deleted, 5 with rec 2; terminal 7 (did 1) live, terminal 8 (did 2) deleted.
    ''' </summary>
    Public Sub Reset()
        Assert.Empty(Answering(Sub() Assert.True(ConnectDatabase())))
        Exec("truncate combo; truncate dev_info; truncate ShiftLog;" & _
             "insert into combo (rollno,empname,password,del,rec) values (1,'Alice','11',0,0),(2,'Bob','22',0,0),(3,'','',0,0),(4,'Gone','44',1,0),(5,'Old','55',0,2);" & _
             "insert into dev_info (Mno,del) values (7,0),(8,1)")
    End Sub

    Public Sub Exec(ByVal statement As String)
        Call New MySqlCommand(statement, DB).ExecuteNonQuery()
    End Sub

    Public Function Rows(ByVal query As String) As List(Of String)
        Dim table As New DataTable
        Call New MySqlDataAdapter(query, DB).Fill(table)
        Return table.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToList
    End Function

    ''' <summary>The form the start opens for these arguments, shown.</summary>
    Public Function Shown(ByVal job As String) As Form
        Dim frm As Form = OpenForm(job)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Checks the upload form's list (deleted and rec 2 rows left out, the nameless row locked
    ''' against Select All; Clear All), ticks Bob alone and uploads; returns the file written.
    ''' </summary>
    Public Function UploadOnlyBob(ByVal job As String, ByVal message As String) As Byte()
        Dim frm As Form = Shown(job)
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        Assert.Equal({"3", "1", "2"}, Column(grid, 0))
        Handle(frm, "lblSSel_Click")
        Assert.Equal({False, True, True}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        Handle(frm, "lblSClr_Click")
        Assert.Equal({False, False, False}, Enumerable.Range(0, 3).Select(Function(r) CBool(grid(2, r).Value)).ToArray)
        grid(2, 2).Value = True
        Dim file As String = NewFile("user.dat")
        Assert.Equal({message}, Answering(Sub() Handle(frm, "btUpload_Click"), file, "OkClick"))
        frm.Dispose()
        Return IO.File.ReadAllBytes(file)
    End Function

    ''' <summary>A new 1_attlog.dat of these lines, their fields parted by "|".</summary>
    Public Function AttLog(ByVal ParamArray lines() As String) As String
        Dim file As String = NewFile("1_attlog.dat")
        IO.File.WriteAllText(file, String.Concat(lines.Select(Function(l) l.Replace("|", vbTab) & vbCrLf)))
        Return file
    End Function

    ''' <summary>
    ''' Writes file with the upload form (every unlocked employee ticked), takes Alice's row out of
    ''' use and renames Bob, then reads the file into the download form, which it returns.
    ''' </summary>
    Public Function DownloadedUpload(ByVal upload As String, ByVal download As String, ByVal file As String) As Form
        Dim frm As Form = Shown(upload)
        Handle(frm, "lblSSel_Click")
        Answering(Sub() Handle(frm, "btUpload_Click"), file, "OkClick")
        frm.Dispose()
        ' Saving Alice then inserts a new row; Bob's is updated.
        Exec("update combo set del=1 where rollno=1; update combo set empname='Robert' where rollno=2")
        frm = Shown(download)
        Part(frm, "rbEmployee").Checked = True
        Assert.Empty(Answering(Sub() Handle(frm, "btDown_Click"), file))
        Return frm
    End Function

    ''' <summary>
    ''' Ticks a row's Select box as a click does (its cell made current, changed through the edit state,
    ''' then left for the other row) and saves.
    ''' </summary>
    Public Sub SaveTicked(ByVal frm As Form, ByVal row As Integer)
        Dim grid As DataGridView = Part(frm, "dgTerminal")
        grid.CurrentCell = grid(2, row)
        CType(grid(2, row), IDataGridViewEditingCell).EditingCellFormattedValue = True
        grid.NotifyCurrentCellDirty(True)
        grid.CurrentCell = grid(0, 1 - row)
        Assert.Equal({"Terminal data added successfully!!!"}, Answering(Sub() Handle(frm, "btSave_Click"), "OkClick"))
    End Sub

    ''' <summary>A form's control or field, by name.</summary>
    Public Function Part(ByVal owner As Object, ByVal name As String) As Object
        Dim t As Type = owner.GetType
        Do
            Dim p As PropertyInfo = t.GetProperty(name, Hidden Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(owner, Nothing)
            Dim f As FieldInfo = t.GetField(name, Hidden Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(owner)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>Runs one of a form's event handlers, as a click does.</summary>
    Public Sub Handle(ByVal owner As Object, ByVal handler As String)
        owner.GetType.GetMethod(handler, Hidden).Invoke(owner, New Object() {owner, EventArgs.Empty})
    End Sub

    ''' <summary>Column col of each grid row, as text.</summary>
    Public Function Column(ByVal grid As DataGridView, ByVal col As Integer) As String()
        Return Enumerable.Range(0, grid.RowCount).Select(Function(r) CStr(grid(col, r).Value)).ToArray
    End Function

    Public Function NewFile(ByVal name As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "_" & name)
    End Function

    ''' <summary>
    ''' Runs action, answering each modal dialog it opens with the next answer: a file dialog takes
    ''' a path, a message box or form the name of its handler to run (OkClick, NoClick,
    ''' btConnect_Click). Returns the message boxes' texts; a dialog with no answer left is
    ''' cancelled and said as "unexpected".
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim said As New List(Of String)
        Dim left As New Queue(Of String)(answers)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   answered.RemoveWhere(Function(f) Not f.Visible)
                                   Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                   If top Is Nothing OrElse answered.Contains(top) Then Return
                                   answered.Add(top)
                                   Dim answer As String = If(left.Count > 0, left.Dequeue(), Nothing)
                                   top.BeginInvoke(New Action(Sub() Reply(top, answer, said)))
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return said
    End Function

    Private Sub Reply(ByVal box As Form, ByVal answer As String, ByVal said As List(Of String))
        Dim owner As FieldInfo = box.GetType.GetField("owner", Hidden)
        If answer Is Nothing Then
            said.Add("unexpected: " & box.Text)
            box.DialogResult = DialogResult.Cancel
        ElseIf owner IsNot Nothing Then
            Dim dialog As Object = owner.GetValue(box)
            Part(dialog, "fileNameComboBox").Text = answer
            Part(dialog, "openSaveButton").PerformClick()
        Else
            Dim text As FieldInfo = box.GetType.GetField("msgbox_text", Hidden)
            If text IsNot Nothing Then said.Add(CStr(text.GetValue(box)))
            Handle(box, answer)
        End If
    End Sub

End Module
