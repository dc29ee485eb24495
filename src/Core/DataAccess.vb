Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>Runs the business classes' SQL on the PostgreSQL database that web.config names.</summary>
    Friend Module DataAccess

        ''' <summary>
        ''' Opens a fresh connection on each call, from the PharmacyStore connection string; the
        ''' caller owns it and must dispose it, as GetTable and UpdatePOApprDisp do with Using.
        ''' </summary>
        Friend Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>A command whose parameters come as name/value pairs: "ho", hoCode, ...</summary>
        Friend Function CreateCommand(ByVal sql As String, ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal nameValues() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tran)
            ' nameValues alternates names and values, so its count must be even; a trailing name
            ' with no value would make nameValues(i + 1) index past the end.
            For i As Integer = 0 To nameValues.Length - 1 Step 2
                ' Nothing becomes DBNull.Value, so "ho", Nothing binds @ho to SQL NULL.
                cmd.Parameters.AddWithValue(CStr(nameValues(i)), If(nameValues(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        Friend Function GetTable(ByVal sql As String, ByVal ParamArray nameValues() As Object) As DataTable
            Dim table As New DataTable
            ' When the Using block ends, the adapter, command and connection are disposed, and the
            ' filled table is returned with no connection behind it.
            Using con As NpgsqlConnection = OpenConnection(), cmd As NpgsqlCommand = CreateCommand(sql, con, Nothing, nameValues), adapter As New NpgsqlDataAdapter(cmd)
                adapter.Fill(table)
            End Using
            Return table
        End Function

    End Module

End Namespace
