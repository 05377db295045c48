''' <summary>
''' Shows a report in crViewer; the callers set the report and the viewer's options.
''' </summary>
Public Class FrmPrint

End Class
