Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>The BLLs' access to the database (connection string "CAS"); values are bound as @p0, @p1, ...</summary>
    Friend Class Db
        ''' <summary>
        ''' Every call opens a new connection from the "CAS" connection string; the caller owns it,
        ''' and Table, Scalar and InTransaction close it with Using.
        ''' </summary>
        Shared Function Open() As NpgsqlConnection
            Dim conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            conn.Open()
            Return conn
        End Function

        Shared Function Command(conn As NpgsqlConnection, sql As String, values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, conn)
            ' Value i is bound as parameter "p" & i, so the SQL must refer to the values as @p0,
            ' @p1, ... in the order they are passed. AddWithValue lets Npgsql infer the type from
            ' the value. Nothing becomes DBNull.Value, so it reaches SQL as NULL. For example,
            ' ("H01", Nothing) binds p0 = 'H01' and p1 = NULL.
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Shared Function Table(sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using conn = Open(), adapter As New NpgsqlDataAdapter(Command(conn, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Shared Function Scalar(sql As String, ParamArray values() As Object) As Object
            Using conn = Open(), cmd = Command(conn, sql, values)
                ' ExecuteScalar answers the first column of the first row, or Nothing when there
                ' is no row.
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Runs work in one transaction: commits and answers True, or rolls back, logs and answers False.</summary>
        Shared Function InTransaction(work As Action(Of NpgsqlConnection)) As Boolean
            Using conn = Open(), tx = conn.BeginTransaction()
                Try
                    ' Commit runs only after all of work succeeds. If work or Commit throws,
                    ' control goes to the Catch.
                    work(conn)
                    tx.Commit()
                    Return True
                Catch ex As Exception
                    ' The exception is rolled back, logged and turned into False, so callers see
                    ' only the Boolean and never the exception.
                    tx.Rollback()
                    Call New GenFunction().AddToLogFile("Transaction failed: " + ex.Message, ex, "", "")
                    Return False
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Takes the caller's connection, so several statements inside an InTransaction share one
        ''' connection. Answers the number of affected rows.
        ''' </summary>
        Shared Function Execute(conn As NpgsqlConnection, sql As String, ParamArray values() As Object) As Integer
            Using cmd = Command(conn, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
