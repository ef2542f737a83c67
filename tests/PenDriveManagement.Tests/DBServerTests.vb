Imports Microsoft.Win32

''' <summary>The DBServer connection wizard, which the start shows when the saved settings don't connect.</summary>
Public Class DBServerTests

    ''' <summary>
    ''' One wizard for each test instance; the tests show and hide it, and ShowDialog reuses it.
    ''' </summary>
    Private ReadOnly frm As New DBServer

    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub EmptyServerOrDatabaseNameIsAskedFor()
        frm.Show()
        ' A single space counts as no name, and focus goes back to the box that needs filling.
        Part(frm, "tbServerName").Text = " "
        Assert.Equal({"Enter the server name!!!"}, Answering(Sub() Handle(frm, "btVerify_Click"), "OkClick"))
        Assert.Same(Part(frm, "tbServerName"), frm.ActiveControl)
        Part(frm, "tbServerName").Text = "localhost"
        Part(frm, "tbDatabase").Text = ""
        Assert.Equal({"Enter the Database name!!!"}, Answering(Sub() Handle(frm, "btConnect_Click"), "OkClick"))
        Assert.Same(Part(frm, "tbDatabase"), frm.ActiveControl)
        frm.Hide()
    End Sub

    <Fact>
    Public Sub VerifyShowsTheConnectionsErrorOrSucceedsAndDisconnects()
        frm.Show()
        ' A .invalid host name never resolves, so Verify can only report the driver's error.
        Part(frm, "tbServerName").Text = "nosuchhost.invalid"
        Dim said As List(Of String) = Answering(Sub() Handle(frm, "btVerify_Click"), "OkClick")
        Assert.Single(said)
        Assert.NotEqual("Verified Successfully", said(0))
        Part(frm, "tbServerName").Text = "localhost"
        Assert.Equal({"Verified Successfully"}, Answering(Sub() Handle(frm, "btVerify_Click"), "OkClick"))
        ' After a successful verify the shared DB is left closed.
        Assert.Equal(ConnectionState.Closed, DB.State)
        frm.Hide()
    End Sub

    <Fact>
    Public Sub ConnectRegistersTheReportDsnAndClosesWithOk()
        ' The ODBC key tree is removed first so Connect has to write the Report DSN; False lets
        ' the delete pass when the tree is absent.
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\ODBC\ODBC.INI", False)
        Part(frm, "tbServerName").Text = "localhost"
        Dim result As DialogResult
        ' The answers go in turn: btConnect_Click on the wizard, then OK on the driver message and
        ' OK on the success message. The dialog still returns OK and the DSN is written.
        Assert.Equal({"MySQL ODBC 3.51 Driver Is Not Installed." & vbCrLf & " Please Install The MySQl ODBC 3.51 Driver First.", "Server Connected Successfully"}, _
                     Answering(Sub() result = frm.ShowDialog(), "btConnect_Click", "OkClick", "OkClick"))
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal(ConnectionState.Open, DB.State)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\Report")
            Assert.Equal("zendanor_finger", key.GetValue("DATABASE"))
            Assert.Equal("localhost", key.GetValue("SERVER"))
        End Using
        ' What was saved connects the next start.
        CType(GetType(DBServer).Assembly.GetType("PenDriveManagementCYRANIA.My.MySettings").GetField("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase).Reload()
        Assert.Empty(Answering(Sub() Assert.True(ConnectDatabase())))
        frm.Hide()
    End Sub

    <Fact>
    Public Sub ClosingTheWizardAsksFirstAndNoKeepsItOpen()
        frm.Show()
        ' Answering No to the close question keeps the wizard visible, so the close was cancelled.
        Assert.Equal({"This action will close the application." & vbCrLf & vbCrLf & vbTab & "Do you want to close this Database Connection wizard?"}, _
                     Answering(Sub() frm.Close(), "NoClick"))
        Assert.True(frm.Visible)
        frm.Hide()
    End Sub

End Class
