' Exports database rows from the OleDb connection vConexao into semicolon-delimited text files,
' one line per row, and for two of the exports hands the written file to Main.TransferirParaFTP.
' Each export follows the same path: create a StreamWriter, run one query, join the chosen columns
' with ';', write a line, then let the Using block close the file before anything else reads it.
' vConexao must already be open when an export is called, since none of these methods opens it. A
' separate private function builds an OpenXML stylesheet whose cell formats point at fonts, fills
' and borders by position.
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Web

Module ServicosAccess
    ''' <summary>
    ''' Cell formats are addressed by zero-based position, so a cell with StyleIndex 3 gets the
    ''' fourth CellFormat: font 3 (16pt Times New Roman), fill 2 and border 1. Fills 0 and 1 are
    ''' None and Gray125 because spreadsheet readers reserve those two slots. Inserting or
    ''' reordering any font, fill or border shifts every FontId, FillId and BorderId that follows
    ''' it.
    ''' </summary>
    Private Function GenerateStylesheetNew() As Stylesheet
        ' Only NumberFormatId is read from this object, by the cell format at index 7.
        Dim currencyXLCell As New NumberingFormat() With {.NumberFormatId = 43, .FormatCode = "[$$-409]#,##0.00"}
        ' Font ids are 0 regular, 1 bold, 2 italic and 3 large Times New Roman. Fill ids run 0 to
        ' 3. Border 0 has no lines and border 1 draws thin lines on all four sides with automatic
        ' colour.
        Return New Stylesheet( _
            New Fonts( _
            New Font( _
                New FontSize() With {.Val = 10}, _
                New Color() With {.Rgb = New HexBinaryValue() With {.Value = "000000"}}, _
                New FontName() With {.Val = "Arial"} _
            ), _
            New Font( _
                New Bold(), _
                New FontSize() With {.Val = 10}, _
                New Color() With {.Rgb = New HexBinaryValue() With {.Value = "000000"}}, _
                New FontName() With {.Val = "Arial"} _
            ), _
        New Font( _
                New Italic(), _
                New FontSize() With {.Val = 10}, _
                New Color() With {.Rgb = New HexBinaryValue() With {.Value = "000000"}}, _
                New FontName() With {.Val = "Arial"} _
        ), _
        New Font( _
                New FontSize() With {.Val = 16}, _
                New Color() With {.Rgb = New HexBinaryValue() With {.Value = "000000"}}, _
                New FontName() With {.Val = "Times New Roman"} _
        ) _
            ), _
            New Fills( _
                New Fill( _
                    New PatternFill() With {.PatternType = PatternValues.None} _
                ), _
                New Fill( _
                    New PatternFill() With {.PatternType = PatternValues.Gray125} _
                ), _
                New Fill( _
                    New PatternFill( _
                        New ForegroundColor() With {.Rgb = New HexBinaryValue() With {.Value = "FFFFE0"}} _
                    ) With {.PatternType = PatternValues.Solid} _
                ), _
                New Fill( _
                    New PatternFill( _
                        New ForegroundColor() With {.Rgb = New HexBinaryValue() With {.Value = "CCFFCC"}} _
                    ) With {.PatternType = PatternValues.Solid} _
                ) _
            ), _
            New Borders( _
                New Border( _
                    New LeftBorder(), _
                    New RightBorder(), _
                    New TopBorder(), _
                    New BottomBorder(), _
                    New DiagonalBorder() _
                ), _
                New Border( _
                    New LeftBorder( _
                        New Color() With {.Auto = True} _
                    ) With {.Style = BorderStyleValues.Thin}, _
                    New RightBorder( _
                        New Color() With {.Auto = True} _
                    ) With {.Style = BorderStyleValues.Thin}, _
                    New TopBorder( _
                        New Color() With {.Auto = True} _
                    ) With {.Style = BorderStyleValues.Thin}, _
                    New BottomBorder( _
                        New Color() With {.Auto = True} _
                    ) With {.Style = BorderStyleValues.Thin}, _
                    New DiagonalBorder() _
                ) _
            ), _
            New CellFormats( _
                New CellFormat() With {.FontId = 0, .FillId = 0, .BorderId = 0}, _
                New CellFormat() With {.FontId = 1, .FillId = 0, .BorderId = 0, .ApplyFont = True}, _
                New CellFormat() With {.FontId = 2, .FillId = 0, .BorderId = 0, .ApplyFont = True}, _
                New CellFormat() With {.FontId = 3, .FillId = 2, .BorderId = 1, .ApplyFont = True}, _
                New CellFormat( _
                    New Alignment() With {.Horizontal = HorizontalAlignmentValues.Center, .Vertical = VerticalAlignmentValues.Center} _
                    ) With {.FontId = 1, .FillId = 3, .BorderId = 1, .ApplyFill = True, .ApplyAlignment = True}, _
                New CellFormat( _
                    New Alignment() With {.Vertical = VerticalAlignmentValues.Center} _
                    ) With {.FontId = 0, .FillId = 2, .BorderId = 1, .ApplyAlignment = True}, _
                New CellFormat( _
                    New Alignment() With {.Vertical = VerticalAlignmentValues.Center} _
                    ) With {.FontId = 0, .FillId = 0, .BorderId = 1, .ApplyAlignment = True}, _
                New CellFormat() With {.FontId = 1, .FillId = 3, .BorderId = 1, .ApplyFill = True, .NumberFormatId = _
                        currencyXLCell.NumberFormatId, .ApplyAlignment = True, .ApplyNumberFormat = True}, _
                New CellFormat() With {.FontId = 0, .FillId = 0, .BorderId = 1, .ApplyBorder = True} _
            ) _
        ) ' return
    End Function

    ''' <summary>
    ''' Writes AGENDA.TXT into pDirectorio, uploads it, and returns the Boolean result of the
    ''' transfer. The StreamWriter is created without append, so each call replaces the previous
    ''' file. Each line holds date, task, entity name, alert description and the time of writing,
    ''' and every field, the last included, is followed by ';'.
    ''' </summary>
    Function ServiceMGagenda()
        Dim pQuerySQL, pData, pSoma, pFieldDesc, ficheiro_zip, m_strTarefa As String
        Dim vDataReader As OleDbDataReader
        ' Slots 1 to 5 are filled and written, and slot 0 is left as Nothing.
        Dim cmdSQL As New OleDbCommand("", vConexao),
             vCampos(6) As Object

        Dim pNomeFicheiro As String = ""
        Dim vDia, vMes, pHHMM, pMM, pNameZip As String
        Dim A As Boolean

        pData = ""
        pNomeFicheiro = "AGENDA.TXT"
        Using vStreamWriter As StreamWriter = New StreamWriter(pDirectorio & "\" & pNomeFicheiro)
            pQuerySQL = ""
            pQuerySQL = pQuerySQL & " SELECT        dbo.Agenda.ID_Agenda, dbo.Agenda.Data, dbo.Agenda.DataHora, dbo.Agenda.DataEfetuado, dbo.Agenda.Tarefa, dbo.Agenda.Entidade, dbo.Agenda.id_Entidade, dbo.Agenda.Nome_Entidade, dbo.Agenda.id_Alerta,"
            pQuerySQL = pQuerySQL & " dbo.Agenda.id_User, dbo.Agenda.id_UserMarc, dbo.Agenda.id_UserAlt, dbo.Agenda.id_UserPrivada, dbo.Agenda.Privada, dbo.Agenda.Prioridade, dbo.Agenda.Efectuado, dbo.Agenda.Desmarcado,"
            pQuerySQL = pQuerySQL & " dbo.Agenda.Eliminado, dbo.Agenda.Observacao, dbo.Agenda.DataHoraRegisto, dbo.Alertas.Descricao"
            pQuerySQL = pQuerySQL & " FROM            dbo.Agenda INNER JOIN"
            pQuerySQL = pQuerySQL & "          dbo.Alertas ON dbo.Agenda.id_Alerta = dbo.Alertas.ID_Alerta"
            ' Converting both sides to date drops the time of day. If today is day D, the range is
            ' D-1 through D+1 inclusive, whatever hour is stored in Data.
            pQuerySQL = pQuerySQL & " WHERE        (CONVERT(date, dbo.Agenda.Data, 105) >= CONVERT(date, DATEADD(DAY, - 1, GETDATE()), 105)) AND (CONVERT(date, dbo.Agenda.Data, 105) <= CONVERT(date, DATEADD(DAY, 1, GETDATE()), 105)) AND "
            ' Keeps only items of id_User 1 that are not cancelled, deleted or done.
            pQuerySQL = pQuerySQL & " (dbo.Agenda.id_User = 1) AND (dbo.Agenda.Desmarcado = 0) AND (dbo.Agenda.Eliminado = 0) AND (dbo.Agenda.Efectuado = 0)"
            ' Rows come out sorted by alert description, so items of the same alert type end up
            ' next to each other in the file.
            pQuerySQL = pQuerySQL & " ORDER BY dbo.Alertas.Descricao"
            cmdSQL = New OleDbCommand(pQuerySQL, vConexao)
            vDataReader = cmdSQL.ExecuteReader()
            Using vDataReader

                While vDataReader.Read()
                    ' Concatenating with String.Empty makes a DBNull column an empty field instead
                    ' of an error, so a null task still writes as an empty slot between two ';'.
                    vCampos(1) = String.Empty & vDataReader.Item("data")
                    vCampos(2) = String.Empty & vDataReader.Item("tarefa")
                    vCampos(3) = String.Empty & vDataReader.Item("nome_entidade")
                    vCampos(4) = String.Empty & vDataReader.Item("descricao")
                    ' When this Date is concatenated, it is converted using the current culture,
                    ' so the timestamp format follows the machine's regional settings.
                    vCampos(5) = Now()
                    pData = ""
                    For i As Integer = 1 To 5
                        pData = pData & vCampos(i) & ";"
                    Next
                    vStreamWriter.WriteLine(pData)
                End While
                vDataReader.Close()
            End Using
            cmdSQL = Nothing
            vStreamWriter.Close()
            vStreamWriter.Dispose()
        End Using

        ' This runs only after the Using block has ended, so the file is flushed and released
        ' before the transfer reads it. Each setting is read from the settings XML under
        ' Main.pDirectorio and then passed through Main.DesEncripta.
        Dim pUSerFTP As String = XML.LerSettingsXML("Settings/MG/Global/UserFTP", Main.pDirectorio)
        Dim pPwd As String = XML.LerSettingsXML("Settings/MG/Global/Pwd", Main.pDirectorio)
        Dim pEndereco As String = XML.LerSettingsXML("Settings/MG/Global/Endereco", Main.pDirectorio)
        pUSerFTP = Main.DesEncripta(pUSerFTP)
        pPwd = Main.DesEncripta(pPwd)
        pEndereco = Main.DesEncripta(pEndereco)
        pEndereco = pEndereco
        Dim pResultadoTransf As Boolean

        ' pResultadoTransf is the return value.
        pResultadoTransf = Main.TransferirParaFTP(pNomeFicheiro, pUSerFTP, pPwd, pEndereco)

        ServiceMGagenda = pResultadoTransf
    End Function
    ''' <summary>
    ''' Follows the same flow as the agenda export, but writes APP.txt. There is one line per xxapp
    ''' row whose liquidado is false, holding due date, client code, name and time of writing, each
    ''' followed by ';'. The file is then uploaded with the same three settings, and the transfer
    ''' result is returned.
    ''' </summary>
    Function ServiceMGapp()
        Dim pQuerySQL, pData, pSoma, pFieldDesc, ficheiro_zip, m_strTarefa As String
        Dim vDataReader As OleDbDataReader
        Dim cmdSQL As New OleDbCommand("", vConexao),
             vCampos(6) As Object
        Dim pNomeFicheiro As String = ""
        Dim vDia, vMes, pHHMM, pMM, pNameZip As String
        Dim A As Boolean
        pData = ""
        pNomeFicheiro = "APP.txt"
        Using vStreamWriter As StreamWriter = New StreamWriter(pDirectorio & "\" & pNomeFicheiro)
            ' All columns are selected, but only datavencimento, codcliente and nome are written.
            pQuerySQL = "select * from xxapp where liquidado=false"
            cmdSQL = New OleDbCommand(pQuerySQL, vConexao)
            vDataReader = cmdSQL.ExecuteReader()

            While vDataReader.Read()
                vCampos(1) = String.Empty & vDataReader.Item("datavencimento")
                vCampos(2) = String.Empty & vDataReader.Item("codcliente")
                vCampos(3) = String.Empty & vDataReader.Item("nome")
                vCampos(4) = Now()
                pData = ""
                ' The loop gives four fields and four separators, including a trailing ';' after
                ' the timestamp.
                For i As Integer = 1 To 4
                    pData = pData & vCampos(i) & ";"
                Next
                vStreamWriter.WriteLine(pData)
            End While
            vDataReader.Close()
            cmdSQL = Nothing
            vStreamWriter.Close()
            vStreamWriter.Dispose()
        End Using

        Dim pUSerFTP As String = XML.LerSettingsXML("Settings/MG/Global/UserFTP", Main.pDirectorio)
        Dim pPwd As String = XML.LerSettingsXML("Settings/MG/Global/Pwd", Main.pDirectorio)
        Dim pEndereco As String = XML.LerSettingsXML("Settings/MG/Global/Endereco", Main.pDirectorio)
        pUSerFTP = Main.DesEncripta(pUSerFTP)
        pPwd = Main.DesEncripta(pPwd)
        pEndereco = Main.DesEncripta(pEndereco)
        pEndereco = pEndereco
        Dim pResultadoTransf As Boolean

        ' The return value depends only on the upload, because the file writing above either
        ' completes or throws.
        pResultadoTransf = Main.TransferirParaFTP(pNomeFicheiro, pUSerFTP, pPwd, pEndereco)

        ServiceMGapp = pResultadoTransf
    End Function
    ''' <summary>
    ''' Exports atletas with numcliente above zero to a file whose folder and name come from the
    ''' settings stored for vIdServico, each passed through Main.DesEncripta. There is no upload
    ''' here. The function returns True once the loop and the file close finish, and an error in the
    ''' query or the write propagates to the caller instead.
    ''' </summary>
    Function Service11(vIdServico)
        Dim pQuerySQL, pData, pSoma, pFieldDesc, ficheiro_zip, m_strTarefa As String
        Dim vDataReader As OleDbDataReader
        ' With no type given, this array holds Object. Slots 1 to 5 are used.
        Dim cmdSQL As New OleDbCommand("", vConexao),
             vCampos(7)
        Dim vDia, vMes, pHHMM, pMM, pNameZip As String
        Dim A As Boolean
        Dim vParametros As ArrayList
        ' PathFicheiro and NomeFicheiro are read from this list, so both keys must be present in
        ' the service's settings.
        vParametros = mySQLBD.CarregarListSettings(vIdServico)
        Dim pPathFicheiro, pNomeFicheiro As String
        pPathFicheiro = mySQLBD.LerListSettings(vParametros, "PathFicheiro")
        pPathFicheiro = Main.DesEncripta(pPathFicheiro)
        pNomeFicheiro = mySQLBD.LerListSettings(vParametros, "NomeFicheiro")
        pNomeFicheiro = Main.DesEncripta(pNomeFicheiro)
        ' The folder and name are joined with a backslash. The file is overwritten on each run
        ' because the writer does not append.
        Using vStreamWriter As StreamWriter = New StreamWriter(pPathFicheiro & "\" & pNomeFicheiro)
            pQuerySQL = "select numcliente, nome, email, sexo, inactivo from atletas where numcliente > 0"
            cmdSQL = New OleDbCommand(pQuerySQL, vConexao)
            vDataReader = cmdSQL.ExecuteReader()

            While vDataReader.Read()
                vCampos(1) = String.Empty & vDataReader.Item("numcliente")
                vCampos(2) = String.Empty & vDataReader.Item("nome")
                vCampos(3) = String.Empty & vDataReader.Item("email")
                vCampos(4) = String.Empty & vDataReader.Item("sexo")
                vCampos(5) = String.Empty & vDataReader.Item("inactivo")
                pData = ""
                For i As Integer = 1 To 5
                    pData = pData & vCampos(i) & ";"
                Next
                ' Removes only the final ';', so five fields give "7;Name;mail;M;False" with four
                ' separators, unlike the other two exports. pData always has at least five
                ' characters here, so the Substring length never goes negative.
                pData = pData.Substring(0, Len(pData) - 1)
                vStreamWriter.WriteLine(pData)
            End While
            vDataReader.Close()
            cmdSQL = Nothing
            vStreamWriter.Close()
            vStreamWriter.Dispose()
        End Using

        Service11 = True
    End Function
End Module
