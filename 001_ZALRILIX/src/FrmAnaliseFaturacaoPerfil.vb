' Lets the user choose which active profiles a billing analysis should include, using a checkable
' tree. On load, the tree is filled from the PERFIL table, and earlier check states are restored
' from PtyArrayPerfis by position. A warning picture is shown whenever any profile is unchecked.
' Apply turns the selection into a SQL fragment on Atl.CodPerfil in PtySQLPerfis, stores the
' current check states back into PtyArrayPerfis, and closes the dialog with OK.
Imports System.Data.OleDb


Public Class FrmAnaliseFaturacaoPerfil
    ''' <summary>
    ''' True while CarregarPerfis fills the tree, so that AfterCheck ignores the checks made during
    ''' loading; Load clears it afterwards.
    ''' </summary>
    Dim vAcarregarPerfis As Boolean = True

    Public Property PtySQLPerfis As String = ""
    Public Property PtyArrayPerfis As New ArrayList

    Private Sub FrmAnaliseFaturacaoPerfil_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregarPerfis()
        vAcarregarPerfis = False
        PictureSemPerfis.Visible = VerificarPerfilDesativo()



    End Sub

    Private Sub TreePerfis_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreePerfis.AfterCheck

        ' Every node.Checked assignment during loading raises this event, so the warning is
        ' computed once in Load instead.
        If vAcarregarPerfis = True Then Exit Sub

        PictureSemPerfis.Visible = VerificarPerfilDesativo()

    End Sub
    Private Function CarregarPerfis()
        Dim TextSQL As String = ""
        Dim cmdOle As OleDbCommand
        Dim Registo As OleDbDataReader

        TextSQL = "SELECT * FROM PERFIL WHERE ELIMINADO=0 ORDER BY NOME"
        cmdOle = New OleDbCommand(TextSQL, BaseDados.SQLconexao)
        Registo = cmdOle.ExecuteReader
        Dim vContaPerfil As Integer = 0

        TreePerfis.Nodes.Clear()

        While Registo.Read
            ' The node key holds Cod_Perfil, which GetSQLPerfis later reads back through Name.
            Dim node As TreeNode = TreePerfis.Nodes.Add(Registo("Cod_Perfil"), Registo("Nome"))


            ' A profile with no saved entry (no earlier selection, or added since) starts checked.
            If PtyArrayPerfis.Count > vContaPerfil Then
                ' Saved states are matched to rows by position only, so the nth saved value
                ' applies to the nth profile in name order.
                If PtyArrayPerfis.Item(vContaPerfil) = "True" Then
                    node.Checked = True
                Else
                    node.Checked = False
                End If
                vContaPerfil += 1
            Else
                node.Checked = True
            End If

        End While
        Registo.Close()

        Return True
    End Function

    ''' <summary>
    ''' Returns True at the first unchecked node; an empty tree gives False.
    ''' </summary>
    Private Function VerificarPerfilDesativo() As Boolean
        VerificarPerfilDesativo = False

        For Each TreeNode As TreeNode In TreePerfis.Nodes
            If TreeNode.Checked = False Then
                VerificarPerfilDesativo = True
                Exit Function
            End If
        Next
    End Function

    Private Sub PictureColocaVisto_Click(sender As Object, e As EventArgs) Handles PictureColocaVisto.Click
        ' Each change raises AfterCheck, which updates the warning picture.
        For Each TreeNode As TreeNode In TreePerfis.Nodes
            TreeNode.Checked = True
        Next
    End Sub

    Private Sub PictureRetiraVisto_Click(sender As Object, e As EventArgs) Handles PictureRetiraVisto.Click
        For Each TreeNode As TreeNode In TreePerfis.Nodes
            TreeNode.Checked = False
        Next
    End Sub

    Private Sub PictureSemPerfis_Click(sender As Object, e As EventArgs) Handles PictureSemPerfis.Click
        MsgBox("Existem 1 ou mais Perfis desativos. Se tiver faturação associada a clientes desse Perfil, não será incluída no relatório.", MsgBoxStyle.Information, "Health Center Software")
    End Sub
    ''' <summary>
    ''' Returns "" when nothing is unchecked, so no filter is applied. Otherwise it writes the
    ''' shorter list: with codes 3 and 7 checked and five unchecked, it builds " And (Atl.CodPerfil
    ''' = -99 Or Atl.CodPerfil=3 Or Atl.CodPerfil=7)". The -99 seed lets every code be appended with
    ''' the same connector.
    ''' </summary>
    Private Function GetSQLPerfis() As String
        Dim Cod_Perfil As String
        GetSQLPerfis = ""


        Dim vListaSim As New ArrayList
        Dim vListaNao As New ArrayList

        For indice As Integer = 0 To TreePerfis.Nodes.Count - 1
            Cod_Perfil = TreePerfis.Nodes.Item(indice).Name

            If TreePerfis.Nodes.Item(indice).Checked = True Then
                vListaSim.Add(Cod_Perfil)
            Else
                vListaNao.Add(Cod_Perfil)
            End If
        Next
        If vListaNao.Count = 0 Then Return ""

        ' Ties use the exclusion form. With everything unchecked, the result is just
        ' "(Atl.CodPerfil = -99)".
        If vListaSim.Count < vListaNao.Count Then
            GetSQLPerfis = GetSQLPerfis & " And (Atl.CodPerfil = -99"
            For indice As Integer = 0 To vListaSim.Count - 1
                GetSQLPerfis = GetSQLPerfis & " Or Atl.CodPerfil=" & vListaSim.Item(indice)
            Next
            GetSQLPerfis = GetSQLPerfis & ")"
        Else
            GetSQLPerfis = GetSQLPerfis & " And (Atl.CodPerfil <> -99"
            For indice As Integer = 0 To vListaNao.Count - 1
                GetSQLPerfis = GetSQLPerfis & " And Atl.CodPerfil <>" & vListaNao.Item(indice)
            Next
            GetSQLPerfis = GetSQLPerfis & ")"
        End If
        Return GetSQLPerfis

    End Function

    Private Sub BtnAplicar_Click(sender As Object, e As EventArgs) Handles BtnAplicar.Click
        PtySQLPerfis = GetSQLPerfis()
        ' Saving the states lets the caller pass them back in, so reopening the dialog restores
        ' this selection.
        PtyArrayPerfis = SetArrayPerfis()
        Me.DialogResult = DialogResult.OK


    End Sub
#Region "Para gravar como esteve antes"
    Private Function SetArrayPerfis() As ArrayList

        Dim vlista As New ArrayList
        For indice As Integer = 0 To TreePerfis.Nodes.Count - 1
            vlista.Add(TreePerfis.Nodes.Item(indice).Checked)
        Next
        Return vlista

    End Function

    ''' <summary>
    ''' Returns an empty list when no saved states exist; otherwise it reads the current check
    ''' states in tree order, as SetArrayPerfis does.
    ''' </summary>
    Private Function LoadPerfis() As ArrayList
        Dim vlista As New ArrayList

        If PtyArrayPerfis.Count = 0 Then Return vlista
        For indice As Integer = 0 To TreePerfis.Nodes.Count - 1
            vlista.Add(TreePerfis.Nodes.Item(indice).Checked)
        Next

        Return vlista
    End Function

#End Region

End Class
