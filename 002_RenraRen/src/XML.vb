' Writes tab-delimited text records into a new single-sheet .xlsx file with the Open XML SDK, and
' reads single values from a Config.xml settings file. myExcel drives the export: CreateWorkbook
' builds the package with its stylesheet from AplicaEstilo, AddWorksheet attaches one empty sheet,
' and AdicionarColuna turns each field into a cell appended to a row. Cells carry no cell
' reference, so a cell's column is set only by its position in the row. The style index that date
' cells use depends on the order in which AplicaEstilo appends its cell formats.
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml


Module XML

    ''' <summary>
    ''' Returns True once the file is saved and closed, or False if any step throws. It writes a
    ''' header row of text cells first, then one row for each entry of ListaDados.
    ''' </summary>
    Public Function myExcel(Ficheiro As String, NomeFolha As String, vHeader As ArrayList, ListaDados As ArrayList, vEscreveData As Boolean)
        Dim strLinha As String
        Dim strcolunas() As String
        Dim Valor As String
        Dim TipoColuna As String
        Dim objExcel As DocumentFormat.OpenXml.Packaging.SpreadsheetDocument = Nothing
        Try


            ' The package is created with autosave off, so parts reach the file only through the
            ' explicit Worksheet.Save and package Save calls that follow.
            objExcel = CreateWorkbook(Ficheiro)
            Dim vAddfolha As Boolean
            vAddfolha = AddWorksheet(objExcel, NomeFolha)
            objExcel.Save()

            Dim linha As New DocumentFormat.OpenXml.Spreadsheet.Row
            For i As Integer = 0 To vHeader.Count - 1
                linha = AdicionarColuna(i, vHeader(i), 1, linha)
            Next
            ' The fresh worksheet's first child is the SheetData that AddWorksheet created, and
            ' its part is the only worksheet part.
            linha = objExcel.WorkbookPart.WorksheetParts.First().Worksheet.First().AppendChild(linha)
            For l As Integer = 0 To ListaDados.Count - 1
                strLinha = ListaDados(l)
                ' Each field starts with a one-character type code followed by its value. For
                ' example, "212,5" becomes a number cell 12.5 and "1Total" a text cell. An empty
                ' field makes Right throw, so the whole export returns False.
                strcolunas = strLinha.Split(vbTab)
                linha = New DocumentFormat.OpenXml.Spreadsheet.Row
                For c As Integer = 0 To strcolunas.Count - 1
                    TipoColuna = Left(strcolunas(c), 1)
                    Valor = Right(strcolunas(c), Len(strcolunas(c)) - 1)
                    linha = AdicionarColuna(c, Valor, TipoColuna, linha)
                Next
                linha = objExcel.WorkbookPart.WorksheetParts.First().Worksheet.First().AppendChild(linha)
            Next
            objExcel.WorkbookPart.WorksheetParts.First().Worksheet.Save()
            objExcel.Save()
            objExcel.Dispose()
            My.Application.DoEvents()
        Catch ex As Exception
            ' Disposed here too, so the file is not left open and locked.
            If objExcel IsNot Nothing Then objExcel.Dispose()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Any exception is swallowed and the document is returned as far as it got, possibly Nothing,
    ''' so failures surface later in the caller.
    ''' </summary>
    Public Function CreateWorkbook(ByVal fileName As String) As DocumentFormat.OpenXml.Packaging.SpreadsheetDocument
        Dim res As SpreadsheetDocument = Nothing

        Try

            res = SpreadsheetDocument.Create(fileName, SpreadsheetDocumentType.Workbook, False)


            res.AddWorkbookPart()
            res.WorkbookPart.Workbook = New Workbook()
            res.WorkbookPart.Workbook.Save()

            ' AdicionarColuna stores cell text inline, so this table stays empty.
            Dim stringTable As SharedStringTablePart = res.WorkbookPart.AddNewPart(Of SharedStringTablePart)()
            stringTable.SharedStringTable = New SharedStringTable()
            stringTable.SharedStringTable.Save()

            res.WorkbookPart.Workbook.Sheets = New Sheets()
            res.WorkbookPart.Workbook.Save()
            Dim stylesPart As WorkbookStylesPart = res.WorkbookPart.AddNewPart(Of WorkbookStylesPart)()
            stylesPart.Stylesheet = AplicaEstilo()
            stylesPart.Stylesheet.Save()

        Catch ex As Exception

        End Try
        Return res
    End Function

    ''' <summary>
    ''' Builds and closes a standalone workbook with one empty sheet named "Folha", without the
    ''' stylesheet, and always returns True.
    ''' </summary>
    Public Function CreateSpreadsheetWorkbook(filepath As String)
        Dim documento As SpreadsheetDocument = SpreadsheetDocument.Create(filepath, SpreadsheetDocumentType.Workbook)
        Dim wbPart As WorkbookPart = documento.AddWorkbookPart()
        wbPart.Workbook = New Workbook()
        Dim wsPart As WorksheetPart = wbPart.AddNewPart(Of WorksheetPart)()
        wsPart.Worksheet = New Worksheet(New SheetData())
        Dim colSheets As Sheets = documento.WorkbookPart.Workbook.AppendChild(Of Sheets)(New Sheets())
        Dim novaSheet As Sheet = New Sheet()
        novaSheet.Id = documento.WorkbookPart.GetIdOfPart(wsPart)
        novaSheet.SheetId = 1
        novaSheet.Name = "Folha"
        colSheets.Append(novaSheet)
        wbPart.Workbook.Save()
        documento.Dispose()

        Return True
    End Function

    ''' <summary>
    ''' Both fonts are identical size-10 fonts. Only the second cell format differs from the
    ''' default: it points at font 1 and number format 14, the built-in short date format.
    ''' </summary>
    Public Function AplicaEstilo() As DocumentFormat.OpenXml.Spreadsheet.Stylesheet
        Dim fPlain As DocumentFormat.OpenXml.Spreadsheet.Font = New DocumentFormat.OpenXml.Spreadsheet.Font()
        Dim fBold As DocumentFormat.OpenXml.Spreadsheet.Font = New DocumentFormat.OpenXml.Spreadsheet.Font()
        Dim fs As FontSize = New FontSize()
        Dim fsb As FontSize = New FontSize()
        Dim fts As DocumentFormat.OpenXml.Spreadsheet.Fonts = New DocumentFormat.OpenXml.Spreadsheet.Fonts()
        fs.Val = 10
        fsb.Val = 10
        fPlain.Append(fs)
        fBold.Append(fsb)
        fts.Append(fPlain)
        fts.Append(fBold)
        Dim listaFills As DocumentFormat.OpenXml.Spreadsheet.Fills = New DocumentFormat.OpenXml.Spreadsheet.Fills()
        Dim filNon As DocumentFormat.OpenXml.Spreadsheet.Fill = New DocumentFormat.OpenXml.Spreadsheet.Fill()
        listaFills.Append(filNon)
        Dim borda As DocumentFormat.OpenXml.Spreadsheet.Borders = New Borders()
        Dim bd As Border = New Border
        borda.Append(bd)

        Dim cellFormatDefault As CellFormat = New CellFormat()
        With cellFormatDefault
            .FormatId = New UInt32Value() With {
                                 .Value = 0
                             }
            .FillId = New UInt32Value() With {
                                             .Value = 0
                                         }

            .FontId = New UInt32Value() With {
                .Value = 0
                            }
            .BorderId = New UInt32Value() With {
                .Value = 0
                            }
            .ApplyNumberFormat = New BooleanValue() With {
                .Value = True
            }
        End With


        Dim cellFormatData As DocumentFormat.OpenXml.Spreadsheet.CellFormat = New DocumentFormat.OpenXml.Spreadsheet.CellFormat()
        With cellFormatData
            .NumberFormatId = New UInt32Value() With {
                                .Value = 14
                                }

            .FormatId = New UInt32Value() With {
                                             .Value = 0
                                        }
            .FillId = New UInt32Value() With {
                                             .Value = 0
                                        }
            .FontId = New UInt32Value() With {
                .Value = 1
                }
            .BorderId = New UInt32Value() With {
                .Value = 0
                }
            .ApplyFont = New BooleanValue() With {
                .Value = True
            }
            .ApplyNumberFormat = New BooleanValue() With {
                .Value = True
            }
        End With


        ' Zero-based index 1 here is the date format that AdicionarColuna selects with StyleIndex
        ' = 1.
        Dim Cfs As CellFormats = New CellFormats()
        '1
        Cfs.Append(cellFormatDefault)
        '2
        Cfs.Append(cellFormatData)

        ' Fonts, fills, borders and cell formats are appended in the order the spreadsheet schema
        ' requires.
        Dim Estilo As DocumentFormat.OpenXml.Spreadsheet.Stylesheet = New Stylesheet()
        Estilo.Append(fts)
        Estilo.Append(listaFills)
        Estilo.Append(borda)
        Estilo.Append(Cfs)

        Return Estilo

    End Function

    ''' <summary>
    ''' Always returns True, and any error propagates to the caller.
    ''' </summary>
    Public Function AddWorksheet(ByVal spreadsheet As SpreadsheetDocument, name As String) As Boolean
        Dim worksheets As Sheets = spreadsheet.WorkbookPart.Workbook.GetFirstChild(Of Sheets)()
        Dim novaParte = spreadsheet.WorkbookPart.AddNewPart(Of WorksheetPart)()
        novaParte.Worksheet = New Worksheet(New SheetData())
        novaParte.Worksheet.Save()
        Dim novaSheet = New Sheet()
        novaSheet.Id = spreadsheet.WorkbookPart.GetIdOfPart(novaParte)
        ' The new SheetId is the current number of Sheet entries plus one, so the first sheet of
        ' an empty workbook gets 1.
        novaSheet.SheetId = spreadsheet.WorkbookPart.Workbook.Sheets.Count() + 1
        novaSheet.Name = name
        worksheets.Append(novaSheet)
        spreadsheet.WorkbookPart.Workbook.Save()
        Return True
    End Function

    Public Function AdicionarColuna(vColuna, vCampo, vDataType, Row) As DocumentFormat.OpenXml.Spreadsheet.Row
        Dim ObjColuna As New DocumentFormat.OpenXml.Spreadsheet.Cell
        ' vDataType is compared loosely, so both the character codes "1" to "3" from myExcel and
        ' the integer 1 used for headers match.
        Select Case vDataType
            Case 1
                Dim strCampo As String = vCampo
                ObjColuna.DataType = CellValues.String
                ObjColuna.CellValue = New CellValue(strCampo)
            Case 2
                Dim strCampo As String = vCampo
                ' Turns a decimal comma into the point the file format expects, so "12,5" becomes
                ' "12.5".
                strCampo = Replace(strCampo, ",", ".")
                ObjColuna.DataType = CellValues.Number
                ObjColuna.CellValue = New CellValue(strCampo)
            Case 3
                ' The text must match dd-MM-yyyy exactly, or ParseExact throws. The OLE Automation
                ' serial is stored as a number and shown as a date through StyleIndex 1.
                Dim dValor As String = (DateTime.ParseExact(vCampo, "dd-MM-yyyy", Nothing).ToOADate.ToString)
                ObjColuna.DataType = DocumentFormat.OpenXml.Spreadsheet.CellValues.Number
                ObjColuna.CellValue = New CellValue(dValor)
                ObjColuna.StyleIndex = 1
            ' Code 4, like any code not listed, yields a cell with no value, which still holds its
            ' column position.
            Case 4
        End Select
        Row.Append(ObjColuna)
        Return Row
    End Function

    ''' <summary>
    ''' Loads Config.xml from the given folder, selects the node at the XPath in vNomeFuncao and
    ''' returns the text of that node's first child.
    ''' </summary>
    Public Function LerSettingsXML(ByVal vNomeFuncao, ByVal vLocalFicheiro) As String
        ' A missing file, a missing node or a node with no children jumps to ERR_SUB, where End
        ' terminates the whole application instead of returning.
        On Error GoTo ERR_SUB
        Dim vRetorno As String = ""
        Dim vLocal As String
        Dim doc As New System.Xml.XmlDocument
        vLocal = vLocalFicheiro & "\Config.xml"
        doc.Load(vLocal)
        vRetorno = doc.SelectSingleNode(CType(vNomeFuncao, String)).ChildNodes(0).InnerText
        On Error GoTo 0
        LerSettingsXML = vRetorno
' On success, execution falls through to here with Err.Number at 0, so the function returns
' vRetorno.
ERR_SUB:
        If Err.Number <> 0 Then

            End
        End If
    End Function

End Module
