' A dialog that lets the user choose a client manager, salesperson, teacher and operator from four
' combos, each filled from the users table, and turns those choices into a SQL filter on SAFTq
' columns. On load, CarregarStaff fills each combo and the saved index properties restore the
' earlier selections. On Apply, the current indexes are stored back and PtySQLColaboradores is
' built from the four GetSQL functions, so the caller can reopen the form with the same choices.
Imports System.Data.OleDb

Public Class FrmAnaliseFaturacaoColab
    Public Property PtySQLColaboradores As String = ""
    ''' <summary>
    ''' For each index property, -1 keeps the combo's default selection. Any other value is restored
    ''' as a list position, so it only matches the same person if the list order is unchanged.
    ''' </summary>
    Public Property PtyIndexOperador As Integer = -1
    Public Property PtyIndexGestor As Integer = -1
    Public Property PtyIndexComercial As Integer = -1
    Public Property PtyIndexProfessor As Integer = -1


    Private Sub FrmAnaliseFaturacaoColab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboGestorCliente.DataSource = CarregarStaff(2, True, True, "Gestores")
        ComboGestorCliente.ValueMember = "id_user"
        ComboGestorCliente.DisplayMember = "Nome"
        If (PtyIndexGestor <> -1) Then ComboGestorCliente.SelectedIndex = PtyIndexGestor

        ComboComerciais.DataSource = CarregarStaff(2, True, True, "Comerciais")
        ComboComerciais.ValueMember = "id_user"
        ComboComerciais.DisplayMember = "Nome"
        If (PtyIndexComercial <> -1) Then ComboComerciais.SelectedIndex = PtyIndexComercial

        ComboProfessores.DataSource = CarregarStaff(2, True, True, "Professores")
        ComboProfessores.ValueMember = "id_user"
        ComboProfessores.DisplayMember = "Nome"
        If (PtyIndexProfessor <> -1) Then ComboProfessores.SelectedIndex = PtyIndexProfessor

        ComboOperador.DataSource = CarregarStaff(2, True, False, "Operadores")
        ComboOperador.ValueMember = "id_user"
        ComboOperador.DisplayMember = "Nome"
        If (PtyIndexOperador <> -1) Then ComboOperador.SelectedIndex = PtyIndexOperador
    End Sub
    ''' <summary>
    ''' MostrarInativos 0 keeps active users, 1 keeps inactive users and 2 keeps both; any other
    ''' value adds no filter. A TipoStaff outside the four cases adds no role filter.
    ''' </summary>
    Private Function CarregarStaff(MostrarInativos As Integer, MostraTodos As Boolean, MostraSemColaborador As Boolean, TipoStaff As String) As DataTable
        Dim filtroInativo As String = ""
        Select Case MostrarInativos
            Case 0
                filtroInativo = " and inactivo=0 "
            Case 1
                filtroInativo = " and inactivo=1 "
            Case 2
                filtroInativo = ""
        End Select

        Dim filtroColaborador As String = ""
        Select Case TipoStaff
            Case "Gestores"
                filtroColaborador = " and GestorCliente=1 "
            Case "Comerciais"
                filtroColaborador = " and ComercialUser=1 "
            Case "Professores"
                filtroColaborador = " and Professor=1 "
            Case "Operadores"
                filtroColaborador = ""
        End Select
        '0 - Não associado id_user=0
        '99998 - Selecionar Não associado
        '99999 - TODOS
        Dim tabela As New DataTable
        ' The condition id_user > 0 leaves out id 0, which is reached through the synthetic 99998
        ' row. Only the database rows are sorted; the synthetic rows stay above them.
        Dim SQL As String = "select id_user, Nome from users where id_user > 0 and eliminado=0 And Interno=0 " & filtroInativo & filtroColaborador & "  order by nome"
        ' These columns are added without a type, so they hold strings. That is why the GetSQL
        ' functions compare SelectedValue with "99999" and "99998".
        tabela.Columns.Add("id_user")
        tabela.Columns.Add("Nome")

        '' Valor do SQL
        Dim SQLConsulta As New OleDbCommand(SQL, mBD.BaseDados.SQLconexao)
        Dim rs As OleDbDataReader = SQLConsulta.ExecuteReader()

        tabela.Clear()
        If (MostraTodos) Then tabela.Rows.Add(99999, "Todos")
        If (MostraSemColaborador) Then tabela.Rows.Add(99998, "Nenhum associado")

        '' preenchimento da Combo  
        While rs.Read()
            tabela.Rows.Add(rs("id_user"), rs("Nome"))
        End While
        ' The reader is closed, but the shared connection from mBD is left open for other callers.
        rs.Close()
        Return tabela
    End Function

    Private Sub BtnAplicar_Click(sender As Object, e As EventArgs) Handles BtnAplicar.Click
        PtyIndexGestor = ComboGestorCliente.SelectedIndex
        PtyIndexComercial = ComboComerciais.SelectedIndex
        PtyIndexProfessor = ComboProfessores.SelectedIndex
        PtyIndexOperador = ComboOperador.SelectedIndex
        ' Each piece is empty or starts with " And", so any mix can be joined.
        PtySQLColaboradores = GetSQLgestorCliente() + GetSQLcomercial() + GetSQLprofessor() + GetSQLoperador()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Function GetSQLgestorCliente() As String
        ' For example, a SelectedValue of "57" yields " And (SAFTq.id_Consultor = 57)". Val turns
        ' the text into a number first, so non-numeric text becomes 0.
        Select Case CStr(ComboGestorCliente.SelectedValue)
            Case "99999"
                Return "" 'todos
            Case "99998"
                Return " And (SAFTq.id_Consultor = 0)" 'não associado
            Case Else
                Return " And (SAFTq.id_Consultor = " + CStr(Val(CStr(ComboGestorCliente.SelectedValue))) + ")" 'filtro por icolaborador inserido na dropdown
        End Select
    End Function
    Private Function GetSQLcomercial() As String
        ' Follows the same mapping as GetSQLgestorCliente, applied to SAFTq.id_Comercial.
        Select Case CStr(ComboComerciais.SelectedValue)
            Case "99999"
                Return "" 'todos
            Case "99998"
                Return " And (SAFTq.id_Comercial = 0)" 'não associado
            Case Else
                Return " And (SAFTq.id_Comercial = " + CStr(Val(CStr(ComboComerciais.SelectedValue))) + ")" 'filtro por icolaborador inserido na dropdown
        End Select
    End Function
    Private Function GetSQLprofessor() As String
        ' Follows the same mapping, applied to SAFTq.id_Prof.
        Select Case CStr(ComboProfessores.SelectedValue)
            Case "99999"
                Return "" 'todos
            Case "99998"
                Return " And (SAFTq.id_Prof = 0)" 'não associado
            Case Else
                Return " And (SAFTq.id_Prof = " + CStr(Val(CStr(ComboProfessores.SelectedValue))) + ")" 'filtro por icolaborador inserido na dropdown
        End Select
    End Function
    Private Function GetSQLoperador() As String
        ' Follows the same mapping, applied to SAFTq.CodOperador.
        Select Case CStr(ComboOperador.SelectedValue)
            Case "99999"
                Return "" 'todos
            Case "99998"
                Return " And (SAFTq.CodOperador = 0)" 'não associado
            Case Else
                Return " And (SAFTq.CodOperador = " + CStr(Val(CStr(ComboOperador.SelectedValue))) + ")" 'filtro por icolaborador inserido na dropdown
        End Select
    End Function


End Class
