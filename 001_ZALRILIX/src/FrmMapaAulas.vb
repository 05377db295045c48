' Shows a weekly timetable of enrolment-limited classes for one chosen model, and lets the user
' open, inspect or print the slots in it. GetSQLstring builds one query from the selected model,
' the availability choice and the shared filter tables. CarregarGrelhaHorariosAulas runs that
' query and lays the records out as one grid row per hour and room, with one column per weekday.
' Each filled cell keeps a semicolon-separated Tag that the click, double-click and print handlers
' split back into fields. Once both the model and the availability combos hold a value, the grid
' reloads whenever either combo changes, and also after the filter dialog closes.
Imports System.Data.OleDb
Imports System.Windows.Forms.ComboBox

Public Class FrmMapaAulas

    Public Shared vArrayAulas As New ArrayList
    Public Shared vArrayProfessores As New ArrayList
    Public Shared vArrayLocais As New ArrayList
    ''' <summary>
    ''' Shared, so it outlives each form instance. It holds the tables "Aulas", "Professores" and
    ''' "Locais", each with a CheckBox column that GetSQLstring reads.
    ''' </summary>
    Public Shared vDataSetFiltros As New DataSet
    ''' <summary>
    ''' The model combo handler sets this field and the availability combo handler sets
    ''' vDisponibilidade. The grid is only loaded once both are non-empty.
    ''' </summary>
    Dim vIdModelo As String = ""
    Dim vDisponibilidade As String = ""
    ''' <summary>
    ''' When one of these flags is True, GetSQLstring restricts the query to the ticked rows of the
    ''' matching filter table.
    ''' </summary>
    Public Shared vFiltroAplicadoAulas As Boolean = False
    Public Shared vFiltroAplicadoProfessores As Boolean = False
    Public Shared vFiltroAplicadoLocais As Boolean = False

    ''' <summary>
    ''' Rebuilds the grid from scratch and returns False only when the database cannot be opened.
    ''' Column 0 holds the hour, column 1 the room, and columns 2 to 8 hold Monday to Sunday.
    ''' </summary>
    Public Function CarregarGrelhaHorariosAulas()
        DGV1.Rows.Clear()
        DGV1.ColumnCount = 9
        DGV1.RowHeadersVisible = False

        DGV1.Columns(2).Name = "Segunda"
        DGV1.Columns(3).Name = "Terça"
        DGV1.Columns(4).Name = "Quarta"
        DGV1.Columns(5).Name = "Quinta"
        DGV1.Columns(6).Name = "Sexta"
        DGV1.Columns(7).Name = "Sábado"
        DGV1.Columns(8).Name = "Domingo"

        DGV1.Columns(0).Width = 50
        DGV1.Columns(1).Width = 180

        For vCol As Integer = 2 To 8
            DGV1.Columns(vCol).Width = 120
        Next

        ' The model comes from the stored field, but availability is read straight from the combo
        ' text.
        Dim vSelect As String = GetSQLstring(vIdModelo, ComboDisponibilidade.Text)

        If mBD.BaseDados.AbrirBD = False Then
            Return False
        End If

        Dim vComando As New OleDbCommand(vSelect, mBD.BaseDados.SQLconexao)
        Dim vDr As OleDbDataReader = vComando.ExecuteReader

        ' Only indices 1 to 7 are used, and index n lands in grid column n+1.
        Dim vArrayTemporario(8) As String
        Dim i As Integer = -1
        ' vHora and vSala hold the hour and room of the current grid row, so the loop can tell
        ' when a record starts a new row.
        Dim vHora As Date = "0:00"
        Dim vHoraFormatada As String
        Dim vSala As String = ""

        While vDr.Read
            Dim vIndice As Integer
            ' DiaSemana counts Sunday as 1. For example, 1 maps to index 7 and column 8 (Domingo),
            ' while 2 maps to index 1 and column 2 (Segunda).
            If vDr("diasemana") = 1 Then
                vIndice = 7
            Else
                vIndice = vDr("diasemana") - 1
            End If
            Dim vColuna As Integer = vIndice + 1

            ' A new row starts whenever the hour or the room changes. This only groups correctly
            ' because the query sorts by hour and then by room name.
            If vDr("hora") <> vHora Or "" & vDr("nomesala") <> vSala Then

                vHora = vDr("hora")
                vHoraFormatada = vHora.ToString("HH:mm")
                vSala = "" & vDr("NomeSala")

                ' The day slots are cleared so a new row does not inherit cells from the previous
                ' hour and room.
                For b As Integer = 1 To 7
                    vArrayTemporario(b) = ""
                Next

                vArrayTemporario(vIndice) = vDr("nomeaula") & " | " & vDr("NomeUser")

                Dim vLinha() As String = {vHoraFormatada, "" & vDr("NomeSala"), vArrayTemporario(1), vArrayTemporario(2), vArrayTemporario(3), vArrayTemporario(4), vArrayTemporario(5), vArrayTemporario(6), vArrayTemporario(7)}
                i += 1
                DGV1.Rows.Add(vLinha)

                DGV1.Rows(i).Cells(0).Style.BackColor = Color.FromArgb(211, 211, 211)
                DGV1.Rows(i).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV1.Rows(i).Cells(1).Style.BackColor = Color.FromArgb(211, 211, 211)
                DGV1.Rows(i).Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                DGV1.Rows(i).Height = 35

            Else
                ' Same hour and room as the previous record, so the class goes into another day's
                ' cell of the current row i.
                DGV1.Rows(i).Cells(vColuna).Value = vDr("nomeaula") & " | " & vDr("NomeUser")
            End If

            Dim vVagas As Integer
            Dim vClientesInscritos As Integer

            ' vVagas holds the free places and vClientesInscritos the enrolled count. For example,
            ' Lotacao 20 with 15 enrolled gives 5 and 15. A Null count means nobody is enrolled, so
            ' all 20 places are free.
            If "" & vDr("ContarDeCliente") = "" Then
                vVagas = vDr("Lotacao") - 0
                vClientesInscritos = 0
            Else
                ' With overbooking the value goes negative: Lotacao 20 with 22 enrolled gives -2
                ' free places.
                vVagas = vDr("Lotacao") - vDr("ContarDeCliente")
                vClientesInscritos = vDr("ContarDeCliente")
            End If

            Dim vClientesEmEspera As Integer
            ' A Null waiting count comes from the LEFT JOIN when the slot has no one waiting, and
            ' it is read as zero.
            If "" & vDr("ClientesEmEspera") = "" Then
                vClientesEmEspera = 0
            Else
                vClientesEmEspera = vDr("ClientesEmEspera")
            End If

            ' Tag layout is IDG;capacity;enrolled;free;waiting;class;teacher. The click,
            ' double-click and print handlers depend on these positions.
            DGV1.Rows(i).Cells(vColuna).Tag = vDr("IDG") & ";" & vDr("Lotacao") & ";" & vClientesInscritos & ";" & vVagas & ";" & vClientesEmEspera & ";" & vDr("nomeaula") & ";" & vDr("nomeuser")

            Dim vColor As Color
            ' These four tests split on full-or-not and waiting-or-not, so exactly one colour
            ' applies to every cell. They match the four availability choices in GetSQLstring.
            If (vClientesInscritos < vDr("Lotacao") And vClientesEmEspera = 0) Then
                vColor = Color.FromArgb(0, 192, 0)
            End If

            If (vClientesInscritos < vDr("Lotacao") And vClientesEmEspera > 0) Then
                vColor = Color.FromArgb(235, 255, 191)
            End If

            If (vClientesInscritos >= vDr("Lotacao") And vClientesEmEspera = 0) Then
                vColor = Color.FromArgb(252, 93, 68)
            End If

            If (vClientesInscritos >= vDr("Lotacao") And vClientesEmEspera > 0) Then
                vColor = Color.FromArgb(255, 0, 0)
            End If


            DGV1.Rows(i).Cells(vColuna).Style.BackColor = vColor
        End While
        vDr.Close()

        Return True

    End Function

    ''' <summary>
    ''' Returns the query text for the grid. The two count subqueries are LEFT JOINed, so a slot
    ''' with no enrolments or no waiting list still appears, with Null counts.
    ''' </summary>
    Private Function GetSQLstring(vModelo, vDisponibilidade) As String

        Dim vSelect As String = ""

        vSelect &= " SELECT CCGrelha.Modelo, CCGrelha.Hora, Salas.Nome As NomeSala, CCGrelha.DiaSemana, CCAulas.Nome As NomeAula, Users.Nome As NomeUser, CCGrelha.Lotacao, CCGrelha.IDG, C_ListaEspera.ClientesEmEspera, C_Inscritos.ContarDeCliente"
        vSelect &= " FROM ((((CCGrelha LEFT JOIN Users ON CCGrelha.Professor = Users.id_user) LEFT JOIN CCAulas ON CCGrelha.Aula = CCAulas.IDA) LEFT JOIN Salas ON CCGrelha.Numsala = Salas.NumSala)"
        vSelect &= " LEFT JOIN "
        ' Counts waiting-list entries per slot, leaving out deleted or confirmed ones and entries
        ' with no slot.
        vSelect &= " (SELECT ListaEsperaActividades.IDG, Count(ListaEsperaActividades.ID_ListaEspera) AS ClientesEmEspera"
        vSelect &= " From ListaEsperaActividades Where ListaEsperaActividades.IDG>0 and ListaEsperaActividades.Eliminado = 0 and ListaEsperaActividades.Confirmado=0"
        vSelect &= " GROUP BY ListaEsperaActividades.IDG)"
        vSelect &= " As C_ListaEspera ON CCGrelha.IDG = C_ListaEspera.IDG)"
        vSelect &= " LEFT JOIN "
        ' Counts enrolments per slot, keeping only active, undeleted enrolments with Modalidade 0
        ' whose athlete is active and not deleted.
        vSelect &= " (SELECT ModalidadesCliente_GrelhaHoraria.IDG, Count(ModalidadesCliente_GrelhaHoraria.Cliente) AS ContarDeCliente"
        vSelect &= " FROM ModalidadesCliente_GrelhaHoraria LEFT JOIN Atletas ON ModalidadesCliente_GrelhaHoraria.Cliente = Atletas.Codigo"
        vSelect &= " Where (((ModalidadesCliente_GrelhaHoraria.Eliminado) = 0) And ((ModalidadesCliente_GrelhaHoraria.Desactivo) = 0) And ((ModalidadesCliente_GrelhaHoraria.Modalidade) = 0) And ((Atletas.Inactivo) = 0) And ((Atletas.Eliminado) = 0))"
        vSelect &= " GROUP BY ModalidadesCliente_GrelhaHoraria.IDG)"
        vSelect &= " As C_Inscritos ON CCGrelha.IDG = C_Inscritos.IDG"

        ' The model is concatenated unquoted, so it must be the numeric IDM value taken from the
        ' model combo.
        vSelect &= " WHERE CCGrelha.Eliminado=0 AND CCGrelha.LimitarInscricoes=1 AND CCGrelha.Modelo = " & vModelo

        Select Case vDisponibilidade

            Case "Todos"
                'Nada a fazer
            Case "Disponível"
                vSelect &= " and CCGrelha.Lotacao > IsNull(C_Inscritos.ContarDeCliente, 0) and C_ListaEspera.ClientesEmEspera Is Null"
            Case "Disponível com Lista de Espera"
                vSelect &= " and CCGrelha.Lotacao > IsNull(C_Inscritos.ContarDeCliente, 0) and C_ListaEspera.ClientesEmEspera Is Not Null"
            Case "Lotada"
                vSelect &= " and C_Inscritos.ContarDeCliente Is Not Null and CCGrelha.Lotacao <= C_Inscritos.ContarDeCliente and C_ListaEspera.ClientesEmEspera Is Null"
            Case "Lotada com Lista de Espera"
                vSelect &= " and C_Inscritos.ContarDeCliente Is Not Null and CCGrelha.Lotacao <= C_Inscritos.ContarDeCliente and C_ListaEspera.ClientesEmEspera Is Not Null"
        End Select

        If vFiltroAplicadoAulas = True Then
            ' The '-1' comparison opens the group so every ticked row can be appended with " or ".
            ' Ticked classes 3 and 7 give " and (CCAulas.Nome='-1' or CCGrelha.Aula =3 or
            ' CCGrelha.Aula =7)". With nothing ticked, only the seed comparison remains.
            vSelect &= " and (CCAulas.Nome='-1'"
            For Each vLinha In vDataSetFiltros.Tables("Aulas").Select()
                If vLinha("CheckBox") = "1" Then
                    vSelect &= " or CCGrelha.Aula =" & vLinha("Aula")
                End If
            Next
            vSelect &= ")"
        End If

        If vFiltroAplicadoProfessores = True Then
            vSelect &= " and (Users.id_user='-1'"
            For Each vLinha In vDataSetFiltros.Tables("Professores").Select()
                If vLinha("CheckBox") = "1" Then
                    vSelect &= " or CCGrelha.Professor =" & vLinha("Professor")
                End If
            Next
            vSelect &= ")"
        End If

        If vFiltroAplicadoLocais = True Then
            vSelect &= " and (Salas.Numsala='-1'"
            For Each vLinha In vDataSetFiltros.Tables("Locais").Select()
                If vLinha("CheckBox") = "1" Then
                    vSelect &= " or CCGrelha.Numsala =" & vLinha("Numsala")
                End If
            Next
            vSelect &= ")"
        End If

        ' Sorting by hour and room first is what lets the grid loop merge consecutive records into
        ' one row.
        vSelect &= " order by CCGrelha.Hora, Salas.Nome, CCGrelha.DiaSemana, CCAulas.Nome, Users.Nome"

        Return vSelect

    End Function

    ''' <summary>
    ''' The availability combo is filled first so vDisponibilidade is set before the model combo's
    ''' selection event fires. That event then triggers the first grid load. Any failure during
    ''' loading only shows a message box.
    ''' </summary>
    Private Sub FrmMapaAulas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Dim ScreenHeight As Integer = My.Computer.Screen.Bounds.Height
            Me.Height = ScreenHeight - 100
            Me.Top = 20

            CarregarComboDisponibilidades()
            CarregarComboModelos()
            CarregarDataSetsFiltros()
            LimparCaracteristicasAula()

        Catch ex As Exception
            MsgBox("Não foi possível carregar o mapa de aulas.", MsgBoxStyle.OkOnly, "Health Center Software")
        End Try

    End Sub

    ''' <summary>
    ''' Binding the DataSource and then setting Text both raise SelectedIndexChanged, so the grid
    ''' may load more than once here.
    ''' </summary>
    Private Sub CarregarComboModelos()
        Dim vSelect As String = "select * from CCModelos Where Eliminado = 0"
        Dim vComando As New OleDbCommand(vSelect, mBD.BaseDados.SQLconexao)
        Dim vAdaptador = New OleDbDataAdapter(vComando)
        Dim vDataSet = New DataSet
        vAdaptador.Fill(vDataSet, "Modelos")
        ComboModelos.ValueMember = "IDM"
        ComboModelos.DisplayMember = "nome"
        ComboModelos.DataSource = vDataSet.Tables("Modelos")
        ' The inner loop always exits after one pass. If several models are marked as default, the
        ' last one's name stays selected.
        For Each vLinha In vDataSet.Tables("Modelos").Select("Predefinida = True")
            Do While vLinha("Predefinida") = True
                ComboModelos.Text = vLinha("Nome")
                Exit Do
            Loop

        Next

    End Sub

    Private Sub CarregarComboDisponibilidades()
        ComboDisponibilidade.Items.Add("Todos")
        ComboDisponibilidade.Items.Add("Disponível")
        ComboDisponibilidade.Items.Add("Disponível com Lista de Espera")
        ComboDisponibilidade.Items.Add("Lotada")
        ComboDisponibilidade.Items.Add("Lotada com Lista de Espera")
        ComboDisponibilidade.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Each list holds the distinct classes, teachers or rooms used by undeleted, enrolment-limited
    ''' slots of any model, with every row ticked (CheckBox 1) at first.
    ''' </summary>
    Private Sub CarregarDataSetsFiltros()

        Dim vComando As New OleDbCommand
        vComando.Connection = mBD.BaseDados.SQLconexao
        Dim vString As String

        vString = ""
        vString &= "SELECT CCGrelha.Aula, CCAulas.Nome, 1 as CheckBox FROM CCGrelha "
        vString &= "LEFT JOIN CCAulas ON CCGrelha.Aula = CCAulas.IDA "
        vString &= "WHERE CCGrelha.LimitarInscricoes=1 and CCGrelha.Eliminado=0 "
        vString &= "GROUP BY CCGrelha.Aula, CCAulas.Nome ORDER BY CCAulas.Nome"
        ' All three adapters share one command, so each Fill must run before its CommandText is
        ' replaced.
        vComando.CommandText = vString
        Dim vAdaptador1 = New OleDbDataAdapter(vComando)
        ' The shared lists are filled once, so opening the form again keeps the choices made.
        If Not vDataSetFiltros.Tables.Contains("Aulas") Then vAdaptador1.Fill(vDataSetFiltros, "Aulas")

        'Professores
        vString = ""
        vString &= "Select CCGrelha.Professor, Users.Nome, 1 as CheckBox FROM CCGrelha "
        vString &= "LEFT JOIN Users On CCGrelha.Professor = Users.id_user "
        vString &= "WHERE CCGrelha.LimitarInscricoes=1 And CCGrelha.Eliminado=0 "
        vString &= "GROUP BY CCGrelha.Professor, Users.Nome order by Users.Nome"
        vComando.CommandText = vString
        Dim vAdaptador2 = New OleDbDataAdapter(vComando)
        If Not vDataSetFiltros.Tables.Contains("Professores") Then vAdaptador2.Fill(vDataSetFiltros, "Professores")

        'Locais
        vString = ""
        vString &= "SELECT CCGrelha.Numsala, Salas.Nome, 1 as CheckBox FROM CCGrelha "
        vString &= "LEFT JOIN Salas ON CCGrelha.NumSala = Salas.NumSala "
        vString &= "WHERE CCGrelha.LimitarInscricoes=1 and CCGrelha.Eliminado=0 "
        vString &= "GROUP BY CCGrelha.Numsala, Salas.Nome order by Salas.Nome"
        vComando.CommandText = vString
        Dim vAdaptador3 = New OleDbDataAdapter(vComando)
        If Not vDataSetFiltros.Tables.Contains("Locais") Then vAdaptador3.Fill(vDataSetFiltros, "Locais")

    End Sub

    Private Sub ComboModelos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboModelos.SelectedIndexChanged
        ' SelectedValue is the IDM column, because the combo is bound with ValueMember "IDM".
        vIdModelo = ComboModelos.SelectedValue.ToString()
        If vDisponibilidade.Length > 0 And vIdModelo.Length > 0 Then
            CarregarGrelhaHorariosAulas()
        End If

    End Sub

    Private Sub ComboDisponibilidade_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboDisponibilidade.SelectedIndexChanged
        vDisponibilidade = ComboDisponibilidade.Text

        If vDisponibilidade.Length > 0 And vIdModelo.Length > 0 Then
            CarregarGrelhaHorariosAulas()
        End If

    End Sub


    Private Sub Filtrar_Click(sender As Object, e As EventArgs) Handles Filtrar.Click

        ' The dialog is modal, so the grid is reloaded only after it closes, and that happens
        ' whether or not anything was changed.
        FrmMapaAulasFiltros.ShowDialog()
        CarregarGrelhaHorariosAulas()

    End Sub

    Private Sub DGV1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellDoubleClick

        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        ' Empty day cells and the hour or room cells have no Tag, so the enrolled-clients form
        ' then receives Nothing.
        FrmMapaAulasInscritos.Tag = DGV1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
        FrmMapaAulasInscritos.ShowDialog()

    End Sub

    Private Sub ImprimirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripMenuItem.Click

        ' Gathers the IDG of every selected cell that has a Tag, joined with ";". For example,
        ' cells with IDG 12 and 40 plus one empty cell give "12;40".
        Dim vIDGrupoAulas As String = ""
        Dim vDadosCelula As String = ""
        Dim vArray() As String
        Dim vVazio As Boolean = True

        For Each vCelula As DataGridViewCell In DGV1.SelectedCells

            ' The separator is added only after the first ID has been stored, so the result never
            ' starts with a ";".
            If vVazio = False And vCelula.Tag <> Nothing Then
                vIDGrupoAulas &= ";"
            End If

            If vCelula.Tag <> Nothing Then
                vDadosCelula = vCelula.Tag.ToString
                vArray = vDadosCelula.Split(";"c)
                vIDGrupoAulas &= vArray(0)
                vVazio = False

            End If
        Next

        ' The print form opens only when at least one selected cell had a Tag.
        If vIDGrupoAulas.Length > 0 Then
            FrmMapaAulasImprimir.Tag = vIDGrupoAulas
            FrmMapaAulasImprimir.ShowDialog()
        End If

    End Sub

    Private Sub DGV1_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellLeave

        ' CellLeave fires before the next cell's click, so the labels only ever show the newly
        ' clicked slot.
        LimparCaracteristicasAula()
        Exit Sub

    End Sub

    Private Sub DGV1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellClick
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        ' Of the Tag fields, capacity, enrolled, free places, class and teacher are shown. The IDG
        ' and the waiting count are not.
        Dim vDadosCelula As String = DGV1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
        If Not vDadosCelula = Nothing Then
            Dim vArray() As String = vDadosCelula.Split(";"c)
            LbLimite.Text = vArray(1)
            LbInscritos.Text = vArray(2)
            LbVagas.Text = vArray(3)
            LbAula.Text = vArray(5)
            LbProfessor.Text = vArray(6)

        End If
    End Sub

    Private Sub LimparCaracteristicasAula()
        LbAula.Text = ""
        LbProfessor.Text = ""
        LbLimite.Text = ""
        LbInscritos.Text = ""
        LbVagas.Text = ""
    End Sub

    Private Sub DGV1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellContentClick

    End Sub
End Class
