''' <summary>
''' Lets the user choose which classes, teachers and rooms feed the filters of FrmMapaAulas, using
''' three checkbox trees built from the tables "Aulas", "Professores" and "Locais" in the shared
''' FrmMapaAulas.vDataSetFiltros. On load, each row becomes a node whose Name holds the row's key
''' and whose Checked state comes from the row's "CheckBox" column. Button1 copies every node's
''' Checked state back into the matching row, then closes the form. When a tree loses focus, it
''' raises that tree's vFiltroAplicado flag on FrmMapaAulas. The select-all and clear buttons change
''' only the tree nodes.
''' </summary>
Public Class FrmMapaAulasFiltros
    Private Sub FrmMapaAulasFiltros_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Carrega Aulas
        Dim mNo As TreeNode
        ' Clearing first stops nodes from piling up on a reload. The node key is the row's "Aula"
        ' value, which Button1_Click later reads back to find the row. Prefixing "" turns a DBNull
        ' name into empty text.
        TreeAulas.Nodes.Clear()
        For Each LinhaDs As DataRow In FrmMapaAulas.vDataSetFiltros.Tables("Aulas").Select()
            mNo = Me.TreeAulas.Nodes.Add(LinhaDs.Item("Aula"), "" & LinhaDs.Item("Nome"))
            ' The "CheckBox" column value is converted implicitly to Boolean, so a null in that
            ' column would fail here.
            mNo.Checked = LinhaDs.Item("CheckBox")
        Next

        ' Carrega Professores
        TreeProfessores.Nodes.Clear()
        For Each LinhaDs As DataRow In FrmMapaAulas.vDataSetFiltros.Tables("Professores").Select()
            mNo = TreeProfessores.Nodes.Add(LinhaDs.Item("Professor"), "" & LinhaDs.Item("Nome"))
            mNo.Checked = LinhaDs.Item("CheckBox")
        Next

        ' Carrega Locais
        TreeLocais.Nodes.Clear()
        For Each LinhaDs As DataRow In FrmMapaAulas.vDataSetFiltros.Tables("Locais").Select()
            ' Rooms are keyed by "NumSala", so that value becomes the node Name that
            ' AtualizarDataSet matches against.
            mNo = TreeLocais.Nodes.Add(LinhaDs.Item("NumSala"), "" & LinhaDs.Item("Nome"))
            mNo.Checked = LinhaDs.Item("CheckBox")
        Next
    End Sub


    ''' <summary>
    ''' This is a linear scan that compares each element's ToString with vProcurar. It stops at the
    ''' first match and returns False for an empty list.
    ''' </summary>
    Private Function ProcurarValorNoArray(vArray As ArrayList, vProcurar As String) As Boolean
        ProcurarValorNoArray = False
        For vCont As Integer = 0 To vArray.Count - 1
            If vArray.Item(vCont).ToString() = vProcurar Then
                ProcurarValorNoArray = True
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Each tree writes back the state of every node it holds. A row with no node keeps its old
    ''' "CheckBox" value.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim vCont As Integer
        Dim vId As String

        ' Aulas
        For vCont = 0 To TreeAulas.Nodes.Count - 1
            vId = TreeAulas.Nodes(vCont).Name
            AtualizarDataSet("Aulas", "Aula", vId, TreeAulas.Nodes(vCont).Checked)
        Next

        ' Professor
        For vCont = 0 To TreeProfessores.Nodes.Count - 1
            vId = TreeProfessores.Nodes(vCont).Name
            AtualizarDataSet("Professores", "Professor", vId, TreeProfessores.Nodes(vCont).Checked)
        Next

        ' Local
        For vCont = 0 To TreeLocais.Nodes.Count - 1
            vId = TreeLocais.Nodes(vCont).Name
            AtualizarDataSet("Locais", "Numsala", vId, TreeLocais.Nodes(vCont).Checked)
        Next

        Close()
    End Sub

    ''' <summary>
    ''' Select() with no filter returns every row. Only the first row whose key equals vIdRegisto is
    ''' updated, so later duplicates keep their value. When no key matches, nothing changes. The
    ''' result is True in every case.
    ''' </summary>
    Private Function AtualizarDataSet(vTabela, vCampoIdentificador, vIdRegisto, vValor)
        Dim vRows = FrmMapaAulas.vDataSetFiltros.Tables(vTabela).Select()

        For Each Linha As DataRow In vRows
            If Linha.Item(vCampoIdentificador) = vIdRegisto Then
                Linha("CheckBox") = vValor
                Exit For
            End If
        Next

        ' Tem de Aplicar o Filtro de Novo
        Return True
    End Function

    ''' <summary>
    ''' The flag is set whenever focus leaves the tree, even if no box changed.
    ''' </summary>
    Private Sub TreeAulas_LostFocus(sender As Object, e As EventArgs) Handles TreeAulas.LostFocus
        FrmMapaAulas.vFiltroAplicadoAulas = True
    End Sub
    Private Sub TreeProfessores_LostFocus(sender As Object, e As EventArgs) Handles TreeProfessores.LostFocus
        FrmMapaAulas.vFiltroAplicadoProfessores = True
    End Sub

    Private Sub TreeLocais_LostFocus(sender As Object, e As EventArgs) Handles TreeLocais.LostFocus
        FrmMapaAulas.vFiltroAplicadoLocais = True
    End Sub

    Private Sub ComVisto1_Click(sender As Object, e As EventArgs)
        For i As Integer = 0 To Me.TreeAulas.Nodes.Count - 1
            Me.TreeAulas.Nodes(i).Checked = True 'SELECCIONA ITEMS
        Next

    End Sub

    ''' <summary>
    ''' These buttons only toggle the nodes on screen. The DataSet changes only when Button1 is
    ''' clicked, so closing the form any other way leaves the filters as they were.
    ''' </summary>
    Private Sub SemVisto1_Click(sender As Object, e As EventArgs) Handles SemVisto1.Click
        For i As Integer = 0 To Me.TreeAulas.Nodes.Count - 1
            Me.TreeAulas.Nodes(i).Checked = False 'DESELECCIONA ITEMS
        Next
    End Sub

    Private Sub ComVisto1_Click_1(sender As Object, e As EventArgs) Handles ComVisto1.Click
        For i As Integer = 0 To Me.TreeAulas.Nodes.Count - 1
            Me.TreeAulas.Nodes(i).Checked = True 'SELECCIONA ITEMS
        Next
    End Sub

    ''' <summary>
    ''' Buttons numbered 2 act on the teachers tree, and those numbered 3 act on the rooms tree.
    ''' </summary>
    Private Sub SemVisto2_Click(sender As Object, e As EventArgs) Handles SemVisto2.Click
        For i As Integer = 0 To Me.TreeProfessores.Nodes.Count - 1
            Me.TreeProfessores.Nodes(i).Checked = False 'DESELECCIONA ITEMS
        Next
    End Sub

    Private Sub ComVisto2_Click(sender As Object, e As EventArgs) Handles ComVisto2.Click
        For i As Integer = 0 To Me.TreeProfessores.Nodes.Count - 1
            Me.TreeProfessores.Nodes(i).Checked = True 'SELECCIONA ITEMS
        Next
    End Sub

    Private Sub SemVisto3_Click(sender As Object, e As EventArgs) Handles SemVisto3.Click
        For i As Integer = 0 To Me.TreeLocais.Nodes.Count - 1
            Me.TreeLocais.Nodes(i).Checked = False 'DESELECCIONA ITEMS
        Next
    End Sub

    Private Sub ComVisto3_Click(sender As Object, e As EventArgs) Handles ComVisto3.Click
        For i As Integer = 0 To Me.TreeLocais.Nodes.Count - 1
            Me.TreeLocais.Nodes(i).Checked = True 'SELECCIONA ITEMS
        Next
    End Sub


End Class
