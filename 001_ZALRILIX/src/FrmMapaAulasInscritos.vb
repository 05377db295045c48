' Shows the people enrolled in one class and that class's waiting list, in two grids. On load it
' splits the form's Tag into fields, fills the header labels, sets up each grid's columns and then
' fills each grid from its own query. The Add button and a double-click on a waiting-list row both
' preload the shared DadosPessoa of FrmMapaAulasColocaEspera and open that form modally. When it
' returns OK, only the waiting list is reloaded. The class id kept from the Tag is reused by every
' later query.
Imports System.Data.OleDb

Public Class FrmMapaAulasInscritos
    ''' <summary>
    ''' Fields of the split Tag, kept so that the click handlers can read vInfo(0) as the class id.
    ''' It stays Nothing until Load has split the Tag.
    ''' </summary>
    Dim vInfo() As String
    ''' <summary>
    ''' Each DataSet lives as long as the form, so reloads refill the same object the grid is
    ''' already bound to.
    ''' </summary>
    Dim vDataSetInscritos As New DataSet
    Dim vDataSetEspera As New DataSet

    Private Sub FrmMapaAulasInscritos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try


            Dim vIDG As String = Me.Tag

            ' The Tag must hold at least seven ';'-separated fields: 0 is the class id, 1 to 3 are
            ' the counts, 5 the class name and 6 the instructor, while field 4 is not read here.
            ' With fewer fields, or with no Tag, the exception is caught, a message says so and
            ' the grids stay unloaded.
            vInfo = vIDG.Split(";"c)

            ' From here on vIDG holds only the class id, not the whole Tag.
            vIDG = vInfo(0)
            LbLimite.Text = vInfo(1)
            LbInscritos.Text = vInfo(2)
            LbVagas.Text = vInfo(3)
            LbNomeAula.Text = vInfo(5)

            LbProfessor.Text = vInfo(6)

            LbEspera.Text = ""

            ' Each grid is formatted before it is loaded, so AutoGenerateColumns is already False
            ' when the DataSource is set and the grid keeps only the columns defined here.
            FormatarGridInscritos()
            CarregarDataSetInscritos(vIDG)

            FormatarGridEspera()
            CarregarDataSetEspera(vIDG)
        Catch ex As Exception
            MsgBox("Não foi possível carregar os inscritos da aula.", MsgBoxStyle.OkOnly, "Health Center Software")
        End Try

    End Sub

    ''' <summary>
    ''' Gets the SQL text for the class id from mAulas.Inscritos.GetSQL, fills the "Inscritos" table
    ''' and binds the grid to it. The parameter has no declared type, so it is passed as Object.
    ''' </summary>
    Private Sub CarregarDataSetInscritos(vIDG)
        Dim vSQL As String

        Dim vComando As New OleDbCommand
        vComando.Connection = mBD.BaseDados.SQLconexao

        vSQL = mAulas.Inscritos.GetSQL(vIDG)

        vComando.CommandText = vSQL
        ' Fill appends rows to an existing table, so without Clear a second call would show every
        ' row twice.
        vDataSetInscritos.Clear()

        Dim vDataAdapter As New OleDbDataAdapter(vComando)
        ' OleDbDataAdapter.Fill opens the connection if it is closed and closes it again
        ' afterwards.
        vDataAdapter.Fill(vDataSetInscritos, "Inscritos")

        ' The grid is bound to the DataSet, and DataMember picks the table by the same name used
        ' in Fill.
        DGinscritos.DataSource = vDataSetInscritos
        DGinscritos.DataMember = "Inscritos"

        DGinscritos.RowHeadersVisible = False
    End Sub

    ''' <summary>
    ''' Works the same way as CarregarDataSetInscritos, but uses GetSQLespera and the "Espera"
    ''' table. The Add and double-click handlers call it again when their dialog returns OK.
    ''' </summary>
    Private Sub CarregarDataSetEspera(vIDG)
        Dim vSQL As String

        Dim vComando As New OleDbCommand
        vComando.Connection = mBD.BaseDados.SQLconexao

        vSQL = mAulas.Inscritos.GetSQLespera(vIDG)

        vComando.CommandText = vSQL
        vDataSetEspera.Clear()

        Dim vDataAdapter As New OleDbDataAdapter(vComando)
        vDataAdapter.Fill(vDataSetEspera, "Espera")

        DGespera.DataSource = vDataSetEspera
        DGespera.DataMember = "Espera"

        DGespera.RowHeadersVisible = False
    End Sub


    Private Sub FormatarGridInscritos()

        DGinscritos.AutoGenerateColumns = False

        ' Setting ColumnCount creates five plain columns. Each one takes its cell values from the
        ' query column named in DataPropertyName, so a name that is not in the query leaves that
        ' column empty.
        DGinscritos.ColumnCount = 5

        DGinscritos.Columns(0).Name = "TipoCliente"
        DGinscritos.Columns(0).HeaderText = "TipoCliente"
        DGinscritos.Columns(0).DataPropertyName = "TipoCliente"
        DGinscritos.Columns(0).Width = 30
        DGinscritos.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGinscritos.Columns(1).Name = "CodigoCliente"
        DGinscritos.Columns(1).HeaderText = "Código"
        DGinscritos.Columns(1).DataPropertyName = "CodigoCliente"
        DGinscritos.Columns(1).Width = 80
        DGinscritos.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGinscritos.Columns(2).Name = "Nome"
        DGinscritos.Columns(2).HeaderText = "Nome"
        DGinscritos.Columns(2).DataPropertyName = "Nome"
        DGinscritos.Columns(2).Width = 350

        DGinscritos.Columns(3).Name = "Idade"
        DGinscritos.Columns(3).HeaderText = "Idade"
        DGinscritos.Columns(3).DataPropertyName = "Idade"
        DGinscritos.Columns(3).Width = 40
        DGinscritos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGinscritos.Columns(4).Name = "Telemovel"
        DGinscritos.Columns(4).HeaderText = "Telemóvel"
        DGinscritos.Columns(4).DataPropertyName = "Telemovel"
        DGinscritos.Columns(4).Width = 100

        DGinscritos.RowHeadersVisible = False
    End Sub


    Private Sub FormatarGridEspera()

        DGespera.AutoGenerateColumns = False

        ' Obs and ID_ListaEspera are hidden but still bound, so the double-click handler can read
        ' them at indexes 4 and 5.
        DGespera.ColumnCount = 6

        DGespera.Columns(0).Name = "Data"
        DGespera.Columns(0).HeaderText = "Data"
        DGespera.Columns(0).DataPropertyName = "Data"
        DGespera.Columns(0).Width = 80
        DGespera.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGespera.Columns(1).Name = "Nome"
        DGespera.Columns(1).HeaderText = "Nome"
        DGespera.Columns(1).DataPropertyName = "Nome"
        DGespera.Columns(1).Width = 200

        DGespera.Columns(2).Name = "Idade"
        DGespera.Columns(2).HeaderText = "Idade"
        DGespera.Columns(2).DataPropertyName = "Idade"
        DGespera.Columns(2).Width = 40
        DGespera.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGespera.Columns(3).Name = "Contacto"
        DGespera.Columns(3).HeaderText = "Contacto"
        DGespera.Columns(3).DataPropertyName = "Contacto"
        DGespera.Columns(3).Width = 100

        DGespera.Columns(4).Name = "Obs"
        DGespera.Columns(4).HeaderText = "Obs"
        DGespera.Columns(4).DataPropertyName = "Obs"
        DGespera.Columns(4).Visible = False

        DGespera.Columns(5).Name = "ID_ListaEspera"
        DGespera.Columns(5).HeaderText = "ID_ListaEspera"
        DGespera.Columns(5).DataPropertyName = "ID_ListaEspera"
        DGespera.Columns(5).Visible = False

        DGespera.RowHeadersVisible = False
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Fills DadosPessoa with a blank entry for this class, with EmEdicao False and Data set to the
    ''' current time. It then shows the dialog and reloads the waiting list only on OK. Cancel
    ''' leaves the grid unchanged.
    ''' </summary>
    Private Sub Adicionar_Click(sender As Object, e As EventArgs) Handles Adicionar.Click

        FrmMapaAulasColocaEspera.DadosPessoa.EmEdicao = False
        FrmMapaAulasColocaEspera.DadosPessoa.IDG = vInfo(0)
        FrmMapaAulasColocaEspera.DadosPessoa.Nome = ""
        FrmMapaAulasColocaEspera.DadosPessoa.Idade = ""
        FrmMapaAulasColocaEspera.DadosPessoa.Contacto = ""
        FrmMapaAulasColocaEspera.DadosPessoa.Obs = ""
        FrmMapaAulasColocaEspera.DadosPessoa.Data = Now
        FrmMapaAulasColocaEspera.DadosPessoa.IDespera = ""

        ' The dialog is the form's default instance, so the values set above must be in place
        ' before ShowDialog reads them.
        Dim vResult As DialogResult = FrmMapaAulasColocaEspera.ShowDialog()

        If vResult = Windows.Forms.DialogResult.OK Then
            CarregarDataSetEspera(vInfo(0))
        ElseIf vResult = Windows.Forms.DialogResult.Cancel Then
        End If

    End Sub

    Private Sub DGespera_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGespera.CellContentClick

    End Sub

    Private Sub DGespera_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGespera.CellDoubleClick
        ' A double-click on the column header gives RowIndex -1, which has no data row.
        If e.RowIndex < 0 Then Exit Sub

        FrmMapaAulasColocaEspera.DadosPessoa.EmEdicao = True
        FrmMapaAulasColocaEspera.DadosPessoa.IDG = vInfo(0)
        ' The cell indexes follow the column order set in FormatarGridEspera (0 Data, 1 Nome, 2
        ' Idade, 3 Contacto, 4 Obs, 5 ID_ListaEspera). Reordering those columns changes which
        ' value goes into each field.
        FrmMapaAulasColocaEspera.DadosPessoa.Nome = DGespera.Rows(e.RowIndex).Cells(1).Value.ToString
        FrmMapaAulasColocaEspera.DadosPessoa.Idade = DGespera.Rows(e.RowIndex).Cells(2).Value.ToString
        FrmMapaAulasColocaEspera.DadosPessoa.Contacto = DGespera.Rows(e.RowIndex).Cells(3).Value.ToString
        FrmMapaAulasColocaEspera.DadosPessoa.Obs = DGespera.Rows(e.RowIndex).Cells(4).Value.ToString
        ' Data and IDespera take the raw cell Value, with no ToString call.
        FrmMapaAulasColocaEspera.DadosPessoa.Data = DGespera.Rows(e.RowIndex).Cells(0).Value
        FrmMapaAulasColocaEspera.DadosPessoa.IDespera = DGespera.Rows(e.RowIndex).Cells(5).Value

        Dim vResult As DialogResult = FrmMapaAulasColocaEspera.ShowDialog()

        If vResult = Windows.Forms.DialogResult.OK Then
            CarregarDataSetEspera(vInfo(0))
        End If

    End Sub
End Class
