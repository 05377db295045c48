' Stand-in for SQL Server and its OLE DB provider (SQLOLEDB). There is no SQL Server here and
' Mono's System.Data.OleDb throws on every call, so these System.Data.OleDb types (only the
' members the programs call) hand on to MySql.Data against MariaDB: the connection string's
' server/uid/pwd/database name the MariaDB server, login and database; "?" parameters bind in
' order; the Transact-SQL is rewritten by TSql (SqlServer.TSql.vb). The same engine serves the
' SqlClient stand-in (SqlServer.SqlClient.vb).
Imports System.Collections.Generic
Imports System.Data
Imports MySql.Data.MySqlClient

Namespace Global.System.Data.OleDb

    ' The rows a command returned, read at once, so the connection is free for the next command
    ' while the program still walks them (SQL Server's provider opens another connection then).
    Friend NotInheritable Class TSqlResultado
        Public Nomes As New List(Of String)
        Public Linhas As New List(Of Object())
    End Class

    ' One connection to MariaDB standing for one to SQL Server.
    Friend NotInheritable Class TSqlLigacao
        Private Shared ReadOnly mEsquemas As New Dictionary(Of String, TSqlEsquema)
        Public Cadeia As String = ""
        Public Ligacao As MySqlConnection

        Public ReadOnly Property Estado As ConnectionState
            Get
                If Ligacao Is Nothing OrElse Ligacao.State <> ConnectionState.Open Then Return ConnectionState.Closed
                Return ConnectionState.Open
            End Get
        End Property

        ' server (also Data Source, instance "host\SQLEXPRESS", "(local)"), uid/User ID, pwd/Password, database/Initial Catalog.
        Public Sub Abrir()
            ' A second Open on an open connection returns quietly in this stub, whereas the real
            ' OleDbConnection.Open throws InvalidOperationException.
            If Estado = ConnectionState.Open Then Exit Sub
            Dim vServidor = "127.0.0.1", vUser = "", vPwd = "", vBD = ""
            For Each vPar In Cadeia.Split(";"c)
                Dim vIgual = vPar.IndexOf("="c)
                If vIgual < 0 Then Continue For
                Dim vValor = vPar.Substring(vIgual + 1).Trim()
                ' Keys not matched here, such as Provider or Integrated Security, are ignored in
                ' this stub; with Integrated Security=SSPI the real provider logs on with the
                ' Windows account, not uid and pwd.
                Select Case vPar.Substring(0, vIgual).Trim().ToLowerInvariant()
                    Case "server", "data source", "address", "addr", "network address"
                        ' The instance name after \ and any port after a comma are dropped, and
                        ' the builder below always uses port 3306, whereas SQL Server would reach
                        ' that instance or port; e.g. "tcp:srv\SQLEXPRESS,1433" gives srv.
                        vServidor = vValor.Split("\"c)(0).Split(","c)(0).Trim()
                        If vServidor.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase) Then vServidor = vServidor.Substring(4)
                        If vServidor = "." OrElse vServidor = "" OrElse vServidor.ToLowerInvariant() = "(local)" OrElse vServidor.ToLowerInvariant() = "localhost" Then vServidor = "127.0.0.1"
                    Case "uid", "user id", "user", "userid" : vUser = vValor
                    Case "pwd", "password" : vPwd = vValor
                    Case "database", "initial catalog" : vBD = vValor
                End Select
            Next
            Dim vCsb As New MySqlConnectionStringBuilder With {.Server = vServidor, .Port = 3306, .UserID = vUser, .Password = vPwd, .Database = vBD,
                .AllowUserVariables = True, .ConvertZeroDateTime = True, .CharacterSet = "utf8mb4", .SslMode = MySqlSslMode.Disabled}
            Ligacao = New MySqlConnection(vCsb.ConnectionString)
            Ligacao.Open()
            Using vCmd As New MySqlCommand("SET NAMES utf8mb4 COLLATE utf8mb4_general_ci", Ligacao)
                vCmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Fechar()
            If Ligacao IsNot Nothing Then Ligacao.Close()
            Ligacao = Nothing
        End Sub

        Private Function Esquema() As TSqlEsquema
            Dim vChave = Ligacao.DataSource & "|" & Ligacao.Database.ToLowerInvariant()
            SyncLock mEsquemas
                If Not mEsquemas.ContainsKey(vChave) Then mEsquemas(vChave) = TSqlEsquema.Ler(Ligacao)
                Return mEsquemas(vChave)
            End SyncLock
        End Function

        ' Runs a command: pModo 0 = rows affected, 1 = first value, 2 = rows.
        Public Function Executar(pTexto As String, pPosicionais As IList(Of Object), pNomeados As IDictionary(Of String, Object), pModo As Integer, pTempo As Integer) As Object
            If Estado <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim vConversor As New TSql(AddressOf Esquema)
            Dim vTexto = vConversor.Converter(pTexto, pPosicionais, pNomeados)
            Dim vRes As New TSqlResultado
            Dim vAfetadas = 0
            If vTexto <> "" Then
                Using vCmd As New MySqlCommand(vTexto, Ligacao)
                    vCmd.CommandTimeout = pTempo
                    If pModo = 0 Then
                        vAfetadas = vCmd.ExecuteNonQuery()
                    Else
                        Using vRd = vCmd.ExecuteReader()
                            Do
                                If vRd.FieldCount > 0 Then
                                    For i = 0 To vRd.FieldCount - 1
                                        vRes.Nomes.Add(vRd.GetName(i))
                                    Next
                                    While vRd.Read()
                                        Dim vLinha(vRd.FieldCount - 1) As Object
                                        For i = 0 To vRd.FieldCount - 1
                                            vLinha(i) = vRd.GetValue(i)
                                            If vRd.GetDataTypeName(i) = "BIT" AndAlso Not TypeOf vLinha(i) Is DBNull Then vLinha(i) = Convert.ToUInt64(vLinha(i)) <> 0
                                        Next
                                        vRes.Linhas.Add(vLinha)
                                    End While
                                    Exit Do
                                End If
                            Loop While vRd.NextResult()
                            While vRd.NextResult() : End While
                        End Using
                    End If
                End Using
            End If
            If vConversor.AlteraEsquema Then
                SyncLock mEsquemas : mEsquemas.Clear() : End SyncLock
            End If
            Select Case pModo
                Case 0 : Return vAfetadas
                Case 1
                    If vRes.Linhas.Count = 0 Then Return Nothing
                    Return vRes.Linhas(0)(0)
            End Select
            Return vRes
        End Function

        ' For a data adapter: the MariaDB command for the rewritten text.
        Public Function Comando(pTexto As String, pPosicionais As IList(Of Object), pNomeados As IDictionary(Of String, Object), pTempo As Integer) As MySqlCommand
            If Estado <> ConnectionState.Open Then Abrir()
            Dim vTexto = New TSql(AddressOf Esquema).Converter(pTexto, pPosicionais, pNomeados)
            Return New MySqlCommand(vTexto, Ligacao) With {.CommandTimeout = pTempo}
        End Function
    End Class

    ''' <summary>
    ''' Neither this connection nor the command below has Dispose in this stub, so they cannot sit
    ''' in a Using block, whereas the real ones are IDisposable and disposing the connection closes
    ''' it.
    ''' </summary>
    Public Class OleDbConnection
        Friend Motor As New TSqlLigacao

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

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' Only AddWithValue and Clear exist in this stub; the real collection also has Add, Count,
    ''' indexers and removal.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend Lista As New List(Of OleDbParameter)

        Public Function AddWithValue(pParameterName As String, pValue As Object) As OleDbParameter
            Dim vPar As New OleDbParameter With {.ParameterName = pParameterName, .Value = pValue}
            Lista.Add(vPar)
            Return vPar
        End Function

        Public Sub Clear()
            Lista.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(pCommandText As String, pConnection As OleDbConnection)
            CommandText = pCommandText
            Connection = pConnection
        End Sub

        ' OLE DB binds "?" by position: the names given to AddWithValue are not used.
        Friend Function Valores() As List(Of Object)
            Return Parameters.Lista.ConvertAll(Function(p) p.Value)
        End Function

        Private Function Executar(pModo As Integer) As Object
            If Connection Is Nothing Then Throw New InvalidOperationException("The Connection property has not been initialized.")
            Return Connection.Motor.Executar(CommandText, Valores(), Nothing, pModo, CommandTimeout)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return CInt(Executar(0))
        End Function

        Public Function ExecuteScalar() As Object
            Return Executar(1)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(CType(Executar(2), TSqlResultado))
        End Function
    End Class

    ' The rows of the first result set that has columns.
    Public Class OleDbDataReader
        Private ReadOnly mRes As TSqlResultado
        Private mLinha As Integer = -1
        Private mFechado As Boolean

        Friend Sub New(pRes As TSqlResultado)
            mRes = pRes
        End Sub

        Public Function Read() As Boolean
            If mFechado Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            mLinha += 1
            Return mLinha < mRes.Linhas.Count
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mRes.Linhas.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return mRes.Nomes.Count
            End Get
        End Property

        Public Function GetName(pOrdinal As Integer) As String
            Return mRes.Nomes(pOrdinal)
        End Function

        Private Function GetOrdinal(pName As String) As Integer
            Dim vI = mRes.Nomes.IndexOf(pName)
            If vI < 0 Then vI = mRes.Nomes.FindIndex(Function(x) String.Equals(x, pName, StringComparison.OrdinalIgnoreCase))
            If vI < 0 Then Throw New IndexOutOfRangeException(pName)
            Return vI
        End Function

        Public Function GetValue(pOrdinal As Integer) As Object
            If mLinha < 0 OrElse mLinha >= mRes.Linhas.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return mRes.Linhas(mLinha)(pOrdinal)
        End Function

        Default Public ReadOnly Property Item(pName As String) As Object
            Get
                Return GetValue(GetOrdinal(pName))
            End Get
        End Property

        Default Public ReadOnly Property Item(pOrdinal As Integer) As Object
            Get
                Return GetValue(pOrdinal)
            End Get
        End Property

        Public Sub Close()
            mFechado = True
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(pSelectCommand As OleDbCommand)
            SelectCommand = pSelectCommand
        End Sub

        Public Sub New(pSelectCommandText As String, pSelectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(pSelectCommandText, pSelectConnection)
        End Sub

        ' Opens the connection when it is closed and closes it again afterwards, as a data adapter does.
        Private Function Preencher(pEnchimento As Func(Of MySqlDataAdapter, Integer)) As Integer
            Dim vMotor = SelectCommand.Connection.Motor
            Dim vFechada = vMotor.Estado <> ConnectionState.Open
            Try
                Using vAdaptador As New MySqlDataAdapter(vMotor.Comando(SelectCommand.CommandText, SelectCommand.Valores(), Nothing, SelectCommand.CommandTimeout))
                    Return pEnchimento(vAdaptador)
                End Using
            Finally
                If vFechada Then vMotor.Fechar()
            End Try
        End Function

        Public Function Fill(pDataSet As DataSet) As Integer
            Return Preencher(Function(a) a.Fill(pDataSet))
        End Function

        Public Function Fill(pDataSet As DataSet, pSrcTable As String) As Integer
            Return Preencher(Function(a) a.Fill(pDataSet, pSrcTable))
        End Function

        Public Function Fill(pDataTable As DataTable) As Integer
            Return Preencher(Function(a) a.Fill(pDataTable))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
