' Renders a two-dimensional string array as an HTML page with one table and one chart per row,
' writes it to a file beside the executable and shows it in the WebView2 control. SetDados is the
' entry point. GetHTML builds the head from GetStyles and the hc.js script, then appends GetTabela
' and GetChart for each row. GetChart embeds the object from GetData, which is assembled from the
' GetLayout, GetLegenda, GetTitulo and GetSubTitulo fragments. Columns 0, 1 and 7 hold
' tab-separated labels, values and colours; 2–4 chart texts; 5 the legend flag; 6 the chart type;
' 8 the table caption.
Imports System.IO

Public Class FrmAnaliseFaturacaoResumo


    ''' <summary>
    ''' The array must be two-dimensional with at least nine columns, one row per table-and-chart
    ''' pair. The page is always written to HC.html in the startup folder, so each call overwrites
    ''' the previous page.
    ''' </summary>
    Friend Sub SetDados(vArrayDados As Array)
        Dim vDir As String
        Dim vFile As String
        Dim vConteudo As String
        vDir = Application.StartupPath
        vFile = "HC.html"
        vConteudo = GetHTML(vArrayDados)

        ' The writer is closed before the WebView is pointed at the file so the text is flushed.
        ' StreamWriter given only a path replaces any existing file and writes UTF-8, which
        ' matches the page's meta charset tag.
        Dim OUT As New IO.StreamWriter(vDir & "\" & vFile)
        OUT.WriteLine(vConteudo)
        OUT.Close()
        OUT.Dispose()
        ' Setting Source navigates the WebView2 control to the local file, and the page then loads
        ' hc.js from the same folder.
        WebView21.Source = New Uri("file://" & vDir & "\" & vFile)
    End Sub

    Private Sub FrmAnaliseFaturacaoResumo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rows of the first dimension become sections in order. The script tag sits in the head so
    ''' that its Chart constructor exists before each section's inline script runs.
    ''' </summary>
    Private Function GetHTML(vArrayDados As Array)
        Dim vHTML As String

        Dim vNumGraficos As Integer
        Dim vNumDadosGraficos As Integer
        Dim vNumGrafico As Integer

        ' GetLength(0) - 1 is the last row index, so an array with zero rows yields a page with an
        ' empty body.
        vNumGraficos = vArrayDados.GetLength(0) - 1
        vNumDadosGraficos = vArrayDados.GetLength(1) - 1

        Dim vPathLibrary As String = "file://" & Application.StartupPath & "\hc.js"

        vHTML = ""
        vHTML = vHTML & "<!DOCTYPE html>"
        vHTML = vHTML & "<html>"
        vHTML = vHTML & "<head>"
        vHTML = vHTML & GetStyles()
        vHTML = vHTML & "<meta charset = 'utf-8' >"
        vHTML = vHTML & "<script src='" & vPathLibrary & "'></script>"
        vHTML = vHTML & "</head>"

        vHTML = vHTML & "<body>"

        For vNumGrafico = 0 To vNumGraficos
            vHTML = vHTML & GetTabela(vNumGrafico, vArrayDados)
            vHTML = vHTML & GetChart(vNumGrafico, vArrayDados)
        Next


        vHTML = vHTML & "</body>"
        vHTML = vHTML & "</html>"
        Return vHTML

    End Function

    ''' <summary>
    ''' Dots are turned into commas before conversion, and the string is then parsed with the
    ''' current culture. Where the decimal separator is a comma, "1234.5" becomes "1234,5" and
    ''' formats as "1.234,50". Unparseable input returns 0 instead of a formatted string.
    ''' </summary>
    Private Function GetStringFormatNum(vIn As String)
        Try
            vIn = vIn.Replace(".", ",")
            Return Convert.ToDecimal(vIn).ToString("#,##0.00")
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Uses the same dot-to-comma conversion as GetStringFormatNum but returns the Decimal.
    ''' Unparseable or empty fields count as 0, so one bad value drops out of the total instead of
    ''' stopping the page.
    ''' </summary>
    Private Function GetDecimalOfString(vIn As String) As Decimal
        Try
            vIn = vIn.Replace(".", ",")
            Return Convert.ToDecimal(vIn)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Decimal division by a zero total throws, which is caught and gives 0, so a table whose
    ''' values sum to zero shows 0,00% on every row. Example: 25 of 200 gives 12.5.
    ''' </summary>
    Private Function GetPercentagem(vValor As Decimal, vTotal As Decimal)
        Try
            Return (vValor * 100) / vTotal
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds one table for a row: column 0 gives the group names, column 1 the matching values and
    ''' column 8 the caption.
    ''' </summary>
    Private Function GetTabela(vNumGrafico, vArrayDados)
        Dim vHTML As String
        Dim vArray As String()
        Dim vArrayValores As String()
        Dim vNDados As Integer
        Dim vNum As Integer
        Dim vValor As Decimal = 0

        vHTML = ""

        vArray = vArrayDados(vNumGrafico, 0).Split(ControlChars.Tab)
        vArrayValores = vArrayDados(vNumGrafico, 1).Split(ControlChars.Tab)

        ' Labels drive the count, so column 1 must hold at least as many tab fields as column 0.
        ' Extra values are left out of both the total and the rows.
        For vNum = 0 To vArray.Count - 1
            vValor = vValor + GetDecimalOfString(vArrayValores(vNum))
        Next

        vHTML = vHTML & "<table id = 'tabprodutos' >"
        ' Text columns are XML-escaped so that names containing < or & leave the markup intact.
        vHTML = vHTML & "<caption>" & Security.SecurityElement.Escape(vArrayDados(vNumGrafico, 8)) & "</caption>"
        vHTML = vHTML & "<tr>"
        vHTML = vHTML & "<th>Grupo</th>"
        vHTML = vHTML & "<th style='text-align:right'>Valor</th>"
        vHTML = vHTML & "<th style='text-align:right'>%</th>"
        vHTML = vHTML & "</tr>"
        For vNDados = 0 To vArray.Count - 1
            vHTML = vHTML & "<tr>"
            vHTML = vHTML & "<td>" & Security.SecurityElement.Escape(vArray(vNDados)) & "</td>"
            vHTML = vHTML & "<td style='text-align:right'>"
            vHTML = vHTML & GetStringFormatNum(vArrayValores(vNDados))
            vHTML = vHTML & "</td>"
            vHTML = vHTML & "<td style='text-align:right'>"
            ' The percentage is a Decimal passed to a string parameter, so it is converted to text
            ' and then re-parsed by GetStringFormatNum. Example: values 50 and 150 total 200, and
            ' the first row shows 25,00%.
            vHTML = vHTML & GetStringFormatNum(GetPercentagem(GetDecimalOfString(vArrayValores(vNDados)), vValor)) & "%"
            vHTML = vHTML & "</td>"
            vHTML = vHTML & "</tr>"
        Next
        vHTML = vHTML & "<tfoot>"
        vHTML = vHTML & "<tr>"
        vHTML = vHTML & "<td>TOTAL</td>"
        vHTML = vHTML & "<td style='text-align:right'>" & GetStringFormatNum(vValor) & "</td>"
        ' The footer prints a fixed 100,00% instead of summing the rounded row figures.
        vHTML = vHTML & "<td style='text-align:right'>100,00%</td>"
        vHTML = vHTML & "</tr>"
        vHTML = vHTML + "</tfoot>"
        vHTML = vHTML & "</table>"
        Return vHTML
    End Function

    ''' <summary>
    ''' The table id tabprodutos and the divPagina, div-Titulo and div-chart-container classes must
    ''' match the names that GetTabela and GetChart emit. The chart container is 350px high.
    ''' </summary>
    Private Function GetStyles()
        Dim vStyles As String
        vStyles = ""
        vStyles = vStyles & "<style>"
        vStyles = vStyles & "body {"
        vStyles = vStyles & "background-Color: #E7E9EB;"
        vStyles = vStyles & "font-family: helvetica neue, helvetica, arial, sans-serif;"
        vStyles = vStyles & "font-size: 75%;"
        vStyles = vStyles & "}"
        vStyles = vStyles & ".divPagina {"
        vStyles = vStyles & "padding-top: 15px;"
        vStyles = vStyles & "padding-bottom: 15px;"
        vStyles = vStyles & "margin:0 auto;"
        vStyles = vStyles & "}"
        vStyles = vStyles & ".div-Titulo {"
        vStyles = vStyles & "margin:0 auto;"
        vStyles = vStyles & "width: 850px;"
        vStyles = vStyles & "Font-family: Arial, Helvetica, sans - serif;"
        vStyles = vStyles & "}"
        vStyles = vStyles & ".div-chart-container {"
        vStyles = vStyles & "margin:0 auto;"
        vStyles = vStyles & "height: 350px;"
        vStyles = vStyles & "width: 850px;"
        vStyles = vStyles & "border-radius: 10px;"
        vStyles = vStyles & "background-Color: white;"
        vStyles = vStyles & "padding-top: 20px;"
        vStyles = vStyles & "padding-left: 20px;"
        vStyles = vStyles & "padding-right: 20px;"
        vStyles = vStyles & "padding-bottom: 20px;"
        vStyles = vStyles & "}"

        vStyles = vStyles & "#tabprodutos {"
        vStyles = vStyles & "Font-family: Arial, Helvetica, sans - serif;"
        vStyles = vStyles & "width: 890px;"
        vStyles = vStyles & "border-collapse: collapse;"
        vStyles = vStyles & "Margin-Left: auto;"
        vStyles = vStyles & "Margin-Right: auto;"
        vStyles = vStyles & "}"

        vStyles = vStyles & "#tabprodutos td, #tabprodutos th {"
        vStyles = vStyles & "border: 1px solid #ddd;"
        vStyles = vStyles & "padding: 8px;"
        vStyles = vStyles & "}"
        vStyles = vStyles & "#tabprodutos tr:nth-child(even){background-color: #f2f2f2;}"

        vStyles = vStyles & "#tabprodutos tr:hover {background-color: #ddd;}"

        vStyles = vStyles & "#tabprodutos th {"
        vStyles = vStyles & "padding-top: 12px;"
        vStyles = vStyles & "padding-Bottom:  12px;"
        vStyles = vStyles & "padding-left: 8px;"
        vStyles = vStyles & "padding-right: 8px;"
        vStyles = vStyles & "Text-align: Left;"
        vStyles = vStyles & "background-Color:  #616F85;"
        vStyles = vStyles & "color: white;"
        vStyles = vStyles & "}"

        vStyles = vStyles & "caption {"
        vStyles = vStyles & "Padding:  10px;"
        vStyles = vStyles & "caption-side: Bottom;"
        vStyles = vStyles & "text-align: left;"
        vStyles = vStyles & "font-size: 75%;"
        vStyles = vStyles & "}"

        vStyles = vStyles & "</style>"
        Return vStyles
    End Function


    ''' <summary>
    ''' Each section gets a canvas whose id carries the row index, which keeps ids and script
    ''' variables unique across rows. ctx is redeclared with var in each script block, which
    ''' JavaScript allows.
    ''' </summary>
    Private Function GetChart(vNumChart, vArrayDados)

        Dim vHTML As String

        vHTML = ""
        vHTML = vHTML & "<div Class='divPagina'>"
        vHTML = vHTML & "<div Class='div-Titulo'>"
        vHTML = vHTML & "<h1></h1>"
        vHTML = vHTML & "</div>"
        vHTML = vHTML & "<div Class='div-chart-container'>"
        vHTML = vHTML & "<canvas id='mychart" & vNumChart & "'></canvas>"
        vHTML = vHTML & "</div>"
        vHTML = vHTML & "</div>"
        vHTML = vHTML & "<script>"
        vHTML = vHTML & "var ctx = document.getElementById('mychart" & vNumChart & "').getContext('2d');"
        vHTML = vHTML & "var mychart" & vNumChart & " = new Chart(ctx,"
        ' GetData returns a single object literal, passed as the second constructor argument.
        vHTML = vHTML & GetData(vNumChart, vArrayDados)


        vHTML = vHTML & ");"
        vHTML = vHTML & "</script>"


        Return vHTML

    End Function

    ''' <summary>
    ''' Assembles the chart configuration as JavaScript source. Labels and values come as quoted
    ''' string arrays from columns 0 and 1, and the colour list in column 7 serves as both border
    ''' and fill. The options part holds layout followed by a plugins object with legend, title and
    ''' subtitle.
    ''' </summary>
    Private Function GetData(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "{"
        ' The chart type and text columns go inside single-quoted JavaScript strings; the text
        ' columns have their backslashes and single quotes escaped, the chart type goes as given.
        vCodigo = vCodigo & "type: '" & vArrayDados(vNumChart, 6) & "',"
        vCodigo = vCodigo & "data: {"
        vCodigo = vCodigo & "labels: [" & ColocarPelicas(vArrayDados(vNumChart, 0)) & "],"
        vCodigo = vCodigo & "datasets: [{ "
        vCodigo = vCodigo & "data: [" & ColocarPelicas(vArrayDados(vNumChart, 1)) & "],"
        vCodigo = vCodigo & "label: '" & vArrayDados(vNumChart, 3).Replace("\", "\\").Replace("'", "\'") & "',"
        vCodigo = vCodigo & "borderColor: [" & ColocarPelicas(vArrayDados(vNumChart, 7)) & "],"
        vCodigo = vCodigo & "borderWidth: 1,"
        vCodigo = vCodigo & "backgroundColor: [" & ColocarPelicas(vArrayDados(vNumChart, 7)) & "],"
        vCodigo = vCodigo & "}"
        vCodigo = vCodigo & "]"
        vCodigo = vCodigo & "},"

        vCodigo = vCodigo & "options: {"
        ' With maintainAspectRatio false the chart takes the container's fixed height instead of a
        ' ratio of its width.
        vCodigo = vCodigo & "responsive: true, maintainAspectRatio: false,"
        vCodigo = vCodigo & GetLayout(vNumChart, vArrayDados)
        vCodigo = vCodigo & "plugins: {"
        vCodigo = vCodigo & GetLegenda(vNumChart, vArrayDados)
        vCodigo = vCodigo & GetTitulo(vNumChart, vArrayDados)
        vCodigo = vCodigo & GetSubTitulo(vNumChart, vArrayDados)
        vCodigo = vCodigo & "}"
        vCodigo = vCodigo & "}"
        vCodigo = vCodigo & "}"


        Return vCodigo
    End Function

    ''' <summary>
    ''' Wraps each tab field in single quotes, its backslashes and quotes escaped, and joins them
    ''' with commas: "A&lt;tab&gt;B" becomes 'A','B'. An empty input gives '' as a single empty element.
    ''' </summary>
    Private Function ColocarPelicas(vString) As String
        Dim vArray As String() = vString.split(ControlChars.Tab)
        Dim vResult As String = ""
        Dim vNDados As Integer

        For vNDados = 0 To vArray.Count - 1
            ' Every element adds at least two quote characters, so after the first element vResult
            ' is never empty and commas fall between each pair.
            If vResult.Length > 0 Then
                vResult = vResult & ","
            End If
            ' Backslashes are doubled before quotes are escaped; in the other order, the backslash
            ' just added before each quote would be doubled too.
            vResult = vResult & "'" & vArray(vNDados).Replace("\", "\\").Replace("'", "\'") & "'"
        Next
        Return vResult
    End Function

    Private Function GetPercentage(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "tooltip: {"
        vCodigo = vCodigo & "callbacks: {"
        vCodigo = vCodigo & "label: 'SSSS'"
        vCodigo = vCodigo & "}"
        vCodigo = vCodigo & "},"

        Return vCodigo
    End Function
    ''' <summary>
    ''' Each fragment ends with a comma because the next fragment is appended directly. A trailing
    ''' comma before a closing brace is valid in a JavaScript object literal.
    ''' </summary>
    Private Function GetLayout(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "layout: {"
        vCodigo = vCodigo & "padding: {top: 0, left: 0, right: 0, bottom: 0}"
        vCodigo = vCodigo & "},"

        Return vCodigo
    End Function

    ''' <summary>
    ''' Column 4 becomes the subtitle, aligned to the start, with 30 of padding below it to separate
    ''' it from the plot.
    ''' </summary>
    Private Function GetSubTitulo(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "subtitle: {"
        vCodigo = vCodigo & "display: true,"
        vCodigo = vCodigo & "align: 'start',"
        vCodigo = vCodigo & "text: '" & vArrayDados(vNumChart, 4).Replace("\", "\\").Replace("'", "\'") & "',"
        vCodigo = vCodigo & "padding: {top: 10, bottom: 30},"
        vCodigo = vCodigo & "},"

        Return vCodigo
    End Function
    ''' <summary>
    ''' Column 5 is inserted unquoted as the display value, so it must be JavaScript source such as
    ''' true or false.
    ''' </summary>
    Private Function GetLegenda(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "legend: {"
        vCodigo = vCodigo & "display: " & vArrayDados(vNumChart, 5) & ","
        vCodigo = vCodigo & "position: 'bottom',"
        vCodigo = vCodigo & "labels: {"
        vCodigo = vCodigo & "}"
        vCodigo = vCodigo & "},"

        Return vCodigo
    End Function
    ''' <summary>
    ''' Column 2 becomes the chart title, escaped for a single-quoted string like the other text
    ''' columns.
    ''' </summary>
    Private Function GetTitulo(vNumChart, vArrayDados)
        Dim vCodigo As String

        vCodigo = ""
        vCodigo = vCodigo & "title: {"
        vCodigo = vCodigo & "display: true,"
        vCodigo = vCodigo & "text: '" & vArrayDados(vNumChart, 2).Replace("\", "\\").Replace("'", "\'") & "',"
        vCodigo = vCodigo & "padding: {top: 0,bottom: 0},"
        vCodigo = vCodigo & "position: 'top',"
        vCodigo = vCodigo & "align: 'start',"
        vCodigo = vCodigo & "},"

        Return vCodigo
    End Function

End Class
