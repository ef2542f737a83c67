Imports MySql.Data.MySqlClient

''' <summary>
''' The program's start: it connects with the saved settings (through the DBServer wizard when they
''' don't connect), then opens the form its arguments choose: none, the colour terminals' upload;
''' "download", their download; "bw" and "bw download", the black-and-white terminals' forms.
''' </summary>
Public Module Start

    ' The status line of the window that shows Download_User.
    Public CurPanel As StatusPanel

    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        If Not ConnectDatabase() Then Call New DBServer().ShowDialog()
        Dim frm As Form = OpenForm(String.Join(" ", args).ToLower)
        If frm IsNot Nothing Then Application.Run(frm)
    End Sub

    ''' <summary>The form the arguments choose, as the start shows it.</summary>
    Public Function OpenForm(ByVal job As String) As Form
        Select Case job
            Case ""
                Return New Form1
            Case "download"
                Dim frm As New Download_User
                CurPanel = New StatusPanel
                frm.Controls.Add(CurPanel)
                frm.Height += CurPanel.Height
                Return frm
            Case "bw"
                Return New PenDriveManagementBW.Form1
            Case "bw download"
                Return New PenDriveManagementBW.Download
        End Select
        Return Nothing
    End Function

    ''' <summary>Opens DB with the saved settings; on failure shows why and returns False.</summary>
    Public Function ConnectDatabase() As Boolean
        Try
            DB = New MySqlConnection("server=" & My.Settings.SERVER & ";port=" & My.Settings.PORT & ";database=" & My.Settings.DB & _
                                     ";user id=" & My.Settings.USER & ";password=" & My.Settings.PASSWORD)
            DB.Open()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DB Connection Error")
            Return False
        End Try
    End Function

    Public Sub DisconnectDatabase()
        DB.Close()
    End Sub

End Module
