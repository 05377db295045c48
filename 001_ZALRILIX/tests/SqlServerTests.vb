Imports ZALRILIX

' The club database as mBD.BaseDados and Geral reach it through the SQL Server stand-in: ids
' with the centre suffix, inserts and soft deletes with the sync columns, the lists with
' "Todos", the settings per terminal; on HC with rows of centre 88 (removed after each test).
Public Class SqlServerTests
    Implements IDisposable

    Public Sub New()
        BaseDados.SQLinstancia = "127.0.0.1"
        BaseDados.SQLuser = "hc"
        BaseDados.SQLpwd = "hc"
        BaseDados.NomeBD = "HC"
        Assert.True(BaseDados.AbrirBD())
        mStart.ZALRILIX.CentroLocal = 88
        mStart.ZALRILIX.Multicentro = 0
        Limpar()
    End Sub

    Private Sub Limpar()
        TestDb.Exec("HC", "delete from CRM where ID_CRM % 100 = 88 or ID_CRM = 99987; delete from ListaEsperaActividades where IDG = 9188;" &
                    "delete from CCAulas where IDA between 9188 and 9189; delete from settings where NomeFuncao like 'TesteSqlSrv%'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ' The last two digits are the centre: the first id of centre 88 is 188, the next one the
    ' highest id of the centre without its suffix plus 1 (ids of other centres don't count).
    ' Cancelling the centre starts from the highest id of all centres; Multicentro 1 gives the
    ' highest id plus 1, with no suffix. A max query that fails (on a closed connection) is an
    ' error in mGenericBD's SQL Server and MySQL forms, not the first number handed out again.
    <Fact>
    Public Sub GetNewRegisto_SufixoDoCentro()
        Assert.Equal(188, CInt(BaseDados.GetNewRegisto("CRM", "ID_CRM", False)))

        TestDb.Exec("HC", "insert into CRM (ID_CRM, id_Cliente) values (1288, 1), (99987, 1)")
        Assert.Equal(1388, CInt(BaseDados.GetNewRegisto("CRM", "ID_CRM", False)))

        Dim vMaximo As Integer = TestDb.Scalar("HC", "select max(ID_CRM) from CRM")
        Assert.Equal((vMaximo \ 100 + 1) * 100 + 88, CInt(BaseDados.GetNewRegisto("CRM", "ID_CRM", True)))
        mStart.ZALRILIX.Multicentro = 1
        Assert.Equal(vMaximo + 1, CInt(BaseDados.GetNewRegisto("CRM", "ID_CRM", False)))

        Dim vFechada = mGenericBD.AbreBD() : vFechada.Close()
        Assert.ThrowsAny(Of Exception)(Function() mGenericBD.GetNewRegisto("CRM", "ID_CRM", vFechada, 88, 0))
        Dim vFechadaMySQL = mGenericBD.AbreBDmySQL("127.0.0.1", 3306, "hc", "hc", "HC") : vFechadaMySQL.Close()
        Assert.ThrowsAny(Of Exception)(Function() mGenericBD.GetNewRegistoMySQL("CRM", "ID_CRM", vFechadaMySQL, 88, 0))
    End Sub

    ' An insert gets the centre and the sync columns (Sinc 0, SincWeb 0, HoraSinc the server's
    ' time); a dd-MM-yyyy date is read day first.
    <Fact>
    Public Sub InsertRegisto_AcrescentaCentroESincronizacao()
        Dim vAntes = Now.AddSeconds(-2)
        Dim vCampos() As String = {"", "ID_ListaEspera", "IDG", "Nome", "Data"}
        Dim vValores() As String = {"", "918801", "9188", "'Espera d''Ana'", "'05-03-2026'"}

        Assert.Equal(1, BaseDados.InsertRegisto("ListaEsperaActividades", vCampos, vValores, 4))

        Dim vLinha = TestDb.Tabela("HC", "select * from ListaEsperaActividades where ID_ListaEspera = 918801").Rows(0)
        Assert.Equal("Espera d'Ana", CStr(vLinha("Nome")))
        Assert.Equal(New Date(2026, 3, 5), CDate(vLinha("Data")))
        Assert.Equal(88, CInt(vLinha("Centro")))
        Assert.False(CBool(vLinha("Sinc")))
        Assert.False(CBool(vLinha("SincWeb")))
        Assert.InRange(CDate(vLinha("HoraSinc")), vAntes, Now.AddSeconds(2))
    End Sub

    ' A delete marks the row Eliminado and to be synchronised again; the other rows stay. An update
    ' through ExecutaUpdate says whether it was saved: one that takes an id in use is not.
    <Fact>
    Public Sub DeleteRegisto_MarcaEliminado()
        TestDb.Exec("HC", "insert into ListaEsperaActividades (ID_ListaEspera, IDG, Nome, Centro, Sinc, SincWeb) values (918802, 9188, 'Um', 1, 1, 1), (918803, 9188, 'Dois', 1, 1, 1)")

        Assert.True(BaseDados.DeleteRegisto("ListaEsperaActividades", {"", "ID_ListaEspera", "IDG"}, {"", "918802", "9188"}, 2))

        Dim vApagada = TestDb.Tabela("HC", "select * from ListaEsperaActividades where ID_ListaEspera = 918802").Rows(0)
        Assert.True(CBool(vApagada("Eliminado")))
        Assert.False(CBool(vApagada("Sinc")))
        Assert.False(CBool(vApagada("SincWeb")))
        Assert.Equal(88, CInt(vApagada("Centro")))
        Assert.False(CBool(TestDb.Scalar("HC", "select Eliminado from ListaEsperaActividades where ID_ListaEspera = 918803")))

        Dim vCnn = BaseDados.AbreBD()
        Assert.Equal("True", BaseDados.ExecutaUpdate(New ArrayList From {"Nome" & vbTab & "'Dois T'"}, "ListaEsperaActividades", "ID_ListaEspera = 918803", vCnn))
        Assert.Equal("False", BaseDados.ExecutaUpdate(New ArrayList From {"ID_ListaEspera" & vbTab & "918803"}, "ListaEsperaActividades", "ID_ListaEspera = 918802", vCnn))
        vCnn.Close()
        Assert.Equal("Dois T", TestDb.Scalar("HC", "select Nome from ListaEsperaActividades where ID_ListaEspera = 918803"))
    End Sub

    ' The list for a combo: the query's id and name, led by (99999, "Todos") when asked for.
    <Fact>
    Public Sub GetDataTable_ComESemTodos()
        TestDb.Exec("HC", "insert into CCAulas (IDA, Nome) values (9188, 'Zumba T'), (9189, 'Aeróbica T')")
        Dim vSQL = "select IDA, Nome from CCAulas where IDA between 9188 and 9189 order by Nome"

        Dim vTodos = BaseDados.GetDataTable(True, vSQL, "IDA", "Nome")
        Assert.Equal({"99999|Todos", "9189|Aeróbica T", "9188|Zumba T"}, vTodos.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)).ToArray())
        Assert.Equal({"IDA", "Nome"}, vTodos.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())

        Dim vSem = BaseDados.GetDataTable(False, vSQL, "IDA", "Nome")
        Assert.Equal({"9189|Aeróbica T", "9188|Zumba T"}, vSem.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)).ToArray())
    End Sub

    ' A setting is found by its name in any case, for the given terminal when one is given;
    ' a missing one gives nothing, one without a value (NULL) an empty text. A new setting saved
    ' without a terminal is stored for all terminals (id_Terminal NULL).
    <Fact>
    Public Sub GetSettings_PorNomeETerminal()
        TestDb.Exec("HC", "insert into settings (NomeFuncao, Valor, id_Terminal) values ('TesteSqlSrvImpressora', 'PDF 88', 88), ('TesteSqlSrvImpressora', 'PDF 89', 89), ('TesteSqlSrvMoeda', 'EUR', NULL)")

        Assert.Equal("PDF 89", Geral.GetSettings("TesteSqlSrvImpressora", "89"))
        Assert.Equal("PDF 88", Geral.GetSettings("testesqlsrvimpressora", "88"))
        Assert.Equal("EUR", Geral.GetSettings("TESTESQLSRVMOEDA", ""))
        Assert.Equal("", "" & Geral.GetSettings("TesteSqlSrvImpressora", "90"))

        TestDb.Exec("HC", "insert into settings (NomeFuncao, Valor, id_Terminal) values ('TesteSqlSrvVazia', NULL, NULL)")
        Assert.Equal("", Geral.GetSettings("TesteSqlSrvVazia", ""))
        Assert.Equal("", BaseDados.GetDadoBD("select Valor from settings where NomeFuncao = 'TesteSqlSrvVazia'"))

        Assert.True(Geral.InserirAtualizarSetting("TesteSqlSrvGlobal", "Sim", ""))
        Assert.Equal("Sim", TestDb.Scalar("HC", "select Valor from settings where NomeFuncao = 'TesteSqlSrvGlobal' and id_Terminal is null"))
    End Sub

End Class
