' Loader for the SQL Server stand-in: runs a Transact-SQL script through the OLE DB stand-in
' batch by batch (batches end at a line that is just GO), as sqlcmd does. A failing batch is
' reported and the rest still run; the exit code is 1 when any batch failed.
' SqlLoader.exe "<OLE DB connection string>" file.sql
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Module SqlLoader

    Function Main(ByVal args As String()) As Integer
        Dim vLigacao As New OleDbConnection(args(0))
        vLigacao.Open()
        Dim vErros As Integer = 0
        Dim vLote As New StringBuilder
        Dim vLinhaLote As Integer = 1
        Dim vLinhas = File.ReadAllLines(args(1))
        For i = 0 To vLinhas.Length
            If i < vLinhas.Length AndAlso vLinhas(i).Trim().ToUpperInvariant() <> "GO" Then
                vLote.AppendLine(vLinhas(i))
                Continue For
            End If
            If vLote.ToString().Trim() <> "" Then
                Try
                    Dim vComando As New OleDbCommand(vLote.ToString(), vLigacao)
                    vComando.ExecuteNonQuery()
                Catch ex As Exception
                    vErros += 1
                    Console.Error.WriteLine(Path.GetFileName(args(1)) & ", batch at line " & vLinhaLote & ": " & ex.Message)
                End Try
            End If
            vLote.Clear()
            vLinhaLote = i + 2
        Next
        vLigacao.Close()
        Return If(vErros > 0, 1, 0)
    End Function

End Module
