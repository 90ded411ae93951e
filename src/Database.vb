Imports MySql.Data.MySqlClient

Namespace Global.AccPac.Database
    ''' <summary>
    ''' The program's database helpers. kind names the database client; MySQL through MySql.Data
    ''' is the only one here. Values after the SQL are bound to @p0, @p1, ... in that order.
    ''' </summary>
    Public Module DatabaseHelpers
        Private Function NewCommand(ByVal conn As MySqlConnection, ByVal sql As String, ByVal values() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd
        End Function

        Public Function getdata(ByVal kind As String, ByVal connection As String, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using conn As New MySqlConnection(connection)
                Using da As New MySqlDataAdapter(NewCommand(conn, sql, values))
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>Runs one or more ';'-separated statements; "" on success, else the error text.</summary>
        Public Function exec_sql(ByVal kind As String, ByVal connection As String, ByVal sql As String) As String
            Try
                Using conn As New MySqlConnection(connection)
                    conn.Open()
                    NewCommand(conn, sql, {}).ExecuteNonQuery()
                End Using
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>The first column of the first row as text; "" when there is no row or it is NULL.</summary>
        Public Function getitem(ByVal kind As String, ByVal connection As String, ByVal sql As String, ByVal ParamArray values() As Object) As String
            Using conn As New MySqlConnection(connection)
                conn.Open()
                Dim v As Object = NewCommand(conn, sql, values).ExecuteScalar()
                Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
            End Using
        End Function

        Public Function check_tranexist(ByVal kind As String, ByVal connection As String, ByVal table As String, ByVal condition As String) As Boolean
            Return getdata(kind, connection, "select 1 from " & table & " where " & condition & " limit 1").Rows.Count > 0
        End Function
    End Module
End Namespace
