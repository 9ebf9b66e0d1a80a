Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The page's database, named by the "Refund" connection string. Values reach the SQL as the
    ''' parameters @p0, @p1, ... in the order they are given.
    ''' </summary>
    Friend Module Db
        ''' <summary>The bills of the admission @p0, or with no admission, of patient @p1's visit on day @p2 (yyyy-MM-dd).</summary>
        Public Const PatientBills As String = "((@p0 <> '' AND b.IPNO = @p0) OR (@p0 = '' AND b.IPNO = '' AND b.PT_NO = @p1 AND date(b.BMD_DATE) = @p2))"

        Public Function Open() As SqliteConnection
            Dim con As New SqliteConnection(ConfigurationManager.ConnectionStrings("Refund").ConnectionString)
            con.Open()
            Return con
        End Function

        Public Function Command(ByVal con As SqliteConnection, ByVal sql As String, ByVal values() As Object) As SqliteCommand
            Dim cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), ""))
            Next
            Return cmd
        End Function

        Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As SqliteConnection = Open(), adapter As New SqliteDataAdapter(Command(con, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using con As SqliteConnection = Open(), cmd As SqliteCommand = Command(con, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The day as the SQL compares it with date().</summary>
        Public Function Day(ByVal value As Date) As String
            Return value.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module
End Namespace
