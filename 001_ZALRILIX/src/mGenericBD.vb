Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
''' <summary>
''' Opens SQL Server and MySQL connections, runs commands and queries on them, builds INSERT and
''' UPDATE text from tab-separated field/value lists, computes the next record number, reads the
''' settings table and applies a reversible XOR-and-hex string encoding. A caller first gets an open
''' connection from one of the Abre functions, then passes it to the other helpers. Most helpers
''' catch errors and return Nothing, -1 or an empty string, so callers must check the result;
''' GetScalar, GetScalarMySQL and LerSettingsBDsql rethrow instead. Every connection returned stays
''' open, and the caller must close it.
''' </summary>
Module mGenericBD
    Public Function AbreBD() As SqlConnection
        Dim vCnnStr As String
        ' The connection string is built from the BaseDados settings. On any failure the function
        ' returns Nothing, not an exception, so callers must test for Nothing before using the
        ' connection.
        vCnnStr = "server=" & BaseDados.SQLinstancia & ";" & "uid=" & BaseDados.SQLuser & ";" & "pwd=" & BaseDados.SQLpwd & ";" & "database=" & BaseDados.NomeBD & ""
        Try
            Dim vCnn As New SqlConnection(vCnnStr)
            vCnn.Open()
            AbreBD = vCnn
        Catch ex As Exception
            AbreBD = Nothing
        End Try

    End Function
    Public Function AbreBDSQL(ByVal vServidor, ByVal vUser, ByVal vPwd, ByVal vNomeBD) As SqlConnection
        Dim vCnnStr As String
        vCnnStr = "server=" & vServidor & ";" & "uid=" & vUser & ";" & "pwd=" & vPwd & ";" & "database=" & vNomeBD & ""
        Try
            Dim vCnn As New SqlConnection(vCnnStr)
            vCnn.Open()
            AbreBDSQL = vCnn
        Catch ex As Exception
            AbreBDSQL = Nothing
        End Try

    End Function

    Public Function AbreBDmySQL(ByVal vServidor, ByVal vPorta, ByVal vUser, ByVal vPwd, ByVal vNomeBD) As MySqlConnection
        ' Connect Timeout=60 lets a slow MySQL server take up to 60 seconds before Open fails and
        ' Nothing is returned.
        Dim vCnnStr = "Server=" & vServidor & "; Port=" & vPorta & "; Connect Timeout=60; " & "Uid=" & vUser & "; Pwd=" & vPwd & "; " & "database=" & vNomeBD
        Try
            Dim vCnn As New MySqlConnection(vCnnStr)
            vCnn.Open()
            AbreBDmySQL = vCnn
        Catch ex As Exception
            AbreBDmySQL = Nothing
        End Try
    End Function
    Public Function SetCommand(ByVal vSQL As String, ByVal vCnn As SqlConnection)
        Try
            Dim vCommand As New SqlCommand(vSQL, vCnn)
            ' Returns the affected row count, or Nothing if the command fails, so a failure can be
            ' told apart from zero rows only by testing for Nothing.
            SetCommand = vCommand.ExecuteNonQuery
        Catch ex As Exception
            SetCommand = Nothing
        End Try
    End Function

    Public Function SetCommandMySQL(ByVal vSQL As String, ByVal vCnn As MySqlConnection)
        Try
            Dim vCommand As New MySqlCommand(vSQL, vCnn)
            SetCommandMySQL = vCommand.ExecuteNonQuery
        Catch ex As Exception
            SetCommandMySQL = Nothing
        End Try
    End Function

    Public Function GetScalar(ByVal vSQL As String, ByVal vCnn As SqlConnection)
        Try
            Dim vCommand As New SqlCommand(vSQL, vCnn)
            ' A 60 second command timeout applies here, unlike GetScalarMySQL, which keeps the
            ' provider default. Errors are rethrown, so GetNewRegisto propagates them.
            vCommand.CommandTimeout = 60
            GetScalar = vCommand.ExecuteScalar
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetScalarMySQL(ByVal vSQL As String, ByVal vCnn As MySqlConnection)
        Try
            Dim vCommand As New MySqlCommand(vSQL, vCnn)
            GetScalarMySQL = vCommand.ExecuteScalar
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetNewRegisto(ByVal vTabela, ByVal vNomeCampo, ByVal vCnn, ByVal vCentroLocal, ByVal vMulticentro)
        Dim vSQL As String
        Dim vNovoRegisto As Integer
        Dim vNumeroSemCentro As Integer
        ' With vMulticentro = 1, numbering is one global sequence. Otherwise each number ends in a
        ' two-digit centre code, and only rows whose last two characters match that code are
        ' searched.
        If vMulticentro = 1 Then
            vSQL = "Select max(" & vNomeCampo & ") As Ultimo FROM " & vTabela
        Else
            vSQL = "Select max(" & vNomeCampo & ") As Ultimo FROM " & vTabela & " WHERE RIGHT(" & vNomeCampo & ", 2) = '" & Right(("00" & vCentroLocal), 2) & "'"
        End If
        Dim vValorRegisto As Object
        vValorRegisto = GetScalar(vSQL, vCnn)
        Dim vValorUltimoRegisto As Integer
        ' MAX returns DBNull when no row matches, which is treated as 0 (no previous record).
        If IsDBNull(vValorRegisto) = True Then
            vValorUltimoRegisto = 0
        Else
            vValorUltimoRegisto = vValorRegisto
        End If
        If vMulticentro = 1 Then
            If vValorUltimoRegisto = 0 Then
                vNovoRegisto = 1
            Else
                vNovoRegisto = vValorUltimoRegisto + 1
            End If
        Else
            If vValorUltimoRegisto = 0 Then
                ' With no previous record for centre 3, "1" & "03" gives "103", which becomes the
                ' integer 103.
                vNovoRegisto = 1 & Right("00" & vCentroLocal, 2)
            Else
                Dim vTextoUltimoRegisto As String = vValorUltimoRegisto
                ' Strips the two centre digits and adds one. For example, a last value of 1203
                ' gives Left("1203", 2) = "12", plus 1 = 13, and 13 & "03" = 1303. If the last
                ' value has two digits or fewer, vNumeroSemCentro stays 0 and the result is just
                ' the centre code, for example 3.
                Select Case vTextoUltimoRegisto.Length
                    Case Is > 2
                        vNumeroSemCentro = Left(vValorUltimoRegisto, vTextoUltimoRegisto.Length - 2) + 1
                End Select
                vNovoRegisto = vNumeroSemCentro & Right("00" & vCentroLocal, 2)
            End If
        End If
        Return vNovoRegisto
    End Function

    ''' <summary>
    ''' Same numbering rules as GetNewRegisto, but the maximum is read through GetScalarMySQL.
    ''' </summary>
    Public Function GetNewRegistoMySQL(ByVal vTabela, ByVal vNomeCampo, ByVal vCnn, ByVal vCentroLocal, ByVal vMulticentro)
        Dim vSQL As String
        Dim vNovoRegisto As Integer
        Dim vNumeroSemCentro As Integer
        If vMulticentro = 1 Then
            vSQL = "Select max(" & vNomeCampo & ") As Ultimo FROM " & vTabela
        Else
            vSQL = "Select max(" & vNomeCampo & ") As Ultimo FROM " & vTabela & " WHERE RIGHT(" & vNomeCampo & ", 2) = '" & Right(("00" & vCentroLocal), 2) & "'"
        End If
        Dim vValorRegisto As Object
        vValorRegisto = GetScalarMySQL(vSQL, vCnn)
        Dim vValorUltimoRegisto As Integer
        If IsDBNull(vValorRegisto) = True Then
            vValorUltimoRegisto = 0
        Else
            vValorUltimoRegisto = vValorRegisto
        End If
        If vMulticentro = 1 Then
            If vValorUltimoRegisto = 0 Then
                vNovoRegisto = 1
            Else
                vNovoRegisto = vValorUltimoRegisto + 1
            End If
        Else
            If vValorUltimoRegisto = 0 Then
                vNovoRegisto = 1 & Right("00" & vCentroLocal, 2)
            Else
                Dim vTextoUltimoRegisto As String = vValorUltimoRegisto
                Select Case vTextoUltimoRegisto.Length
                    Case Is > 2
                        vNumeroSemCentro = Left(vValorUltimoRegisto, vTextoUltimoRegisto.Length - 2) + 1
                End Select
                vNovoRegisto = vNumeroSemCentro & Right("00" & vCentroLocal, 2)
            End If
        End If
        Return vNovoRegisto
    End Function

    Public Function GetStringInsert(ByVal vArray As ArrayList, vTabela As String) As String
        Dim vRes As String = ""
        Dim vCampoValor As String = ""
        Dim vSplit(2) As String
        Dim vCampos As String = ""
        Dim vValores As String = ""

        ' Each list item must be "field<Tab>value". The value is copied verbatim, so the caller
        ' must supply quoted and formatted SQL literals. Items ["Codigo\t5", "Descricao\t'X'"]
        ' give (Codigo, Descricao) values (5, 'X'). An item without a tab throws when vSplit(1) is
        ' read.
        For y = 0 To vArray.Count - 1
            vCampoValor = vArray(y)
            vSplit = vCampoValor.Split(vbTab)
            If vCampos.Length > 0 Then
                vCampos = vCampos & ", "
                vValores = vValores & ", "
            End If
            vCampos = vCampos & vSplit(0)
            vValores = vValores & vSplit(1)
        Next
        ' "set dateformat dMy" makes SQL Server read the date literals in the values as
        ' day-month-year within the same batch.
        vRes = "set dateformat dMy insert into " & vTabela & " (" & vCampos & ") values (" & vValores & ")"
        Return vRes
    End Function
    Public Function GetStringInsertMySQL(ByVal vArray As ArrayList, vTabela As String) As String
        Dim vRes As String = ""
        Dim vCampoValor As String = ""
        Dim vSplit(2) As String
        Dim vCampos As String = ""
        Dim vValores As String = ""

        For y = 0 To vArray.Count - 1
            vCampoValor = vArray(y)
            vSplit = vCampoValor.Split(vbTab)
            If vCampos.Length > 0 Then
                vCampos = vCampos & ", "
                vValores = vValores & ", "
            End If
            vCampos = vCampos & vSplit(0)
            vValores = vValores & vSplit(1)
        Next
        vRes = "insert into " & vTabela & " (" & vCampos & ") values (" & vValores & ")"
        ' Also echoes the generated statement to the console.
        Console.Write(vRes)
        Return vRes
    End Function

    Public Function GetStringUpdate(ByVal vArray As ArrayList, vTabela As String, vCondicao As String) As String
        Try
            Dim vRes As String
            Dim vCampoValor As String
            Dim vSplit(2) As String
            Dim vUpdate As String

            vUpdate = ""
            For y = 0 To vArray.Count - 1
                vCampoValor = vArray(y)
                vSplit = vCampoValor.Split(vbTab)
                If vUpdate.Length > 0 Then
                    vUpdate = vUpdate & ", "
                End If
                ' Produces pairs such as "Codigo=5, Descricao='X'". Here a missing tab is caught
                ' below and yields an empty string.
                vUpdate = vUpdate & vSplit(0) & "=" & vSplit(1)
            Next
            vRes = "update " & vTabela & " set " & vUpdate
            ' vCondicao is appended as-is, so it must carry its own WHERE keyword. An empty
            ' condition produces an UPDATE of every row.
            vRes = vRes & " " & vCondicao
            Return vRes
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function GetDT(ByVal vSQL As String, ByVal vCnn As SqlConnection) As DataTable
        Dim vDT As New DataTable

        Try
            Dim vDA As New SqlDataAdapter(vSQL, vCnn)
            ' Returns the filled table, possibly with no rows, or Nothing if the query fails.
            vDA.Fill(vDT)
            GetDT = vDT
        Catch ex As Exception
            GetDT = Nothing
        End Try
    End Function
    Public Function GetDTmySQL(ByVal vSQL As String, ByVal vCnn As MySqlConnection) As DataTable
        Dim vDT As New DataTable

        Try
            Dim vDA As New MySqlDataAdapter(vSQL, vCnn)
            vDA.Fill(vDT)
            GetDTmySQL = vDT
        Catch ex As Exception
            GetDTmySQL = Nothing
        End Try
    End Function
    Function ExecuteInsertMySQL(ByVal vSQL As String, ByVal vCnn As MySqlConnection) As Long
        Try
            ' The Using block disposes the command. LastInsertedId gives the auto-increment key
            ' generated by the insert, and -1 signals failure.
            Using vCmd As New MySqlCommand(vSQL, vCnn)
                vCmd.ExecuteNonQuery()
                ExecuteInsertMySQL = vCmd.LastInsertedId
            End Using
        Catch ex As Exception
            ExecuteInsertMySQL = -1
        End Try
    End Function

    Public Function LerSettingsBDsql(ByVal vNomeVariavel As String, ByVal vDesincripta As Integer, ByVal vCnn As SqlConnection, ByVal vTerminal As Integer) As String
        Dim vValor As String = ""
        Try
            Dim vSQL As String

            ' The setting name is passed as a parameter and compared in upper case on both sides,
            ' so the lookup ignores case.
            vSQL = "select valor from settings where upper(nomefuncao)=@nomefuncao"
            ' A terminal of 0 or less reads the setting without filtering by terminal.
            If vTerminal > 0 Then
                vSQL = vSQL & " and id_Terminal=" & vTerminal
            End If
            Dim dtSettings As New DataTable

            Using vCmd As New SqlCommand(vSQL, vCnn)
                vCmd.Parameters.AddWithValue("@nomefuncao", vNomeVariavel.ToUpper)
                Dim vDA As New SqlDataAdapter(vCmd)
                vDA.Fill(dtSettings)
            End Using
            ' If several rows match, the last one wins. Concatenating with "" turns DBNull into an
            ' empty string, and no rows leaves the result "".
            For Each dr In dtSettings.Rows
                vValor = "" & dr("valor")
            Next
            ' A flag of 1 means the stored value was produced by Encripta and must be decoded.
            If vDesincripta = 1 Then
                vValor = DesEncripta(vValor)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return vValor
    End Function

    Public Function Encripta(ByVal Pass As String) As String
        Dim Chave As String, I As Integer, Temp As String
        Dim PassChar As String, ChaveChar As String, Result As String
        'Cria a Chave
        Chave = "CHAVE_DO_PROJECTO"

        'Encripta
        Temp = ""
        For I = 1 To Len(Pass)
            PassChar = Mid(Pass, I, 1)
            ChaveChar = Mid(Chave, (I - 1) Mod Len(Chave) + 1, 1)
            ' Each character becomes two hex digits. Codes &H41 and &H43 XOR to &H02, which Hex
            ' writes as "2" and the "0" padding makes "02". The output is therefore twice the
            ' input length.
            Temp = Temp & Right("0" + Hex(Asc(ChaveChar) Xor Asc(PassChar)), 2)
        Next

        Result = Temp

        Return Result

    End Function

    Public Function DesEncripta(ByVal Pass As String) As String
        Dim Chave As String, I As Integer, Temp As String
        Dim PassChar As String, ChaveChar As String, Result As String
        Dim J As Integer    'Posição na Chave
        'Cria a Chave

        Chave = "CHAVE_DO_PROJECTO"

        'Desencripta
        Temp = ""
        J = 1
        For I = 1 To Len(Pass) Step 2
            PassChar = Mid(Pass, I, 2)
            ChaveChar = Mid(Chave, (J - 1) Mod Len(Chave) + 1, 1)
            ' Val("&h" & pair) turns the two hex digits back into a number. XOR with the same key
            ' character restores the original code, since XOR undoes itself. An odd-length input
            ' leaves a one-digit final pair.
            Temp = Temp & Chr(Asc(ChaveChar) Xor Val("&h" & PassChar))
            J = J + 1
        Next

        Result = Temp

        Return Result
    End Function

End Module
