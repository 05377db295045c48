' Stand-in for SQL Server and its SqlClient provider: the System.Data.SqlClient types the
' programs call, on the same MariaDB engine as the OLE DB stand-in (SqlServer.OleDb.vb).
' Parameters are named (@name) as in SqlClient.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Namespace Global.System.Data.SqlClient

    Public Class SqlConnection
        Friend Motor As New TSqlLigacao

        Public Sub New()
        End Sub

        Public Sub New(pConnectionString As String)
            Motor.Cadeia = pConnectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Motor.Estado
            End Get
        End Property

        Public Sub Open()
            Motor.Abrir()
        End Sub

        Public Sub Close()
            Motor.Fechar()
        End Sub
    End Class

    Public Class SqlParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class SqlParameterCollection
        Friend Lista As New List(Of SqlParameter)

        Public Function AddWithValue(pParameterName As String, pValue As Object) As SqlParameter
            Dim vPar As New SqlParameter With {.ParameterName = pParameterName, .Value = pValue}
            Lista.Add(vPar)
            Return vPar
        End Function
    End Class

    Public Class SqlCommand
        Implements IDisposable
        Public Property CommandText As String = ""
        Public Property Connection As SqlConnection
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New SqlParameterCollection

        Public Sub New(pCommandText As String, pConnection As SqlConnection)
            CommandText = pCommandText
            Connection = pConnection
        End Sub

        Friend Function Valores() As Dictionary(Of String, Object)
            Dim vValores As New Dictionary(Of String, Object)
            For Each vPar In Parameters.Lista
                Dim vNome = vPar.ParameterName.ToLowerInvariant()
                vValores(If(vNome.StartsWith("@"), vNome, "@" & vNome)) = vPar.Value
            Next
            Return vValores
        End Function

        Private Function Executar(pModo As Integer) As Object
            If Connection Is Nothing Then Throw New InvalidOperationException("ExecuteScalar: Connection property has not been initialized.")
            Return Connection.Motor.Executar(CommandText, Nothing, Valores(), pModo, CommandTimeout)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return CInt(Executar(0))
        End Function

        Public Function ExecuteScalar() As Object
            Return Executar(1)
        End Function

        ''' <summary>
        ''' Does nothing in this stub, while the real SqlCommand.Dispose releases the command's
        ''' resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlDataAdapter
        Public Property SelectCommand As SqlCommand

        Public Sub New(pSelectCommand As SqlCommand)
            SelectCommand = pSelectCommand
        End Sub

        Public Sub New(pSelectCommandText As String, pSelectConnection As SqlConnection)
            SelectCommand = New SqlCommand(pSelectCommandText, pSelectConnection)
        End Sub

        ' Opens the connection when it is closed and closes it again afterwards, as a data adapter does.
        Public Function Fill(pDataTable As DataTable) As Integer
            ' A SelectCommand or Connection left as Nothing gives a NullReferenceException here,
            ' while SqlClient's Fill throws InvalidOperationException.
            Dim vMotor = SelectCommand.Connection.Motor
            Dim vFechada = vMotor.Estado <> ConnectionState.Open
            Try
                Using vAdaptador As New MySqlDataAdapter(vMotor.Comando(SelectCommand.CommandText, Nothing, SelectCommand.Valores(), SelectCommand.CommandTimeout))
                    Return vAdaptador.Fill(pDataTable)
                End Using
            Finally
                If vFechada Then vMotor.Fechar()
            End Try
        End Function
    End Class

End Namespace
