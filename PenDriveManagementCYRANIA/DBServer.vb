Imports MySql.Data.MySqlClient
Public Class DBServer

    ''' <summary>
    ''' Set to 1 only after a successful connect so that the close triggered by setting DialogResult
    ''' skips the exit prompt; FormClosing resets it to 0.
    ''' </summary>
    Dim MdiCall As Integer
    Dim OdbcDsn As New ODBC.DSN
    Private Sub DBServer_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A flagged close comes from btConnect, so the form closes without asking.
            If (MdiCall = 1) Then
                MdiCall = 0
                Exit Sub
            End If
            ' Only user-initiated closes prompt; closes for any other reason go ahead silently.
            If e.CloseReason = CloseReason.UserClosing Then
                If MsgBox("This action will close the application." & vbCrLf & vbCrLf & _
             vbTab & "Do you want to close this Database Connection wizard?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, _
                    "DB Connection Error") = vbNo Then
                    ' Answering No keeps the wizard open, while Yes ends the whole process with
                    ' End rather than just closing this form.
                    e.Cancel = True
                Else
                    End
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DBServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            PictureBox1.Image = My.Resources.Server

            Dim ctl As Control
            ' Only the form's direct child controls are hooked, so controls nested inside
            ' containers do not get the Enter-to-Tab behaviour.
            For Each ctl In Me.Controls
                AddHandler ctl.KeyDown, AddressOf KeyDown_Event
            Next

        Catch ex As Exception
        End Try
    End Sub


    Private Sub btVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btVerify.Click
        Try
            If tbServerName.Text.Trim = "" Then
                MsgBox("Enter the server name!!!", MsgBoxStyle.Exclamation, "DB Connection Error")
                tbServerName.Focus()
                Exit Sub
            End If
            If tbDatabase.Text.Trim = "" Then
                MsgBox("Enter the Database name!!!", MsgBoxStyle.Exclamation, "DB Connection Error")
                tbDatabase.Focus()
                Exit Sub
            End If

            ' The trimmed values go into settings before ConnectDatabase is called, but they are
            ' not saved to disk here; only btConnect calls My.Settings.Save.
            My.Settings.SERVER = tbServerName.Text.Trim
            My.Settings.DB = tbDatabase.Text.Trim

            If ConnectDatabase() Then
                MsgBox("Verified Successfully", MsgBoxStyle.Information, "DB Connection")
                ' Verify only tests the connection, so it disconnects straight away and moves
                ' focus to Connect.
                DisconnectDatabase()
                btConnect.Focus()
            Else
                ' On failure the server name is selected so it can be retyped at once.
                tbServerName.SelectAll()
                tbServerName.Focus()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConnect.Click
        Try
            If tbServerName.Text.Trim = "" Then
                MsgBox("Enter the server name!!!", MsgBoxStyle.Exclamation, "DB Connection Error")
                tbServerName.Focus()
                Exit Sub
            End If
            If tbDatabase.Text.Trim = "" Then
                MsgBox("Enter the Database name!!!", MsgBoxStyle.Exclamation, "DB Connection Error")
                tbDatabase.Focus()
                Exit Sub
            End If

            My.Settings.SERVER = tbServerName.Text.Trim
            My.Settings.DB = tbDatabase.Text.Trim

            If ConnectDatabase() Then


                Dim drv As String
                ' drv is padded to 255 spaces before checkMySQLDriver, and the same variable is
                ' then passed on to MakeMySQLDSN.
                drv = Space(255)
                ' A missing driver only shows a warning; the DSN step and the success message
                ' still run.
                If OdbcDsn.checkMySQLDriver(drv) = False Then
                    MsgBox("MySQL ODBC 3.51 Driver Is Not Installed." & vbCrLf & _
                           " Please Install The MySQl ODBC 3.51 Driver First.", MsgBoxStyle.Exclamation, "DB Connection")
                End If
                ' The DSN is built from the saved database, user, password, server and port
                ' settings, each trimmed.
                If OdbcDsn.MakeMySQLDSN(Trim(My.Settings.DB), "Report", "MySQL ODBC 3.51 Driver DSN", drv, _
                                        Trim(My.Settings.USER), Trim(My.Settings.PASSWORD), Trim(My.Settings.SERVER), _
                                        Trim(My.Settings.PORT), 3, "") = False Then
                End If
                MsgBox("Server Connected Successfully", MsgBoxStyle.Information, "DB Connection")
                My.Settings.Save()
                ' The flag must be set before DialogResult, because assigning DialogResult closes
                ' the form and runs FormClosing.
                MdiCall = 1
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                tbServerName.SelectAll()
                tbServerName.Focus()
            End If


        Catch ex As Exception

        End Try
    End Sub


    Private Sub KeyDown_Event(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            'Enter Key to Tab Key Function
            If e.KeyCode = Keys.Enter Then
                ' Pressing Enter moves focus to the next control in tab order, as Tab would.
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
