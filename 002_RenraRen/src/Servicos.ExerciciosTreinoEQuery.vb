Imports System.Data.OleDb
Imports System.IO
Imports MySql.Data
Imports System.IO.Compression
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms

Partial Module Servicos

    ''' <summary>
    ''' Inserts one cardio exercise row into LPEC for a training plan (vFichaT), exercise, user and
    ''' sort position, copying the base value and four variants of each measure from the current row
    ''' of rst1. It returns True once ExecuteNonQuery finishes; any exception, whether from fetching
    ''' the new ID, reading a missing rst1 column or running the insert, is swallowed and gives
    ''' False.
    ''' </summary>
    Private Function ExerciciosCardio(vDia, vFichaT, verid_Exercicio, verOrdenacao, vIDuser, rst1, pCentroLocal)
        Try

            Dim cmd1 As New OleDbCommand

            Dim vCmdSql As String
            cmd1.Connection = vConexao
            Dim sSQLFields As New ArrayList
            Dim vID_LPEC As String
            ' The new key is requested before any field is built, so a failure here also ends up
            ' as a False return without touching LPEC.
            vID_LPEC = GetNewRegisto("LPEC", "ID_LPEC")

            sSQLFields.Clear()

            ' Only the column for the given weekday is set to 1, so each call marks a single day.
            ' For example, vDia "3" adds "Quarta<TAB>1". Any value outside "1" to "7" adds no day
            ' column at all, and the row is still inserted.
            Select Case vDia
                Case "1"
                    sSQLFields.Add("Segunda" & vbTab & "1")
                Case "2"
                    sSQLFields.Add("Terca" & vbTab & "1")
                Case "3"
                    sSQLFields.Add("Quarta" & vbTab & "1")
                Case "4"
                    sSQLFields.Add("Quinta" & vbTab & "1")
                Case "5"
                    sSQLFields.Add("Sexta" & vbTab & "1")
                Case "6"
                    sSQLFields.Add("Sabado" & vbTab & "1")
                Case "7"
                    sSQLFields.Add("Domingo" & vbTab & "1")
            End Select

            ' Each entry is "column<TAB>value". Main.GetStringInsert receives this list together
            ' with the table name to build the INSERT text.
            sSQLFields.Add("ID_LPEC" & vbTab & vID_LPEC)
            sSQLFields.Add("id_FichaTreino" & vbTab & vFichaT)
            sSQLFields.Add("id_Exercicio" & vbTab & verid_Exercicio)
            sSQLFields.Add("id_User" & vbTab & vIDuser)
            sSQLFields.Add("Ordenacao" & vbTab & verOrdenacao)

            ' The reader's columns follow the pattern vN for the base value and vN1 to vN4 for the
            ' four variants, so v1 and v11 to v14 feed Programa to Programa4. The same pattern
            ' repeats for each measure below.
            sSQLFields.Add("Programa" & vbTab & rst1("v1"))
            sSQLFields.Add("Programa1" & vbTab & rst1("v11"))
            sSQLFields.Add("Programa2" & vbTab & rst1("v12"))
            sSQLFields.Add("Programa3" & vbTab & rst1("v13"))
            sSQLFields.Add("Programa4" & vbTab & rst1("v14"))

            sSQLFields.Add("Tempo" & vbTab & rst1("v2"))
            sSQLFields.Add("Tempo1" & vbTab & rst1("v21"))
            sSQLFields.Add("Tempo2" & vbTab & rst1("v22"))
            sSQLFields.Add("Tempo3" & vbTab & rst1("v23"))
            sSQLFields.Add("Tempo4" & vbTab & rst1("v24"))

            ' A decimal comma becomes a point. For example, a speed of "8,5" is written as "8.5".
            ' Tempo, Programa and FCT are copied without this change.
            sSQLFields.Add("Velocidade" & vbTab & rst1("v3").ToString.Replace(",", "."))
            sSQLFields.Add("Velocidade1" & vbTab & rst1("v31").ToString.Replace(",", "."))
            sSQLFields.Add("Velocidade2" & vbTab & rst1("v32").ToString.Replace(",", "."))
            sSQLFields.Add("Velocidade3" & vbTab & rst1("v33").ToString.Replace(",", "."))
            sSQLFields.Add("Velocidade4" & vbTab & rst1("v34").ToString.Replace(",", "."))

            sSQLFields.Add("InclinacaoNivel" & vbTab & rst1("v4").ToString.Replace(",", "."))
            sSQLFields.Add("InclinacaoNivel1" & vbTab & rst1("v41").ToString.Replace(",", "."))
            sSQLFields.Add("InclinacaoNivel2" & vbTab & rst1("v42").ToString.Replace(",", "."))
            sSQLFields.Add("InclinacaoNivel3" & vbTab & rst1("v43").ToString.Replace(",", "."))
            sSQLFields.Add("InclinacaoNivel4" & vbTab & rst1("v44").ToString.Replace(",", "."))

            sSQLFields.Add("FCT" & vbTab & rst1("v5"))
            sSQLFields.Add("FCT1" & vbTab & rst1("v51"))
            sSQLFields.Add("FCT2" & vbTab & rst1("v52"))
            sSQLFields.Add("FCT3" & vbTab & rst1("v53"))
            sSQLFields.Add("FCT4" & vbTab & rst1("v54"))

            sSQLFields.Add("Distancia" & vbTab & rst1("v6").ToString.Replace(",", "."))
            sSQLFields.Add("Distancia1" & vbTab & rst1("v61").ToString.Replace(",", "."))
            sSQLFields.Add("Distancia2" & vbTab & rst1("v62").ToString.Replace(",", "."))
            sSQLFields.Add("Distancia3" & vbTab & rst1("v63").ToString.Replace(",", "."))
            sSQLFields.Add("Distancia4" & vbTab & rst1("v64").ToString.Replace(",", "."))

            sSQLFields.Add("Potencia" & vbTab & rst1("v7").ToString.Replace(",", "."))
            sSQLFields.Add("Potencia1" & vbTab & rst1("v71").ToString.Replace(",", "."))
            sSQLFields.Add("Potencia2" & vbTab & rst1("v72").ToString.Replace(",", "."))
            sSQLFields.Add("Potencia3" & vbTab & rst1("v73").ToString.Replace(",", "."))
            sSQLFields.Add("Potencia4" & vbTab & rst1("v74").ToString.Replace(",", "."))

            sSQLFields.Add("Centro" & vbTab & pCentroLocal)
            ' The text GETDATE() is passed as the HoraSinc value, in the same column<TAB>value
            ' form as the other entries.
            sSQLFields.Add("HoraSinc" & vbTab & "GETDATE()")
            vCmdSql = Main.GetStringInsert(sSQLFields, "LPEC", "")
            cmd1.CommandText = vCmdSql
            ' The command runs on the shared vConexao. The connection is expected to be open
            ' already, because nothing here opens or closes it.
            cmd1.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a strength exercise row into LPEM and keeps the same flow as ExerciciosCardio: a new
    ''' ID, one weekday flag, the plan, exercise, user and order keys, then five variants of each
    ''' measure. It returns False on any exception.
    ''' </summary>
    Private Function ExerciciosMusculacao(vDia, vFichaT, verid_Exercicio, verOrdenacao, vIDuser, rst1, pCentroLocal)
        Try

            Dim cmd1 As New OleDbCommand

            Dim vCmdSql As String
            cmd1.Connection = vConexao
            Dim sSQLFields As New ArrayList
            Dim vID_LPEM As String
            vID_LPEM = GetNewRegisto("LPEM", "ID_LPEM")

            sSQLFields.Clear()

            Select Case vDia
                Case "1"
                    sSQLFields.Add("Segunda" & vbTab & "1")
                Case "2"
                    sSQLFields.Add("Terca" & vbTab & "1")
                Case "3"
                    sSQLFields.Add("Quarta" & vbTab & "1")
                Case "4"
                    sSQLFields.Add("Quinta" & vbTab & "1")
                Case "5"
                    sSQLFields.Add("Sexta" & vbTab & "1")
                Case "6"
                    sSQLFields.Add("Sabado" & vbTab & "1")
                Case "7"
                    sSQLFields.Add("Domingo" & vbTab & "1")
            End Select

            sSQLFields.Add("ID_LPEM" & vbTab & vID_LPEM)
            sSQLFields.Add("id_FichaTreino" & vbTab & vFichaT)
            sSQLFields.Add("id_Exercicio" & vbTab & verid_Exercicio)
            sSQLFields.Add("id_User" & vbTab & vIDuser)
            sSQLFields.Add("Ordenacao" & vbTab & verOrdenacao)

            ' From rst1, v1 and v11 to v14 fill Series to Series4, the v2 group fills Repeticoes,
            ' the v3 group fills Carga and the v4 group fills Descanso.
            sSQLFields.Add("Series" & vbTab & rst1("v1"))
            sSQLFields.Add("Series1" & vbTab & rst1("v11"))
            sSQLFields.Add("Series2" & vbTab & rst1("v12"))
            sSQLFields.Add("Series3" & vbTab & rst1("v13"))
            sSQLFields.Add("Series4" & vbTab & rst1("v14"))

            sSQLFields.Add("Repeticoes" & vbTab & rst1("v2"))
            sSQLFields.Add("Repeticoes1" & vbTab & rst1("v21"))
            sSQLFields.Add("Repeticoes2" & vbTab & rst1("v22"))
            sSQLFields.Add("Repeticoes3" & vbTab & rst1("v23"))
            sSQLFields.Add("Repeticoes4" & vbTab & rst1("v24"))

            ' Only the Carga values have their decimal comma turned into a point. For example,
            ' "22,5" becomes "22.5". Series, Repeticoes and Descanso are copied as read.
            sSQLFields.Add("Carga" & vbTab & rst1("v3").ToString.Replace(",", "."))
            sSQLFields.Add("Carga1" & vbTab & rst1("v31").ToString.Replace(",", "."))
            sSQLFields.Add("Carga2" & vbTab & rst1("v32").ToString.Replace(",", "."))
            sSQLFields.Add("Carga3" & vbTab & rst1("v33").ToString.Replace(",", "."))
            sSQLFields.Add("Carga4" & vbTab & rst1("v34").ToString.Replace(",", "."))

            sSQLFields.Add("Descanso" & vbTab & rst1("v4"))
            sSQLFields.Add("Descanso1" & vbTab & rst1("v41"))
            sSQLFields.Add("Descanso2" & vbTab & rst1("v42"))
            sSQLFields.Add("Descanso3" & vbTab & rst1("v43"))
            sSQLFields.Add("Descanso4" & vbTab & rst1("v44"))

            sSQLFields.Add("Centro" & vbTab & pCentroLocal)
            sSQLFields.Add("HoraSinc" & vbTab & "GETDATE()")
            vCmdSql = Main.GetStringInsert(sSQLFields, "LPEM", "")
            cmd1.CommandText = vCmdSql
            cmd1.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a flexibility exercise row into LPEF. It follows the same flow as the other two
    ''' inserts, with only the Series and Tempo groups copied from rst1, and returns False on any
    ''' exception.
    ''' </summary>
    Private Function ExerciciosFlexibilidade(vDia, vFichaT, verid_Exercicio, verOrdenacao, vIDuser, rst1, pCentroLocal)
        Try

            Dim cmd1 As New OleDbCommand

            Dim vCmdSql As String
            cmd1.Connection = vConexao
            Dim sSQLFields As New ArrayList
            Dim vID_LPEF As String
            vID_LPEF = GetNewRegisto("LPEF", "ID_LPEF")

            sSQLFields.Clear()

            Select Case vDia
                Case "1"
                    sSQLFields.Add("Segunda" & vbTab & "1")
                Case "2"
                    sSQLFields.Add("Terca" & vbTab & "1")
                Case "3"
                    sSQLFields.Add("Quarta" & vbTab & "1")
                Case "4"
                    sSQLFields.Add("Quinta" & vbTab & "1")
                Case "5"
                    sSQLFields.Add("Sexta" & vbTab & "1")
                Case "6"
                    sSQLFields.Add("Sabado" & vbTab & "1")
                Case "7"
                    sSQLFields.Add("Domingo" & vbTab & "1")
            End Select

            sSQLFields.Add("ID_LPEF" & vbTab & vID_LPEF)
            sSQLFields.Add("id_FichaTreino" & vbTab & vFichaT)
            sSQLFields.Add("id_Exercicio" & vbTab & verid_Exercicio)
            sSQLFields.Add("id_User" & vbTab & vIDuser)
            sSQLFields.Add("Ordenacao" & vbTab & verOrdenacao)

            ' No decimal conversion is done here, so both groups are inserted exactly as their
            ' ToString forms in rst1.
            sSQLFields.Add("Series" & vbTab & rst1("v1"))
            sSQLFields.Add("Series1" & vbTab & rst1("v11"))
            sSQLFields.Add("Series2" & vbTab & rst1("v12"))
            sSQLFields.Add("Series3" & vbTab & rst1("v13"))
            sSQLFields.Add("Series4" & vbTab & rst1("v14"))

            sSQLFields.Add("Tempo" & vbTab & rst1("v2"))
            sSQLFields.Add("Tempo1" & vbTab & rst1("v21"))
            sSQLFields.Add("Tempo2" & vbTab & rst1("v22"))
            sSQLFields.Add("Tempo3" & vbTab & rst1("v23"))
            sSQLFields.Add("Tempo4" & vbTab & rst1("v24"))

            sSQLFields.Add("Centro" & vbTab & pCentroLocal)
            sSQLFields.Add("HoraSinc" & vbTab & "GETDATE()")
            vCmdSql = Main.GetStringInsert(sSQLFields, "LPEF", "")
            cmd1.CommandText = vCmdSql
            cmd1.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs a stored query and writes its result to a semicolon-separated file in pDirectorio.
    ''' Depending on the Output1 setting, it then sends the file by FTP ("1") or by email ("2"). The
    ''' return value is the send result. It stays False when Output1 is neither value, even though
    ''' the file has still been written.
    ''' </summary>
    Private Function Service35(ByVal idService As Object) As Boolean

        Dim vListSettings As ArrayList
        vListSettings = CarregarListSettings(idService)
        Dim vNameFileEnd As String
        ' The file name and the query come encrypted in the service settings and are decrypted
        ' before use. The other settings read later are decrypted one by one as well, except
        ' Output1 and Mensagem.
        vNameFileEnd = DesEncripta(LerListSettings(vListSettings, "NomeFicheiro1"))
        Dim vOutput As String
        vOutput = LerListSettings(vListSettings, "Output1")
        Dim vQuery As String
        vQuery = DesEncripta(LerListSettings(vListSettings, "Query1"))
        ' This StreamWriter constructor overwrites any file already at this path.
        Dim objWriter As New System.IO.StreamWriter(pDirectorio & "\" & vNameFileEnd)
        Dim rst1 As OleDbDataReader
        Dim sSQL As String
        Dim cmd1 As New OleDbCommand("", vConexao)

        sSQL = vQuery
        Dim cmd As New OleDbCommand(sSQL, vConexao)
        ' The query text from the settings runs unchanged on the shared vConexao.
        rst1 = cmd.ExecuteReader()

        Dim sline As String
        ' Each data row becomes one line with no header row. For example, a row of 12, "Ana" and 3
        ' is written as "12;Ana;3".
        While rst1.Read()
            sline = ""
            For i As Integer = 0 To rst1.FieldCount - 1
                ' The separator is added before every field except the first, so lines never start
                ' or end with a semicolon. The column name is also printed to the console for each
                ' field of each row.
                If sline.Length > 0 Then sline &= ";"
                Console.WriteLine(rst1.GetName(i))
                sline &= rst1(i)
            Next
            objWriter.WriteLine(sline)
        End While
        rst1.Close()

        ' The writer is closed before any transfer starts, so the FTP upload and the email
        ' attachment see the complete file.
        objWriter.Close()
        objWriter.Dispose()

        Dim resM As Boolean = False

        ' Output1 "1" uploads the file. Only the bare file name is passed to TransferirParaFTP,
        ' while the file itself was written under pDirectorio.
        If vOutput = "1" Then
            Dim vFtp As String
            Dim vUserFtp As String
            Dim vPwdFtP As String
            vFtp = LerListSettings(vListSettings, "EnderecoFTP")
            vUserFtp = LerListSettings(vListSettings, "UserFTP")
            vPwdFtP = LerListSettings(vListSettings, "PwdFTP")
            vUserFtp = DesEncripta(vUserFtp)
            vPwdFtP = DesEncripta(vPwdFtP)
            vFtp = DesEncripta(vFtp)

            resM = TransferirParaFTP(vNameFileEnd, vUserFtp, vPwdFtP, vFtp)
            My.Application.DoEvents()

        End If

        ' This check is separate from the FTP one. Output1 "2" sends the same file as an email
        ' attachment, and resM then reflects the email result instead.
        If vOutput = 2 Then

            Dim vEmailFrom As String
            Dim vEmailUser As String
            Dim vPwd As String
            Dim vEmailPort As String
            Dim vEmailHost As String
            Dim vEmailTo As String
            Dim vCCEmail As String
            Dim resEmail As String

            Dim xMessage As String
            Dim xSubject As String
            Dim xNome As String
            xMessage = LerListSettings(vListSettings, "Mensagem")
            xSubject = "Lista de clientes com estacionamento associado"
            xNome = "Health Center Software"
            vEmailFrom = DesEncripta(LerListSettings(vListSettings, "EmailFrom"))
            vEmailUser = LerListSettings(vListSettings, "EmailUser")
            vEmailUser = DesEncripta(vEmailUser)
            ' When no separate login user is configured, the sender address is used as the mail
            ' login.
            If vEmailUser = "" Then vEmailUser = vEmailFrom

            vPwd = DesEncripta(LerListSettings(vListSettings, "EmailPwd"))
            vEmailPort = DesEncripta(LerListSettings(vListSettings, "EmailPort"))
            vEmailHost = DesEncripta(LerListSettings(vListSettings, "EmailHost"))
            vEmailTo = DesEncripta(LerListSettings(vListSettings, "EmailDestino"))
            vCCEmail = DesEncripta(LerListSettings(vListSettings, "EmailBCC"))

            ' There is a single recipient, taken from EmailDestino. The EmailBCC value is passed
            ' to SendEmail as its last argument.
            Dim xDestino As New ArrayList
            xDestino.Add(vEmailTo)

            Dim vFileAttachments As New ArrayList
            ' The attachment uses the full path that the writer used above.
            vFileAttachments.Add(pDirectorio & "\" & vNameFileEnd)
            ' The subject and sender display name are fixed here. Only the message body comes from
            ' the Mensagem setting, which is read without decryption.
            resEmail = SendEmail(xMessage, xSubject, xNome, xDestino, vEmailFrom, vEmailUser, vPwd, vEmailPort, vEmailHost, "", vFileAttachments, True, vCCEmail)
            ' SendEmail returns the error text, so an empty result means sent.
            resM = (resEmail = "")

        End If

        ' The result is True only when the chosen send succeeded. A failed FTP upload, an email
        ' error or an Output1 value other than "1" or "2" gives False.
        Return resM

    End Function

    Partial Public Class Service1

    End Class

End Module
