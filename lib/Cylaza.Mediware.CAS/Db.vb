Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' Connection and command helpers of the library. The connection string is the one named CAS
    ''' in the configuration file. Values always go in as parameters: args are name, value pairs.
    ''' </summary>
    Friend Module Db

        Friend Function Open() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            con.Open()
            Return con
        End Function

        Friend Function Command(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal args() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tx)
            For i As Integer = 0 To args.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), If(args(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        Friend Function GetTable(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = Open(), cmd As NpgsqlCommand = Command(con, Nothing, sql, args)
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        Friend Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using con As NpgsqlConnection = Open()
                Return Scalar(con, Nothing, sql, args)
            End Using
        End Function

        ''' <summary>As Scalar, on an open connection, within transaction tx.</summary>
        Friend Function Scalar(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal args() As Object) As Object
            Using cmd As NpgsqlCommand = Command(con, tx, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Friend Function Execute(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using con As NpgsqlConnection = Open()
                Return Execute(con, Nothing, sql, args)
            End Using
        End Function

        ''' <summary>As Execute, on an open connection, within transaction tx.</summary>
        Friend Function Execute(ByVal con As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal args() As Object) As Integer
            Using cmd As NpgsqlCommand = Command(con, tx, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>A serial number typed as text by the page; 0 (matches nothing) when it is not a number.</summary>
        Friend Function ToInt(ByVal text As String) As Integer
            Dim n As Integer
            Integer.TryParse(text, n)
            Return n
        End Function

        ''' <summary>Patient number width, the settings row PatientNoWidth.</summary>
        Friend Function PatientNoWidth() As Integer
            Return CInt(Scalar("SELECT value FROM app_setting WHERE name = 'PatientNoWidth'"))
        End Function

    End Module

End Namespace
