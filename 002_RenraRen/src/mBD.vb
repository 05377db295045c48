''' <summary>
''' Holds process-wide OLE DB connection and login settings in shared fields.
''' </summary>
Module mBD

    Public Class BaseDados

        Public Shared SQLconexao As OleDb.OleDbConnection
        Public Shared SQLinstancia As String
        Public Shared SQLuser As String
        Public Shared SQLpwd As String
        Public Shared NomeBD As String

    End Class
End Module
