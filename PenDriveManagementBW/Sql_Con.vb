Imports MySql.Data.MySqlClient

Namespace Interop.TimeMachine.Data
    ''' <summary>
    ''' How Sql_Con.ExecuteQuery runs a query: SqlDataAdapter fills a table, SqlText hands back a
    ''' reader, Text does what the caller's arguments ask, StoredProcedure calls a procedure.
    ''' </summary>
    Public Enum SqlType
        Text
        SqlText
        SqlDataAdapter
        StoredProcedure
    End Enum
End Namespace

''' <summary>
''' The data layer both parts share: the open connection and the command, reader, table and query
''' text the forms keep between calls.
''' </summary>
Public Module Sql_Con

    Public DB As MySqlConnection
    Public Sql As MySqlCommand
    Public dR As MySqlDataReader
    ' A table is handed in, so that a Text query can tell a table fill from a reader.
    Public dT As New DataTable
    Public _TQry As String
    ' Rows per multi-row INSERT of the log downloads.
    Public _Max_Split_Cnt As Integer = 100

    ''' <summary>
    ''' Runs _Qry on DB with _Params. A table handed in (or SqlDataAdapter) is filled anew; otherwise
    ''' a statement that returns rows hands its open reader back in _Reader, and one that returns
    ''' none is done when this returns. The command comes back in _Cmd, so that a procedure's
    ''' output parameters can be read; callers pass 0 for _Reserved. On an error it shows why and
    ''' returns False.
    ''' </summary>
    Public Function ExecuteQuery(ByVal _Qry As String, Optional ByVal _Type As Interop.TimeMachine.Data.SqlType = Interop.TimeMachine.Data.SqlType.Text, _
                                 Optional ByVal _Params() As MySqlParameter = Nothing, Optional ByRef _Cmd As MySqlCommand = Nothing, _
                                 Optional ByRef _Reader As MySqlDataReader = Nothing, Optional ByRef _Table As DataTable = Nothing, _
                                 Optional ByVal _Reserved As Integer = 0) As Boolean
        Try
            _Cmd = New MySqlCommand(_Qry, DB)
            If _Type = Interop.TimeMachine.Data.SqlType.StoredProcedure Then _Cmd.CommandType = CommandType.StoredProcedure
            If _Params IsNot Nothing Then _Cmd.Parameters.AddRange(_Params)
            If _Type = Interop.TimeMachine.Data.SqlType.SqlDataAdapter Or _Table IsNot Nothing Then
                _Table = New DataTable
                Dim da As New MySqlDataAdapter(_Cmd)
                da.Fill(_Table)
            Else
                _Reader = _Cmd.ExecuteReader()
                ' Closing the reader of a procedure call also fetches its output parameters.
                If _Reader.FieldCount = 0 Then _Reader.Close()
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Database Error")
            Return False
        End Try
    End Function

End Module
