' Stand-in for the Edge WebView2 browser control (Microsoft.Web.WebView2.WinForms), a page
' renderer that can't be had here. Plain: it shows the address it is given; the page at that
' address (HC.html with hc.js beside it) opens in any browser.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly vEndereco As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
        Private vSource As Uri

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property ZoomFactor As Double = 1.0

        Public Sub New()
            Controls.Add(vEndereco)
        End Sub

        Public Property DefaultBackgroundColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property Source As Uri
            Get
                Return vSource
            End Get
            Set(value As Uri)
                vSource = value
                vEndereco.Text = If(value Is Nothing, "", value.ToString)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
