Public Class ZALRILIXStartTests

    ''' <summary>
    ''' The switches exactly as RenraRen's Service38 writes them, encrypted values as RenraRen's
    ''' Main.Encripta gives them (727A7678757174616E is "127.0.0.1"), read the way Sub Main reads
    ''' the command line; pathServidor had a space and so arrives split over two arguments.
    ''' </summary>
    <Fact>
    Public Sub LerArgumentos_DecodesTheSwitchesRenraRenSends()
        mStart.LerArgumentos({"who/:printvenda", "numdocumentos/:15;16", "serie/:2", "instancia/:727A7678757174616E",
                              "user/:2B2B", "pwd/:2B2B", "tipoBD/:SQL", "nomeBD/:HC", "output/:3",
                              "query/:05293523373E641D3A333B2D25", "pathServidor/:C:\HC", "Dados", "Terminal/:1",
                              "UserLoginHC/:7", "MostraProgressBar/:0"})

        Assert.Equal("127.0.0.1", mBD.BaseDados.SQLinstancia)
        Assert.Equal("hc", mBD.BaseDados.SQLuser)
        Assert.Equal("hc", mBD.BaseDados.SQLpwd)
        Assert.Equal("HC", mBD.BaseDados.NomeBD)
        Assert.Equal("SQL", mBD.BaseDados.TipoBD)
        Assert.Equal("printvenda", mStart.HC6.Who)
        Assert.Equal("Fatura Recibo", mStart.HC6.Query)
        Assert.Equal("15;16", mStart.HC6.NumDocumentos)
        Assert.Equal("2", mStart.HC6.Serie)
        Assert.Equal("3", mStart.HC6.Output)
        Assert.Equal("C:\HC Dados", mStart.HC6.PathServidor)
        Assert.Equal("7", mStart.HC6.UserLoginHC)
        Assert.Equal(1, mStart.ZALRILIX.Terminal)
    End Sub

End Class
