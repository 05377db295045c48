Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Runtime.CompilerServices

Partial Module Servicos

    ''' <summary>
    ''' Picks this centre's active services that are due and hands them to ExecutaServico. Every
    ''' path returns True. When MySQL cannot be opened, no service runs. The presence of debug.txt
    ''' in the startup folder turns on the message boxes that trace progress.
    ''' </summary>
    Public Function ServiceManager()
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
            MsgBox("Entrou em ServiceManager", MsgBoxStyle.Information)
        End If

        Dim vFicheiro As String = "Log.txt"

        ' A StreamWriter opened without append truncates Log.txt. The file therefore only holds
        ' the ids read in the latest run, one per active service, whether due or not.
        Using oWrite As StreamWriter = New StreamWriter(My.Application.Info.DirectoryPath & "\" & vFicheiro)

        Dim vhist As String
        Dim vIDservice As Integer = 0
        Dim vperiodo As Integer = 0
        Dim vLastExecute As Date = Now()
        Dim vdata As Date = Now()
        Dim vList As New ArrayList

        Dim vMYSQLON As Boolean

        ' Nothing is read or run unless this returns True.
        vMYSQLON = AbrirMYSQL(2)
        If vMYSQLON Then
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
                MsgBox("Open mySQL", MsgBoxStyle.Information)
            End If


            ' Only this centre's rows with ativo=1 are read. Services 10 and 16 set ativo=0 on
            ' themselves after running, so they drop out of later runs.
            vhist = "select * from serviceRun where NumUnidade =" & pCentroLocal & " and ativo=1"
            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.Connection = GlobaisMySQL.cConexao
            cmd.CommandText = vhist
            Dim dr = cmd.ExecuteReader
            While dr.Read()
                vIDservice = dr.Item("Id_service")
                vperiodo = dr.Item("periodo")
                vLastExecute = dr.Item("lastExecute")
                oWrite.WriteLine(vIDservice)

                ' A service is due once periodo minutes have passed since lastExecute. For
                ' example, lastExecute 10:00 with periodo 30 gives 10:30. At 10:31 the id is
                ' added, but at exactly 10:30 it is not, because the comparison is strict.
                vdata = DateAdd(DateInterval.Minute, vperiodo, vLastExecute)

                If vdata < Now Then
                    vList.Add(vIDservice)
                End If
            End While
            ' The reader and the MySQL connection are closed before any service runs, because
            ' ExecutaServico opens and closes MySQL again for its own updates.
            dr.Close()
            FecharMYSQL()

            oWrite.Close()
            oWrite.Dispose()
            ExecutaServico(vList)
        Else
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
                MsgBox("Não abriu BD mySQL", MsgBoxStyle.Information)
            End If
        End If
        End Using

        Return True

    End Function

    ''' <summary>
    ''' Runs the listed services in list order, which is the order the reader returned them. For
    ''' each service that returns True, it stamps lastexecute with the current time and stores the
    ''' application version in serviceRun. A service returning False keeps its old lastexecute, so
    ''' ServiceManager finds it due again next time. Exceptions thrown by a service are not caught
    ''' here.
    ''' </summary>
    Public Function ExecutaServico(vListServicos As ArrayList)
        Dim vhist As String = ""
        Dim ServiceCode As Integer
        Dim vLastExecutes As String = ""
        ' This is the literal layout MySQL takes for datetime values.
        Dim vDateFormat = "yyyy-MM-dd HH:mm:ss"
        ' vOK is never reset inside the loop. An id with no Case below, such as 17 or 22, keeps
        ' the previous service's result (or the initial True) and is stamped or skipped
        ' accordingly.
        Dim vOK As Boolean = True

        For Each ServiceCode In vListServicos
            Select Case ServiceCode
                Case 1
                    vOK = Service1.Inscritos(ServiceCode)
                Case 2
                    vOK = ServiceFTmensalFP()
                Case 3
                    vOK = Service3(ServiceCode)
                Case 4
                    vOK = Service4(ServiceCode)
                Case 5
                    vOK = Service5(ServiceCode)
                Case 6
                    vOK = ServicosMG.Expedicao(ServiceCode)
                Case 7
                    vOK = ServiceVisitas()
                Case 8
                    vOK = ServiceHoras()
                Case 9
                    vOK = ServiceAberturaDivida()
                Case 10
                    vOK = ServiceAtualizaRenraRen()
                Case 11
                    vOK = Service11(ServiceCode)
                Case 12
                    vOK = ServiceTOC1(ServiceCode)
                Case 13
                    vOK = CriarFaturaRecorrente(ServiceCode)
                Case 14
                    vOK = ServiceBWH(ServiceCode)
                Case 15
                    vOK = Service15(ServiceCode)
                Case 16
                    vOK = Service16(ServiceCode)
                Case 18
                    vOK = Service18(ServiceCode)
                Case 19
                    vOK = Service19(ServiceCode)
                Case 20
                    vOK = Service20(ServiceCode)
                Case 21
                    vOK = Service21(ServiceCode)
                Case 23
                    vOK = Service23(ServiceCode)
                Case 24
                    vOK = Service24(ServiceCode)
                Case 25
                    vOK = Service25(ServiceCode)
                Case 26
                    vOK = Service26(ServiceCode)
                Case 27
                    vOK = Service27(ServiceCode)
                Case 28
                    vOK = Service28(ServiceCode)
                Case 29
                    vOK = Service29(ServiceCode)
                Case 30
                    vOK = Service30(ServiceCode)
                Case 31
                    vOK = Service31(ServiceCode)
                Case 32
                    vOK = Service32(ServiceCode)
                Case 33
                    vOK = Service33(ServiceCode)
                Case 34
                    vOK = Service34.IntegrarClientes(ServiceCode)
                Case 35
                    vOK = Service35(ServiceCode)
                Case 36
                    vOK = Service36.EstatisticaMesesLivres(ServiceCode)
                Case 38
                    vOK = Service38.ExportaFaturas(ServiceCode)
            End Select

            If vOK Then
                vLastExecutes = Now.ToString(vDateFormat)
                Dim vversion As String = My.Application.Info.Version.ToString

                vhist = "update servicerun set lastexecute='" & vLastExecutes & "', VersaoRenraRen='" & vversion & "' where id_service=" & ServiceCode & " and NumUnidade=" & pCentroLocal

                ' Each stamp opens and closes its own connection. If the connection cannot be
                ' opened, the stamp is skipped and the service stays due.
                If AbrirMYSQL(2) Then
                    UpdateMYSQL(vhist)
                    FecharMYSQL()
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Inserts one notification for a client into NotificacoesWeb over the OleDb connection, with
    ''' msgType 99, headernotif_ID 0 and both sync flags 0. It returns True whenever the insert
    ''' completes; a failing insert throws to the caller.
    ''' </summary>
    Public Function SendNotificaAPP(vIDcliente, vMensagem, vCentro, vDateTime1, vDateTime2, vIcon)

        ' Both globals are reloaded from the settings on every call, which also changes them for
        ' the rest of the program.
        pCentroLocal = LerSettingsBD("CentroLocal")
        pMultiCentro = LerSettingsBD("MultiCentro")

        Dim vID As Long = GetNewRegisto("NotificacoesWeb", "notif_ID")
        Dim vSQL As String
        Dim vCommand As OleDbCommand

        ' The dd-MM-yyyy layout matches the set dateformat dmy at the start of the statement, so
        ' the server reads the day first.
        Dim vAuxIni As String = Format(vDateTime1, "dd-MM-yyyy HH:mm")
        Dim vAuxFim As String = Format(vDateTime2, "dd-MM-yyyy HH:mm")

        vSQL = ""
        vSQL = vSQL & " set dateformat dmy insert into NotificacoesWeb (msgType, notif_ID, headernotif_ID, cliente_id, message, msgSendDate, msgEndDate, Imagem, CentroLocal, Centro, Sinc, SincWeb, HoraSinc) "
        vSQL = vSQL & " values (" & 99 & "," & vID & ",0,?,?,'" & vAuxIni & "','" & vAuxFim & "',?,?,?,0,0,GetDate())"
        vCommand = New OleDbCommand(vSQL, vConexao)
        ' OleDb binds ? parameters by position, so these five must stay in the order cliente_id,
        ' message, Imagem, CentroLocal, Centro. vCentro fills both centre columns. Prefixing each
        ' value with an empty string turns Nothing into a string.
        vCommand.Parameters.AddWithValue("?", "" & vIDcliente)
        vCommand.Parameters.AddWithValue("?", "" & vMensagem)
        vCommand.Parameters.AddWithValue("?", "" & vIcon)
        vCommand.Parameters.AddWithValue("?", "" & vCentro)
        vCommand.Parameters.AddWithValue("?", "" & vCentro)
        vCommand.ExecuteNonQuery()
        vCommand = Nothing
        Return True

    End Function

    ''' <summary>
    ''' The JIT neither inlines nor optimizes this method.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
    Public Function ServiceAtualizaRenraRen() As Boolean
        Dim vOK As Boolean = True
        Dim vAppPath = Application.StartupPath

        Try
            ' A leftover RenraRenNew.exe is removed so the download writes a fresh file.
            If File.Exists(vAppPath & "\RenraRenNew.exe") Then
                Kill(vAppPath & "\RenraRenNew.exe")
            End If

            ' The update's address and login are service 10's settings (encrypted); without them,
            ' the fixed update server.
            Dim vListSettings As ArrayList = CarregarListSettings(10)
            Dim vEnderecoFTP As String = DesEncripta(LerListSettings(vListSettings, "EnderecoFTP"))
            Dim vUserFTP As String = DesEncripta(LerListSettings(vListSettings, "UserFTP"))
            Dim vPwdFTP As String = DesEncripta(LerListSettings(vListSettings, "PwdFTP"))
            If vEnderecoFTP = "" Then vEnderecoFTP = "ftp://updates.example"
            If vUserFTP = "" Then vUserFTP = "updates@updates.example"
            If vPwdFTP = "" Then vPwdFTP = "<FTP_PASSWORD>"

            ' Only a successful transfer rotates the files. The old backup is deleted, the current
            ' executable becomes RenraRenOld.exe, and the download is renamed to RenraRen.exe. If
            ' a Rename throws, the Catch returns False and service 10 stays active.
            vOK = TransferirDeFTP("RenraRen.exe", "RenraRenNew.exe", vUserFTP, vPwdFTP, vEnderecoFTP, vAppPath)
            If vOK Then
                If File.Exists(vAppPath & "\RenraRenOld.exe") Then
                    Kill(vAppPath & "\RenraRenOld.exe")
                End If
                Rename(vAppPath & "\RenraRen.exe", vAppPath & "\RenraRenOld.exe")
                Rename(vAppPath & "\RenraRenNew.exe", vAppPath & "\RenraRen.exe")
            End If

            ' Service 10 switches itself off whether or not the transfer succeeded. A failed
            ' transfer is therefore not retried until ativo is set back to 1.
            If AbrirMYSQL(2) Then
                Dim vhist = "update servicerun set ativo=0 where Id_service=" & 10 & " and numunidade=" & pCentroLocal
                UpdateMYSQL(vhist)
                FecharMYSQL()
            End If

        Catch ex As Exception
            ' ExecutaServico treats this False like any failure and leaves lastexecute unchanged.
            Return False
        End Try
        Return vOK
    End Function

    'Funções Serviços

    Public Function Service15(vIdServico)

        ' Blocks each member in Entradas_Temp whose modality is in group GrupoBloquear and who has
        ' been in longer than MinutosMaximo minutes. For each such member it records a
        ' TornBloqueios row and flags the atletas row. Always returns True when no statement
        ' throws.
        Dim vList = CarregarListSettings(vIdServico)
        Dim vSQL As String
        Dim r1 As OleDbDataReader

        Dim vClienteID As Long
        Dim vMinMaximo As Long = 90
        Dim vHora As Date

        Dim cmd As New OleDbCommand("", vConexao)
        Dim cmdUpdate As New OleDbCommand("", vConexao)
        Dim vtotal As Integer
        Dim vMensagem As String
        Dim vGrupoBloquear As Long = 1


        ' The 90 above is only a starting value, because this setting always replaces it.
        vMinMaximo = LerListSettings(vList, "MinutosMaximo")
        vGrupoBloquear = LerListSettings(vList, "GrupoBloquear")

        vSQL = ""
        ' Minutes inside are counted between times of day only. Style 108 gives hh:mi:ss, and
        ' VARCHAR(5) keeps hh:mi. An entry at 09:00 checked at 10:45 gives 105, which exceeds 90.
        ' An entry from before midnight gives a negative count and is not selected.
        vSQL = vSQL + " SELECT Entradas_Temp.Atleta, Entradas_Temp.Hora_Entrada, DATEDIFF(minute, CONVERT(VARCHAR(5), Entradas_Temp.Hora_Entrada, 108), CONVERT(VARCHAR(5), GETDATE(), 108)) AS MinutosDentro, Modalidades.Descricao, "
        vSQL = vSQL + " Modalidades.Grupo"
        vSQL = vSQL + " FROM Entradas_Temp INNER JOIN"
        vSQL = vSQL + " Modalidades ON Entradas_Temp.Modalidade = Modalidades.Codigo"
        vSQL = vSQL + " WHERE(DateDiff(Minute, Convert(VARCHAR(5), Entradas_Temp.Hora_Entrada, 108), Convert(VARCHAR(5), GETDATE(), 108)) > " & vMinMaximo & ")"
        vSQL = vSQL + " GROUP BY Entradas_Temp.Atleta, Entradas_Temp.Hora_Entrada, DATEDIFF(minute, CONVERT(VARCHAR(5), Entradas_Temp.Hora_Entrada, 108), CONVERT(VARCHAR(5), GETDATE(), 108)), Modalidades.Descricao, Modalidades.Grupo"
        vSQL = vSQL + " HAVING(Modalidades.Grupo = " & vGrupoBloquear & ")"

        cmd.CommandText = vSQL

        r1 = cmd.ExecuteReader
        While r1.Read
            vClienteID = "" & r1("atleta")
            vHora = r1("hora_entrada")
            vMensagem = "Cliente com frequência superior a " & vMinMaximo & " minutos. Entrou às " & r1("Hora_Entrada")

            ' A member already blocked is skipped. The update below sets bloqueiotorn=1 straight
            ' away, so a member with several entry rows is blocked only once per run.
            vSQL = "select count(*) from atletas where codigo=" & vClienteID & " and eliminado=0 and bloqueiotorn=1"
            cmdUpdate.CommandText = vSQL
            vtotal = cmdUpdate.ExecuteScalar

            If vtotal = 0 Then

                vSQL = "select max(ID_TornBloqueios) from TornBloqueios"
                cmdUpdate.CommandText = vSQL
                ' The new id is the largest existing ID_TornBloqueios plus one.
                vtotal = Val("" & cmdUpdate.ExecuteScalar) + 1

                vSQL = "set dateformat dmy insert into TornBloqueios (ID_TornBloqueios, id_Cliente, id_userBloqueio, NomeOperador, BloqueioTornObs, TipoBloqueioTorn, DataRegisto, DataOrdem, id_PagTotais, Centro, Sinc, HoraSinc) values (" & vtotal & "," & vClienteID & ",99,'ADMIN','" & vMensagem & "',1,'" & Format(Now, "dd-MM-yyyy HH:mm:ss") & "','" & Format(Now, "dd-MM-yyyy HH:mm:ss") & "',88888,1,0,GetDate())"
                cmdUpdate.CommandText = vSQL
                cmdUpdate.ExecuteNonQuery()

                vSQL = "update atletas set BloqueioTorn=1, id_userBloqueio=1, BloqueioTornObs='" & vMensagem & "', sinc=0, horasinc=GetDate(), centro=1 where Eliminado=0 and codigo=" & vClienteID
                cmdUpdate.CommandText = vSQL
                cmdUpdate.ExecuteNonQuery()
            End If
        End While
        cmd = Nothing
        r1.Close()


        Return True
    End Function
    Public Function Service16(vIdServico)
        ' Rewrites cores in [Default] from the Chave setting, and also in [DefaultAV] when PP is
        ' 1. Each new value is logged in CORES or CORESAV. Service 16 is then set inactive, so it
        ' runs once. An empty Chave returns False before anything changes.
        Dim vList = CarregarListSettings(vIdServico)
        Dim vSQL As String = ""
        Dim vChave As String
        Dim vPP As String
        Dim vCores As String
        Dim vAux() As String

        vChave = LerListSettings(vList, "Chave")
        vPP = LerListSettings(vList, "PP")

        If vChave = "" Then
            Return False
        End If

        ' Chave needs at least four dash-separated parts, and each of the first three needs at
        ' least five characters. Otherwise the Substring calls and indexes below throw, and
        ' nothing here catches the exception.
        vAux = vChave.Split("-")

        Dim cmd As New OleDbCommand("", vConexao)
        Dim cmdUpdate As New OleDbCommand("", vConexao)


        vSQL = "SELECT cores from [Default]"
        cmd.CommandText = vSQL

        vCores = cmd.ExecuteScalar

        ' Each pair is two digits at offsets 0 and 3 of a part, read as a 1-based position in
        ' vValores. For example, a part starting with 05 selects the fifth character of vValores.
        Dim v1 As String = vAux(0).Substring(0, 2)
        Dim v2 As String = vAux(0).Substring(3, 2)
        Dim v3 As String = vAux(1).Substring(0, 2)
        Dim v4 As String = vAux(1).Substring(3, 2)
        Dim v5 As String = vAux(2).Substring(0, 2)
        Dim v6 As String = vAux(2).Substring(3, 2)

        Dim vValores As String
        Dim vlinhas As String
        Dim vCamposCores As String

        ' vValores is the first four parts joined without dashes. All six positions must fall
        ' inside it, or Substring throws.
        vValores = vAux(0) & vAux(1) & vAux(2) & vAux(3)

        vlinhas = vValores.Substring(CInt(v1) - 1, 1)
        vlinhas = vlinhas + vValores.Substring(CInt(v2) - 1, 1)

        vCamposCores = vValores.Substring(CInt(v3) - 1, 1)
        vCamposCores = vCamposCores + vValores.Substring(CInt(v4) - 1, 1)

        Dim vCampoSubcampos As String = vValores.Substring(CInt(v5) - 1, 1)
        vCampoSubcampos = vCampoSubcampos + vValores.Substring(CInt(v6) - 1, 1)

        ' cores must be at least 30 characters long, and every step keeps vnova at exactly 30. The
        ' result keeps cores' characters, except that vlinhas sits at positions 8–9,
        ' vCampoSubcampos at 20–21, vCamposCores at 27–28, and position 4 is forced to 1. Anything
        ' past character 30 is dropped.
        Dim vnova As String = vCores.Substring(0, 7) + vlinhas + vCores.Substring(9, 21)
        vnova = vnova.Substring(0, 26) + vCamposCores + vnova.Substring(28, 2)
        vnova = vnova.Substring(0, 19) + vCampoSubcampos + vnova.Substring(21, 9)
        vnova = vnova.Substring(0, 3) + "1" + vnova.Substring(4, 26)

        vSQL = "update [DEFAULT] set cores = '" & vnova & "'"
        cmd.CommandText = vSQL
        cmd.ExecuteNonQuery()
        vSQL = "insert into CORES (corCAMPO) values ('" & vnova & "')"
        cmd.CommandText = vSQL
        cmd.ExecuteNonQuery()


        If vPP = "1" Then
            ' Only the row with id_terminais 0 is changed, using the same positions taken from the
            ' same key.
            vSQL = "SELECT cores from [DefaultAV] Where id_terminais = 0"
            cmd.CommandText = vSQL
            vCores = cmd.ExecuteScalar

            If vCores.Length > 0 Then

                vlinhas = vValores.Substring(CInt(v1) - 1, 1)
                vlinhas = vlinhas + vValores.Substring(CInt(v2) - 1, 1)

                vCamposCores = vValores.Substring(CInt(v3) - 1, 1)
                vCamposCores = vCamposCores + vValores.Substring(CInt(v4) - 1, 1)

                vCampoSubcampos = vValores.Substring(CInt(v5) - 1, 1)
                vCampoSubcampos = vCampoSubcampos + vValores.Substring(CInt(v6) - 1, 1)

                vnova = vCores.Substring(0, 7) + vlinhas + vCores.Substring(9, 21)
                vnova = vnova.Substring(0, 26) + vCamposCores + vnova.Substring(28, 2)
                vnova = vnova.Substring(0, 19) + vCampoSubcampos + vnova.Substring(21, 9)
                vnova = vnova.Substring(0, 3) + "1" + vnova.Substring(4, 26)

                vSQL = "update [DEFAULTAV] set cores = '" & vnova & "' Where id_terminais = 0"
                cmd.CommandText = vSQL
                cmd.ExecuteNonQuery()
                vSQL = "insert into CORESAV (corCAMPO) values ('" & vnova & "')"
                cmd.CommandText = vSQL
                cmd.ExecuteNonQuery()
            End If
        End If

        ' Deactivation comes only after both updates. An exception above leaves the service active
        ' and due again.
        If AbrirMYSQL(2) Then

            vSQL = "update servicerun set ativo=0 where Id_service=" & 16 & " and numunidade=" & pCentroLocal
            UpdateMYSQL(vSQL)
            FecharMYSQL()
        End If
        Return True
    End Function
    Public Function Service18(idService)

        ' Marks as web users the active members of this centre who have a client number and a
        ' valid e-mail, and resets their sync columns. Members already marked are excluded by
        ' webuser=0, so each run only picks up new ones.
        Dim vSQL As String
        Dim r1 As OleDbDataReader
        Dim vCliente As Long
        Dim vEmail As String = ""
        Dim vNome As String = ""
        Dim vNum As String = ""

        vSQL = ""
        vSQL = vSQL & " SELECT codigo, numcliente, nome, email "
        vSQL = vSQL & " FROM atletas where eliminado=0 and len(email) > 4 and centrolocal = " & pCentroLocal & " and inactivo=0 "
        vSQL = vSQL & " and numcliente > 0 and webuser=0 order by numcliente"

        Dim cmd As New OleDbCommand(vSQL, vConexao)
        Dim cmd1 As New OleDbCommand("", vConexao)

        Dim vNewCliente As Boolean = False

        r1 = cmd.ExecuteReader

        While r1.Read
            vCliente = r1("codigo")
            vEmail = r1("email")
            ' The SQL filter len(email) > 4 is coarse, and ValidaEmail makes the final decision.
            If ValidaEmail(vEmail) Then
                vSQL = "update atletas set webUser=1, sincWeb=0, sinc=0, horasinc=GetDate(), centro=" & pCentroLocal & " where codigo=" & vCliente
                ' DoEvents lets the application process pending window messages during a long
                ' loop.
                Application.DoEvents()


                cmd1.CommandText = vSQL
                cmd1.ExecuteNonQuery()

            Else
                ' Cliente sem email associado
            End If
        End While
        r1.Close()

        cmd = Nothing
        cmd1 = Nothing

        ' Always returns True when no statement throws, even if no member was updated.
        Return True

    End Function

End Module
