Imports System.Windows.Forms
Imports ZALRILIX

' What the ZALRILIX tests share to drive the program as the receptionist does.
Public Module Apoio

    ' Runs the job as mStart does, while a timer plays the receptionist: each step runs until it
    ' returns True; dialogs are opened by posted clicks so that the next step runs inside them.
    Public Sub Conduzir(vWho As String, ParamArray vPassos() As Func(Of Boolean))
        Dim vIndice As Integer = 0
        Dim vErro As Exception = Nothing
        Dim vLimite As Date = Now.AddSeconds(60)
        Dim vTimer As New Timer With {.Interval = 250}
        AddHandler vTimer.Tick,
            Sub()
                Try
                    If vErro Is Nothing Then
                        If Now > vLimite Then Throw New TimeoutException("passo " & vIndice)
                        If vIndice < vPassos.Length AndAlso vPassos(vIndice)() Then vIndice += 1
                        If vIndice = vPassos.Length Then vTimer.Stop()
                    Else
                        ' After a failure the open windows are closed one a tick, the topmost first.
                        Dim vAbertos = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
                        If vAbertos.Count = 0 Then vTimer.Stop() Else vAbertos.Last.Close()
                    End If
                Catch ex As Exception
                    vErro = ex
                End Try
            End Sub
        vTimer.Start()
        mStart.ExecutaTrabalho(vWho)
        vTimer.Stop()
        If vErro IsNot Nothing Then Throw New Exception(vErro.Message, vErro)
        Assert.Equal(vPassos.Length, vIndice)
    End Sub

    Public Function Aberto(vNome As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = vNome AndAlso f.Visible)
    End Function

    Public Function Controlo(vForm As Form, vNome As String) As Control
        Return vForm.Controls.Find(vNome, True)(0)
    End Function

    ' True once vCondicao holds, False if it still does not after vSegundos.
    Public Function Esperar(vCondicao As Func(Of Boolean), Optional vSegundos As Integer = 30) As Boolean
        Dim vLimite = Now.AddSeconds(vSegundos)
        While Not vCondicao()
            If Now > vLimite Then Return False
            Threading.Thread.Sleep(250)
        End While
        Return True
    End Function

    ' The PDFs the CUPS printer "PDF" has written.
    Public Function Pdfs() As String()
        Dim vPasta = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Return If(Directory.Exists(vPasta), Directory.GetFiles(vPasta, "*.pdf"), {})
    End Function

    ' A printed PDF's text as pdftotext reads it, a form feed after each page.
    Public Function TextoPdf(vFicheiro As String) As String
        Return Saida("pdftotext", """" & vFicheiro & """ -")
    End Function

    ' What a program run with these arguments writes to its standard output, once it has ended.
    Public Function Saida(vPrograma As String, vArgumentos As String) As String
        Using vProcesso = Process.Start(New ProcessStartInfo(vPrograma, vArgumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            Dim vSaida = vProcesso.StandardOutput.ReadToEnd
            vProcesso.WaitForExit()
            Return vSaida
        End Using
    End Function

    ' What a log that another process writes holds from byte vInicio on.
    Public Function LerDesde(vFicheiro As String, vInicio As Long) As String
        Using vLeitor As New FileStream(vFicheiro, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            vLeitor.Seek(vInicio, SeekOrigin.Begin)
            Return New StreamReader(vLeitor).ReadToEnd
        End Using
    End Function

    Public Function Idade(vNascimento As Date) As Integer
        Return Math.Floor((Today - vNascimento).Days / 365.25)
    End Function

End Module
