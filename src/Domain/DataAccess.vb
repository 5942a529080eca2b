Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Runs parameterised SQL against the database named by the HospitalDb connection string. In the
    ''' SQL the values are @p0, @p1 and so on, in the order they are given; Nothing is sent as NULL.
    ''' </summary>
    Friend Module DataAccess

        Friend Function Connect() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("HospitalDb").ConnectionString)
            con.Open()
            Return con
        End Function

        Friend Function NewCommand(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tx)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Friend Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = Connect(), adapter As New NpgsqlDataAdapter(NewCommand(con, Nothing, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Friend Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using con As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = NewCommand(con, Nothing, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function

    End Module

End Namespace
