Option Strict Off
Option Explicit On

Imports System.Xml

Module mXML

    Public Class cXML

        ''' <summary>
        ''' Loads the file, selects the node matching the XPath vNomeFuncao and returns its first
        ''' child's text; any failure shows a message and ends the application.
        ''' </summary>
        Public Function LerSettingsXML(vNomeFuncao, vFicheiroXML) As String

            On Error GoTo trataerro

            Dim LeituraTag As String
            Dim Doc As New XmlDocument

            LeituraTag = ""
            Dim vFile As String = vFicheiroXML
            Doc.Load(vFile)

            LeituraTag = Doc.SelectSingleNode(vNomeFuncao).ChildNodes(0).InnerText

            On Error GoTo 0

SaiProc:
            LerSettingsXML = LeituraTag

            Exit Function

trataerro:
            MsgBox("Tag não existente: " & vNomeFuncao)
            End

        End Function

    End Class

End Module
