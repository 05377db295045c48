Imports MySql.Data.MySqlClient

' The tests share one MariaDB server (scripts/setup.sh): they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Direct access to the test databases, for the data a test prepares and the rows it checks.
Public Module TestDb

    Public Function Ligar(vBD As String) As MySqlConnection
        Dim vCon As New MySqlConnection("server=127.0.0.1;uid=hc;pwd=hc;database=" & vBD & ";Allow User Variables=True;Convert Zero Datetime=True")
        vCon.Open()
        Return vCon
    End Function

    ' Runs one or more statements; values are passed as @p0, @p1, ...
    Public Function Exec(vBD As String, vSQL As String, ParamArray vValores() As Object) As Integer
        Return Correr(vBD, vSQL, vValores, Function(vCmd) vCmd.ExecuteNonQuery())
    End Function

    Public Function Scalar(vBD As String, vSQL As String, ParamArray vValores() As Object) As Object
        Return Correr(vBD, vSQL, vValores, Function(vCmd) vCmd.ExecuteScalar())
    End Function

    Public Function Tabela(vBD As String, vSQL As String, ParamArray vValores() As Object) As DataTable
        Return Correr(vBD, vSQL, vValores,
            Function(vCmd)
                Dim vDt As New DataTable
                vDt.Load(vCmd.ExecuteReader())
                Return vDt
            End Function)
    End Function

    ' vSQL with its values bound as @p0, @p1, ... on a connection of its own, handed to vAccao.
    Private Function Correr(Of T)(vBD As String, vSQL As String, vValores() As Object, vAccao As Func(Of MySqlCommand, T)) As T
        Using vCon = Ligar(vBD), vCmd As New MySqlCommand(vSQL, vCon)
            For i = 0 To vValores.Length - 1
                vCmd.Parameters.AddWithValue("@p" & i, vValores(i))
            Next
            Return vAccao(vCmd)
        End Using
    End Function

End Module
