Imports RenraRen

' The club database as Main reaches it through the SQL Server stand-in: ids with the centre
' suffix (GetNewRegisto), the settings table (LerSettingsBD) and the CRM log (InsereLog), on HC
' with rows of centre 87 (removed again after each test).
Public Class SqlServerTests
    Implements IDisposable

    Public Sub New()
        RenraRen.Main.pDirectorio = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        RenraRen.Main.AbrirBD(2)
        RenraRen.Main.pMultiCentro = 0
        RenraRen.Main.pCentroLocal = 87
        Limpar()
    End Sub

    Private Sub Limpar()
        TestDb.Exec("HC", "delete from CRM where ID_CRM % 100 = 87 or ID_CRM = 99986; delete from settings where NomeFuncao like 'TesteSqlSrv%'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ' The last two digits are the centre: the first id of centre 87 is 187, the next one the
    ' highest id of the centre without its suffix plus 1 (ids of other centres don't count).
    ' With MultiCentro 1 it is the highest id of all plus 1.
    <Fact>
    Public Sub GetNewRegisto_SufixoDoCentro()
        Assert.Equal(187, CInt(RenraRen.Main.GetNewRegisto("CRM", "ID_CRM")))

        TestDb.Exec("HC", "insert into CRM (ID_CRM, id_Cliente) values (1287, 1), (99986, 1)")
        Assert.Equal(1387, CInt(RenraRen.Main.GetNewRegisto("CRM", "ID_CRM")))

        RenraRen.Main.pMultiCentro = 1
        Dim vMaximo As Integer = TestDb.Scalar("HC", "select max(ID_CRM) from CRM")
        Assert.Equal(vMaximo + 1, CInt(RenraRen.Main.GetNewRegisto("CRM", "ID_CRM")))
    End Sub

    ' A setting is found by its name in any case; with vDesincripta 1 the stored text is decoded.
    <Fact>
    Public Sub LerSettingsBD_PorNomeEDesencriptado()
        TestDb.Exec("HC", "insert into settings (NomeFuncao, Valor) values ('TesteSqlSrvPasta', @p0), ('TesteSqlSrvPwd', @p1)", "C:\HC\Ficheiros", RenraRen.Main.Encripta("segredo"))

        Assert.Equal("C:\HC\Ficheiros", RenraRen.Main.LerSettingsBD("testesqlsrvpasta", 0))
        Assert.Equal("segredo", RenraRen.Main.LerSettingsBD("TesteSqlSrvPwd", 1))
    End Sub

    ' The log row takes the next CRM id of the centre and the values of its "?" in their order
    ' (client, user twice, note, centre); its dates are the server's time.
    <Fact>
    Public Sub InsereLog_LinhaNoCRM()
        TestDb.Exec("HC", "insert into CRM (ID_CRM, id_Cliente) values (4187, 1)")
        Dim vAntes = Now.AddSeconds(-2)

        Assert.True(RenraRen.Main.InsereLog("Entrada às 10:30 bloqueada? Ver 'O Nome'", "9871", "3", "87"))

        Dim vLinha = TestDb.Tabela("HC", "select * from CRM where ID_CRM = 4287").Rows(0)
        Assert.Equal(9871, CInt(vLinha("id_Cliente")))
        Assert.Equal(3, CInt(vLinha("id_userResp")))
        Assert.Equal(3, CInt(vLinha("id_User")))
        Assert.Equal("Entrada às 10:30 bloqueada? Ver 'O Nome'", CStr(vLinha("Observacao")))
        Assert.Equal(87, CInt(vLinha("Centro")))
        Assert.Equal("C", CStr(vLinha("Entidade")))
        Assert.InRange(CDate(vLinha("DataHora")), vAntes, Now.AddSeconds(2))
    End Sub

End Class
