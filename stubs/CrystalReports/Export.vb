' Stand-in for the Crystal Reports engine's export (ReportDocument.ExportToDisk), part of the
' renderer that can't be had here (see Engine.vb). Plain: the report's text lines (GetLinhas) as
' a PDF of A4 pages in Courier, the file a sales document is e-mailed as.
Imports System.IO

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Partial Public Class ReportDocument

        ''' <summary>
        ''' formatType is ignored: this stub always writes a PDF of GetLinhas cut to 95 characters,
        ''' whereas Crystal Reports writes the format asked for, laid out as the report's design.
        ''' </summary>
        Public Sub ExportToDisk(ByVal formatType As [Shared].ExportFormatType, ByVal fileName As String)
            Dim vLinhas As List(Of String) = GetLinhas(95)
            Dim vCodificacao As Text.Encoding = Text.Encoding.GetEncoding(1252)
            Dim vObjetos As New List(Of String) From {"<</Type/Catalog/Pages 2 0 R>>", "", "<</Type/Font/Subtype/Type1/BaseFont/Courier/Encoding/WinAnsiEncoding>>"}
            Dim vPaginas As New List(Of String)
            For vInicio As Integer = 0 To Math.Max(vLinhas.Count - 1, 0) Step 68
                Dim vTexto As String = "BT /F1 9 Tf 11 TL 40 810 Td " & String.Join(" ", vLinhas.Skip(vInicio).Take(68).Select(Function(l) "(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")) & " ET"
                vObjetos.Add("<</Length " & vCodificacao.GetByteCount(vTexto) & ">>stream" & vbLf & vTexto & vbLf & "endstream")
                vObjetos.Add("<</Type/Page/Parent 2 0 R/MediaBox[0 0 595 842]/Resources<</Font<</F1 3 0 R>>>>/Contents " & vObjetos.Count & " 0 R>>")
                vPaginas.Add(vObjetos.Count & " 0 R")
            Next
            vObjetos(1) = "<</Type/Pages/Kids[" & String.Join(" ", vPaginas) & "]/Count " & vPaginas.Count & ">>"

            Using vFicheiro As New FileStream(fileName, FileMode.Create)
                Dim vEscrever = Sub(s As String)
                                    Dim vBytes As Byte() = vCodificacao.GetBytes(s)
                                    vFicheiro.Write(vBytes, 0, vBytes.Length)
                                End Sub
                Dim vPosicoes As New List(Of Long)
                vEscrever("%PDF-1.4" & vbLf)
                For i As Integer = 0 To vObjetos.Count - 1
                    vPosicoes.Add(vFicheiro.Position)
                    vEscrever((i + 1) & " 0 obj" & vbLf & vObjetos(i) & vbLf & "endobj" & vbLf)
                Next
                Dim vXref As Long = vFicheiro.Position
                vEscrever("xref" & vbLf & "0 " & (vObjetos.Count + 1) & vbLf & "0000000000 65535 f " & vbLf & String.Concat(vPosicoes.Select(Function(p) p.ToString("0000000000") & " 00000 n " & vbLf)))
                vEscrever("trailer" & vbLf & "<</Size " & (vObjetos.Count + 1) & "/Root 1 0 R>>" & vbLf & "startxref" & vbLf & vXref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

    End Class

End Namespace

Namespace Global.CrystalDecisions.Shared

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

End Namespace
