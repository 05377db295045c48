Imports System.Data.SqlClient

Module mBD

    Public pCentroLocal, pMulticentro As Integer
    Public clY, clX

    ''' <summary>
    ''' AbreBD, GetScalar, SetCommand and ExecutaUpdate work on a SqlConnection the caller holds.
    ''' GetNewRegisto, InsertRegisto, DeleteRegisto, GetDadoBD and GetDataTable use the shared OleDb
    ''' connection that AbrirBD opens and FecharBD closes.
    ''' </summary>
    Public Class BaseDados

        ''' <summary>
        ''' Shared by the OleDb-based methods, so AbrirBD must succeed before any of them runs; it
        ''' is Nothing again after FecharBD.
        ''' </summary>
        Public Shared SQLconexao As OleDb.OleDbConnection
        ''' <summary>
        ''' Both AbreBD and AbrirBD build their connection strings from these fields, so the fields
        ''' must be set before either is called.
        ''' </summary>
        Public Shared SQLinstancia As String
        Public Shared SQLuser As String
        Public Shared SQLpwd As String
        Public Shared TipoBD As String
        Public Shared NomeBD As String

        ''' <summary>
        ''' Returns a newly opened connection that the caller owns and must close; any failure gives
        ''' Nothing instead of an exception.
        ''' </summary>
        Public Shared Function AbreBD() As SqlConnection

            ''Declaração  de variáveis
            Dim SQLsrt As String
            Dim CNN As SqlConnection

            ''Definição  de variáveis
            SQLsrt = "server=" & SQLinstancia & ";uid=" & SQLuser & ";pwd=" & SQLpwd & ";database=" & NomeBD

            Try
                CNN = New SqlConnection(SQLsrt)
                CNN.Open()
                AbreBD = CNN
            Catch ex As Exception
                AbreBD = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the first column of the first row as Object; errors reach the caller.
        ''' </summary>
        Public Shared Function GetScalar(ByVal vSQL As String, ByVal vCnn As SqlConnection)
            Try
                Dim vCommand As New SqlCommand(vSQL, vCnn)
                GetScalar = vCommand.ExecuteScalar()
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function SetCommand(ByVal vSQL As String, ByVal vCnn As SqlConnection)
            Try
                Dim vCommand As New SqlCommand(vSQL, vCnn)
                SetCommand = vCommand.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Replaces SQLconexao with a new open connection and reports failure as False rather than
        ''' throwing.
        ''' </summary>
        Public Shared Function AbrirBD() As Boolean

            ''Declaração  de variáveis
            Dim SQLsrt As String

            Try
                ''Definição  de variáveis
                SQLsrt = "driver={SQL Server};" & "Provider=SQLOLEDB;" & "server=" & SQLinstancia & ";uid=" & SQLuser & ";pwd=" & SQLpwd & ";database=" & NomeBD & "; CharacterSet=UTF8;"
                SQLconexao = New OleDb.OleDbConnection(SQLsrt)

                ''Aplicação  de função
                SQLconexao.Open()
                ''Resultado  de função
                AbrirBD = True
            Catch ex As Exception
                AbrirBD = False
            End Try

        End Function

        ''' <summary>
        ''' If SQLconexao is already Nothing, Close throws inside the Try and the result is False.
        ''' </summary>
        Public Shared Function FecharBD() As Boolean
            Try
                SQLconexao.Close()
                SQLconexao = Nothing
                FecharBD = True
            Catch ex As Exception
                FecharBD = False
            End Try

        End Function

        ''' <summary>
        ''' Unless ZALRILIX.Multicentro is 1 or vAnulaMulticentro is True, the query considers only
        ''' keys ending in the two-digit local centre code.
        ''' </summary>
        Public Shared Function GetNewRegisto(ByVal vTabela, ByVal vNomeCampo, ByVal vAnulaMulticentro)

            Dim vSQL As String

            ''Analisa se é multicentro
            ''Se for calcula o próximo número sem contar o prefixo do Centro
            If ZALRILIX.Multicentro = 1 Then
                vSQL = "SELECT max(" & vNomeCampo & ") as Ultimo FROM " & vTabela
            Else
                If vAnulaMulticentro = True Then
                    vSQL = "SELECT max(" & vNomeCampo & ") as Ultimo FROM " & vTabela
                Else
                    ' The centre code is padded to two digits: 3 gives "03", while 12 stays "12".
                    vSQL = "SELECT max(" & vNomeCampo & ") as Ultimo FROM " & vTabela &
                    " WHERE RIGHT(" & vNomeCampo & ", 2) = " & Right("00" & ZALRILIX.CentroLocal, 2)
                End If
            End If

            Dim vComando As New OleDb.OleDbCommand(vSQL, SQLconexao)
            Dim vRegisto As Integer
            Dim vNumRegisto As String
            Dim vNumDigitos As Integer
            Dim vNumLeft As Integer


            ''Analisa se é multicentro
            ''Se for calcula o próximo número sem contar o prefixo do Centro
            If ZALRILIX.Multicentro = 1 Then
                ' With Multicentro set to 1, the new key is the maximum plus one, or 1 when the
                ' table is empty.
                If IsDBNull(vComando.ExecuteScalar) = False Then
                    vRegisto = vComando.ExecuteScalar + 1
                Else
                    vRegisto = 1
                End If
            Else
                If IsDBNull(vComando.ExecuteScalar) = False Then
                    vRegisto = vComando.ExecuteScalar
                    vNumRegisto = CStr(vRegisto)
                    vNumDigitos = vNumRegisto.Length()
                    ' Strips the two-digit centre suffix, increments the rest and appends the
                    ' suffix again: a maximum of 1503 at centre 3 gives "15", then 16, then 1603.
                    If vNumDigitos >= 3 Then
                        vNumLeft = CDbl(Left(vRegisto, vNumDigitos - 2)) + 1
                    Else
                        vNumLeft = vRegisto
                    End If
                    vRegisto = CStr(vNumLeft) & Right("00" & ZALRILIX.CentroLocal, 2)
                Else
                    ' When no key matches yet, the first key is 1 followed by the suffix, for
                    ' example 103 for centre 3.
                    vRegisto = CStr(1) & Right("00" & ZALRILIX.CentroLocal, 2)
                End If

                GetNewRegisto = CInt(vRegisto)
                Exit Function
            End If

            ''Resultado  de função
            GetNewRegisto = vRegisto
        End Function

        ''' <summary>
        ''' Arrays are read from index 1 to vNumCampos. Each value goes into the SQL text as given,
        ''' so text values must already carry their quotes. Returns the number of rows inserted, or
        ''' 0 on any error.
        ''' </summary>
        Public Shared Function InsertRegisto(ByVal vTabela, ByVal vCampos, ByVal vCamposValor, ByVal vNumCampos) As Integer

            Dim vStrCampos As String = ""
            Dim vStrValores As String = ""
            Dim vSQL As String
            Dim vComando As OleDb.OleDbCommand
            Dim vRetorno As Integer = 0

            Try

                ''Campos
                For i = 1 To vNumCampos
                    vStrCampos = vStrCampos & vCampos(i) & ", "
                    vStrValores = vStrValores & vCamposValor(i) & ", "
                Next
                ' Field Nome with value 'X' at centre 3 gives: insert into T (Nome, Centro, Sinc,
                ' HoraSinc, SincWeb) values ('X', 3, 0, GETDATE(), 0).
                vStrCampos = vStrCampos & "Centro, Sinc, HoraSinc, SincWeb"
                vStrValores = vStrValores & ZALRILIX.CentroLocal & ", 0, GETDATE(), 0"

                ''Constroi query
                vSQL = ""
                vSQL = vSQL & " insert into " & vTabela & " (" &
                    vStrCampos &
                    ") values (" &
                    vStrValores &
                    ")"

                vComando = New OleDb.OleDbCommand(vSQL, SQLconexao)
                vRetorno = vComando.ExecuteNonQuery()

            Catch ex As Exception
                vRetorno = 0
            End Try

            Return vRetorno

        End Function

        ''' <summary>
        ''' Each item has the form "field&lt;Tab&gt;value". The statement is only returned and is
        ''' not run.
        ''' </summary>
        Public Shared Function GetStringInsert(ByVal vArray As ArrayList, ByVal vTabela As String) As String
            Dim vQuery = ""
            Dim vCampoValor As String = ""
            Dim vAux(2) As String
            Dim vCampos As String = ""
            Dim vValores As String = ""

            For i = 0 To vArray.Count - 1
                vCampoValor = CStr(vArray(i))
                vAux = vCampoValor.Split(vbTab)
                If vCampos.Length > 0 Then vCampos = vCampos & ", " : vValores = vValores & ", "
                vCampos = vCampos & vAux(0) : vValores = vValores & vAux(1)
            Next

            ' Makes SQL Server read date literals in the values as day, month, year.
            vQuery = "set dateformat dMy " &
                "insert into " & vTabela & " (" & vCampos &
                ") values (" & vValores & ")"

            GetStringInsert = vQuery
        End Function

        ''' <summary>
        ''' Builds "field=value" pairs from the same items as GetStringInsert and appends vWhere as
        ''' given. The Boolean result comes back as the String "True" or "False", and any error
        ''' gives "False".
        ''' </summary>
        Public Shared Function ExecutaUpdate(ByVal vArray As ArrayList, ByVal vTabela As String, ByVal vWhere As String, ByVal vCnn As SqlConnection) As String
            Try

                Dim vQuery = ""
                Dim vCampoValor As String = ""
                Dim vAux(2) As String
                Dim vCampos As String = ""
                Dim vValores As String = ""
                Dim vUpdate As String = ""

                For i = 0 To vArray.Count - 1
                    vCampoValor = CStr(vArray(i))
                    vAux = vCampoValor.Split(vbTab)
                    If vUpdate.Length > 0 Then vUpdate = vUpdate & ", "
                    vUpdate = vUpdate & vAux(0) & "=" & vAux(1)
                Next

                vQuery = "set dateformat dMy " &
                "update " & vTabela & " set " & vUpdate &
                " where " & vWhere

                SetCommand(vQuery, vCnn)
                ExecutaUpdate = True
            Catch ex As Exception
                ExecutaUpdate = False
            End Try
        End Function

        ''' <summary>
        ''' Marks matching rows as deleted instead of removing them, and stamps the centre and sync
        ''' markers as InsertRegisto does.
        ''' </summary>
        Public Shared Function DeleteRegisto(ByVal vTabela, ByVal vCampos, ByVal vCamposValor, ByVal vNumCampos)

            Dim vStrCampos As String = ""
            Dim vSQL As String
            Dim vComando As OleDb.OleDbCommand
            Dim vStrValores As String

            Try
                ''Campos
                For i = 1 To vNumCampos
                    vStrCampos = vStrCampos & vCampos(i) & "=" & vCamposValor(i) & " and "
                Next

                ' Drops the trailing " and " (five characters). With vNumCampos 0 the string is
                ' empty, so Substring throws and the result is False.
                vStrCampos = vStrCampos.Substring(0, vStrCampos.Length - 5)

                ''Constroi query
                vStrValores = " Eliminado=1, Centro=" & ZALRILIX.CentroLocal & ", Sinc=0, HoraSinc=GETDATE(), SincWeb=0"

                vSQL = ""
                vSQL = vSQL & " update " & vTabela & " set" &
                    vStrValores &
                    " where " & vStrCampos

                vComando = New OleDb.OleDbCommand(vSQL, SQLconexao)
                vComando.ExecuteNonQuery()

                DeleteRegisto = True
            Catch ex As Exception
                DeleteRegisto = False
            End Try

        End Function

        ''' <summary>
        ''' An empty result (Nothing) becomes an empty string through the concatenation; errors are
        ''' not caught here.
        ''' </summary>
        Public Shared Function GetDadoBD(ByVal vQuery) As String

            Dim vRetorno As String = ""
            Dim vComando As New OleDb.OleDbCommand(CStr(vQuery), SQLconexao)
            vRetorno = "" & vComando.ExecuteScalar()

            vComando = Nothing
            GetDadoBD = vRetorno

        End Function

        Public Shared Function GetDataTable(ByVal MostraTodos As Boolean, ByVal vSQL As String, ByVal vCampoID As String, ByVal vCampoDesignacao As String) As DataTable

            Dim vDt As New DataTable
            vDt.Columns.Add(vCampoID)
            vDt.Columns.Add(vCampoDesignacao)

            Dim vCmd As New OleDb.OleDbCommand(vSQL, SQLconexao)
            Dim vRs As OleDb.OleDbDataReader
            vRs = vCmd.ExecuteReader()
            vDt.Clear()
            If MostraTodos = True Then vDt.Rows.Add(99999, "Todos")
            While vRs.Read()
                vDt.Rows.Add(vRs.Item(0), vRs.Item(1))
            End While
            vRs.Close()
            GetDataTable = vDt

        End Function

    End Class


End Module
