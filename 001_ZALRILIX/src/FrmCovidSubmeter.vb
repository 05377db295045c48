' Lets an operator confirm, change or withdraw the vaccination certificate record for one athlete
' row in atletas, and attach the certificate file in the server's Arquivo\<id>\CTFs\ folder. Load
' reads StatusCovid and ValidadeCertificadoVac for the code parsed from mStart.HC6.Query, then
' keeps the status in Me.Tag and the shown date in vDataValidadeLoad. btOk_Click compares the
' checkbox and date picker against those two values to choose one of three updates. The folder
' path is built the same way in four methods, so any change to its layout must be made in each.
Imports System.Data.OleDb
Imports System.IO

Public Class FrmCovidSubmeter

    ''' <summary>
    ''' The date displayed after Load, after clamping. btOk_Click treats any difference from it as
    ''' an edited date.
    ''' </summary>
    Private vDataValidadeLoad As DateTime
    Private Sub FrmCovidSubmeter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mStart.Terminal.FecharInstancias(Me.Text)

        PictureOpen.Visible = VerificaFicheiro()

        ' Val gives 0 for a non-numeric Query, so the select then looks for codigo=0.
        Dim vCodigo As Long = Val(mStart.HC6.Query)
        Dim vStatus As Integer, vDataValidade As DateTime

        Dim vSqlP As String = "select StatusCovid, ValidadeCertificadoVac from atletas where codigo=" & vCodigo & " and eliminado=0"
        Dim Cmd As New OleDbCommand(vSqlP, mBD.BaseDados.SQLconexao)
        If Not mBD.BaseDados.AbrirBD() Then
            End
        End If
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        ' Only the last row read is kept. With no row, vStatus stays 0 and vDataValidade stays
        ' DateTime.MinValue, which the range check below turns into 1 Aug 2021.
        While dr.Read
            vStatus = dr("StatusCovid")
            vDataValidade = dr("ValidadeCertificadoVac")
        End While
        dr.Close()

        ' Any positive status counts as already confirmed. Tag later tells btOk_Click whether
        ' unticking means a withdrawal.
        If vStatus > 0 Then
            Me.Tag = vStatus
            Me.CheckBoxConfirma.Checked = True
        Else
            Me.Tag = 0
        End If

        ' A date outside this range shows as the minimum. For example, the withdrawal value
        ' 01-08-2020 written by btOk_Click reloads as 1 Aug 2021.
        Dim DataDefValidadeMin As DateTime = #8/1/2021#
        Dim DataDefValidadeMax As DateTime = #12/31/2040#
        If vDataValidade >= DataDefValidadeMin And vDataValidade <= DataDefValidadeMax Then
            vDataValidadeLoad = vDataValidade
            Me.DataValidade.Value = vDataValidade
        Else
            vDataValidadeLoad = DataDefValidadeMin
            Me.DataValidade.Value = DataDefValidadeMin
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the CTFs folder exists and holds at least one file, subfolders
    ''' included. Any exception gives False, so an unreachable server path just hides PictureOpen.
    ''' </summary>
    Private Function VerificaFicheiro() As Boolean

        Dim Resultado As Boolean = False
        Try

            Dim vIDAtleta As Long = Val(mStart.HC6.Query)
            Dim vPath As String = mStart.HC6.PathServidor & "\Arquivo\" & vIDAtleta.ToString & "\CTFs\"

            If Directory.Exists(vPath) Then
                Dim Ficheiros() As String = Directory.GetFiles(vPath, "*.*", SearchOption.AllDirectories)
                If Ficheiros.Length > 0 Then
                    Resultado = True
                End If
            End If
        Catch ex As Exception
            Resultado = False
        End Try
        Return Resultado

    End Function

    ''' <summary>
    ''' Deletes every file found. It returns True when the folder is missing or empty too.
    ''' </summary>
    Private Function EliminarFicheiro() As Boolean

        Try
            Dim vIDAtleta As Long = Val(mStart.HC6.Query)
            Dim vPath As String = mStart.HC6.PathServidor & "\Arquivo\" & vIDAtleta.ToString & "\CTFs\"

            If Directory.Exists(vPath) Then
                Dim Ficheiros() As String = Directory.GetFiles(vPath, "*.*", SearchOption.AllDirectories)
                For Each vFicheiro As String In Ficheiros
                    ' An exception on one file stops the loop and returns False, leaving the
                    ' remaining files in place.
                    My.Computer.FileSystem.DeleteFile(vFicheiro)
                Next
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click

        Try
            Dim vDataValidade As DateTime = DataValidade.Value
            Dim vSql As String = ""
            Dim vMsg As String = ""
            Dim vCodigo As Long = Val(mStart.HC6.Query)

            ' Checkbox and Tag select the action: unticked with Tag 0 is refused, unticked with
            ' Tag above 0 withdraws, ticked with Tag 0 confirms, and ticked with Tag above 0 only
            ' saves a changed date.
            If CheckBoxConfirma.Checked = False And Val(Me.Tag) = 0 Then
                MsgBox("Coloque um visto no campo de confirmação.", MsgBoxStyle.OkOnly, "Confirmação em falta")
                DialogResult = DialogResult.Cancel
                Exit Sub
            End If

            If CheckBoxConfirma.Checked = False And Val(Me.Tag) > 0 Then

                Dim vResp As Integer
                Dim vTemFicheiro As Boolean = VerificaFicheiro()
                If vTemFicheiro = True Then
                    vResp = MsgBox("Vai anular a confirmação de entrega de certificado e vai também eliminar o ficheiro associado." & Chr(13) &
                                   "Confirma a operação?", MsgBoxStyle.YesNo, "Confirmação de operação")
                Else
                    vResp = MsgBox("Vai anular a confirmação de entrega de certificado." & Chr(13) &
                                   "Confirma a operação?", MsgBoxStyle.YesNo, "Confirmação de operação")
                End If

                ' Any answer other than Yes reaches End, which stops the whole application
                ' before anything is written.
                If vResp <> MsgBoxResult.Yes Then
                    End
                Else
                    vMsg = "Certificado retirado pelo operador"
                    ' The ? placeholder is filled from CentroLocal just before execution. The
                    ' reset date 01-08-2020 lies below the Load minimum.
                    vSql = "set dateformat dMy update atletas set StatusCovid=0, ValidadeCertificadoVac='01-08-2020', sinc=0, horasinc=getdate(), centro=? where codigo=" & vCodigo & " and eliminado=0"
                    EliminarFicheiro()
                End If

            End If

            If CheckBoxConfirma.Checked = True And Val(Me.Tag) = 0 Then
                vMsg = "Certificado confirmado pelo operador"
                ' dd-MM-yyyy matches "set dateformat dMy", so the server reads the day first. For
                ' example, 5 Mar 2022 is sent as '05-03-2022'.
                vSql = "set dateformat dMy update atletas set StatusCovid=1, ValidadeCertificadoVac='" & vDataValidade.ToString("dd-MM-yyyy") & "', sinc=0, horasinc=getdate(), centro=? where codigo=" & vCodigo & " and eliminado=0"
            Else

                ' The Checked test stops this branch from overwriting the withdrawal SQL, because
                ' a withdrawal always runs with the box unticked.
                If vDataValidadeLoad <> DataValidade.Value And CheckBoxConfirma.Checked = True Then
                    vMsg = "Data alterada"
                    vSql = "set dateformat dMy update atletas set ValidadeCertificadoVac='" & vDataValidade.ToString("dd-MM-yyyy") & "', sinc=0, horasinc=getdate(), centro=? where codigo=" & vCodigo & " and eliminado=0"
                End If

            End If

            ' An empty vSql means nothing changed, for example a ticked box with an unchanged date
            ' on a confirmed row. The form then stays open and shows no message.
            If vSql.Length > 0 Then
                Dim Cmd As New OleDbCommand("", mBD.BaseDados.SQLconexao)
                If Not mBD.BaseDados.AbrirBD() Then
                    End
                End If
                Cmd.CommandText = vSql
                ' OleDb binds parameters by position, not by name, so this single value fills the
                ' one ? in whichever statement was chosen.
                Cmd.Parameters.AddWithValue("@centro", mStart.ZALRILIX.CentroLocal)
                Cmd.ExecuteNonQuery()
                ' The log entry and success message are written only after ExecuteNonQuery
                ' returns. A failure goes to the catch message instead.
                mGeral.Geral.InsereLog(vMsg, vCodigo, mStart.HC6.UserLoginHC)
                MsgBox(vMsg & " com sucesso.", MsgBoxStyle.OkOnly, "Confirmação de operação")
                End
            End If

        Catch lException As Exception
            MsgBox("Não foi possível proceder ao registo.", MsgBoxStyle.OkOnly, "Health Center Software")
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try

            OpenFileDialog1.FileName = ""
            Dim odr As DialogResult = OpenFileDialog1.ShowDialog
            If odr = DialogResult.OK Then

                Dim path_ficheiro As String
                path_ficheiro = OpenFileDialog1.FileName
                Dim ficheiro_nome As String = OpenFileDialog1.SafeFileName
                ' Keeps the extension without its dot. For example, "cert.pdf" gives "pdf".
                Dim ficheiro_nome_extencao As String = Path.GetExtension(ficheiro_nome).TrimStart("."c)

                Dim idAtleta As Long = Val(mStart.HC6.Query)
                ' The stored name is CTF<id>.<ext> and overwrite is on. A new upload with the same
                ' extension replaces the old file, while a different extension adds a second file.
                Dim path_ficheiro_servidor As String = mStart.HC6.PathServidor & "\Arquivo\" & idAtleta.ToString & "\CTFs\CTF" & idAtleta.ToString & "." & ficheiro_nome_extencao
                My.Computer.FileSystem.CopyFile(path_ficheiro, path_ficheiro_servidor, True)

                PictureOpen.Visible = VerificaFicheiro()

            End If

        Catch ex As Exception
            MsgBox("Não foi possível guardar o ficheiro.", MsgBoxStyle.OkOnly, "Health Center Software")
        End Try

    End Sub

    ''' <summary>
    ''' Ends the application without writing anything.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        End
    End Sub

    ''' <summary>
    ''' Opens the first path GetFiles returns. Its order is not guaranteed, so when the folder holds
    ''' several files, which one opens is not fixed.
    ''' </summary>
    Private Sub PictureOpen_Click(sender As Object, e As EventArgs) Handles PictureOpen.Click

        Dim vIDAtleta As Long = Val(mStart.HC6.Query)
        Dim vPath As String = mStart.HC6.PathServidor & "\Arquivo\" & vIDAtleta.ToString & "\CTFs\"

        Dim Ficheiros() As String = Directory.GetFiles(vPath, "*.*", SearchOption.AllDirectories)
        Dim vDocumento As String = Ficheiros(0).ToString
        Dim vProcesso As New Process()

        vProcesso.StartInfo.WorkingDirectory = vPath
        vProcesso.StartInfo.FileName = vDocumento
        vProcesso.Start()
    End Sub
End Class
