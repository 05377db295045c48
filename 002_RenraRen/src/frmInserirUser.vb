' Creates a user for the account selected in Base.ListViewContas, then links that user to the
' products checked in TreeProdutos. On load, the tree is filled from CarregarTabelaProdutos, with
' each node's Name set to its product id. btOk reads that Name back as the id to store in
' users_produtos, so the tree must be loaded before the click.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports MySql.Data.MySqlClient


Public Class frmInserirUser
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btOk.Click

        Dim sSql As String
        Dim Id_Conta As Long
        Dim slinha As Integer
        Dim sBdName As String = ""
        Dim sPwd As String


        ' Throws if no row has focus; column 0 gives the account id and column 1 the database name
        ' passed to AbrirMYSQL.
        slinha = Base.ListViewContas.FocusedItem.Index
        Id_Conta = CInt(Base.ListViewContas.Items(slinha).SubItems(0).Text)
        sBdName = Base.ListViewContas.Items(slinha).SubItems(1).Text
        sPwd = Main.Encripta(txtPassword.Text)
        If AbrirMYSQL(1, sBdName) Then
            Try


            sSql = ""
            sSql = sSql + " insert into users (id_conta, login, pwd, nome) values (" & Id_Conta & ", @login, @pwd, @nome);"
            ' Both statements run in one command, so ExecuteScalar returns the new users id for
            ' use as id_user below.
            sSql = sSql + " SELECT LAST_INSERT_ID();"
            Dim sUserId As Long
            Dim active As Integer
            Dim sIdProduct As String

            Dim Cmd As MySqlCommand
            'Define Instancia de Comando
            Cmd = New MySqlCommand

            Cmd.Connection = GlobaisMYSQL.cConexao
            Cmd.CommandText = sSql
            Cmd.Parameters.AddWithValue("@login", txtLogin.Text)
            Cmd.Parameters.AddWithValue("@pwd", sPwd)
            Cmd.Parameters.AddWithValue("@nome", txtNome.Text)
            sUserId = Cmd.ExecuteScalar


            ' Unchecked nodes get id 0 and are skipped, so only checked products are inserted.
            For no As Integer = 0 To TreeProdutos.Nodes.Count - 1 Step 1
                If TreeProdutos.Nodes(no).Checked Then
                    active = 1
                    sIdProduct = TreeProdutos.Nodes(no).Name
                Else
                    active = 0
                    sIdProduct = 0
                End If
                If sIdProduct > 0 Then
                    sSql = ""
                    sSql = sSql + " insert into users_produtos (id_user, id_produto) values (@id_user, @id_produto);"
                    Cmd.CommandText = sSql
                    ' The command is reused, so the login, pwd and nome parameters are cleared
                    ' before the link parameters are added.
                    Cmd.Parameters.Clear()
                    Cmd.Parameters.AddWithValue("@id_user", sUserId)
                    Cmd.Parameters.AddWithValue("@id_produto", sIdProduct)
                    Cmd.ExecuteNonQuery()
                End If
            Next


            Finally
            ' The connection is closed even if an insert throws; the form closes whether or not
            ' AbrirMYSQL succeeded.
            FecharMYSQL()
            End Try
        End If


        Close()

    End Sub

    Private Sub frmInserirUser_Load(sender As Object, e As EventArgs) Handles Me.Load
        CarregarListProdutos()
    End Sub

    Private Function CarregarListProdutos()
        Dim produtos = CarregarTabelaProdutos()
        Dim idProduto As Integer
        Dim produto As String
        Dim no As TreeNode

        TreeProdutos.Nodes.Clear()
        For Each row As DataRow In produtos.Rows
            idProduto = row("ID_Produto")
            produto = row("NomeProduto").ToString
            ' The key argument becomes the node's Name, which btOk reads back as the product id.
            no = TreeProdutos.Nodes.Add(idProduto, produto)
        Next
        Return True
    End Function

End Class
