' Stand-in for SQL Server's OLE DB provider (see SqlServer.OleDb.vb): the data reader as the
' IDataReader that DataTable.Load reads (the programs pass ExecuteReader to it), over the rows
' still to read, i.e. its DataTableReader.
Imports System.Data

Namespace Global.System.Data.OleDb

    Partial Public Class OleDbDataReader
        Implements IDataReader

        Private mLeitor As DataTableReader

        Private ReadOnly Property L As IDataReader
            Get
                If mLeitor Is Nothing Then mLeitor = Restantes()
                Return mLeitor
            End Get
        End Property

        ' The rows still to read, in a table whose column types are those of their first values.
        Private Function Restantes() As DataTableReader
            Dim vTabela As New DataTable
            For i = 0 To mRes.Nomes.Count - 1
                ' Column types follow the first non-null value, so an all-null column is typed
                ' Object, where the real reader gives the column's declared type.
                Dim vTipo As Type = GetType(Object)
                For Each vLinha In mRes.Linhas
                    If vLinha(i) IsNot Nothing AndAlso Not IsDBNull(vLinha(i)) Then vTipo = vLinha(i).GetType() : Exit For
                Next
                vTabela.Columns.Add(mRes.Nomes(i), vTipo)
            Next
            For j = mLinha + 1 To mRes.Linhas.Count - 1
                vTabela.Rows.Add(mRes.Linhas(j))
            Next
            mLinha = mRes.Linhas.Count
            Return vTabela.CreateDataReader()
        End Function

        ''' <summary>
        ''' These members are private, so an OleDbDataReader variable reaches GetString, IsDBNull
        ''' and the like only through IDataReader, while the real class makes them public.
        ''' </summary>
        Private Function LRead() As Boolean Implements IDataReader.Read
            Return L.Read()
        End Function
        Private Function LNextResult() As Boolean Implements IDataReader.NextResult
            ' The table holds only the first result set with columns, so NextResult gives False,
            ' while the real reader moves on to the next set of a multi-statement command.
            Return L.NextResult()
        End Function
        Private Sub LClose() Implements IDataReader.Close
            L.Close()
            Close()
        End Sub
        Private Sub LDispose() Implements IDisposable.Dispose
            LClose()
        End Sub
        Private ReadOnly Property LDepth As Integer Implements IDataReader.Depth
            Get
                Return L.Depth
            End Get
        End Property
        Private ReadOnly Property LIsClosed As Boolean Implements IDataReader.IsClosed
            Get
                Return L.IsClosed
            End Get
        End Property
        Private ReadOnly Property LRecordsAffected As Integer Implements IDataReader.RecordsAffected
            Get
                Return L.RecordsAffected
            End Get
        End Property
        Private Function LGetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
            Return L.GetSchemaTable()
        End Function
        Private ReadOnly Property LFieldCount As Integer Implements IDataRecord.FieldCount
            Get
                Return L.FieldCount
            End Get
        End Property
        Private ReadOnly Property LItem(i As Integer) As Object Implements IDataRecord.Item
            Get
                Return L(i)
            End Get
        End Property
        Private ReadOnly Property LItem(name As String) As Object Implements IDataRecord.Item
            Get
                Return L(name)
            End Get
        End Property
        Private Function LGetBoolean(i As Integer) As Boolean Implements IDataRecord.GetBoolean
            Return L.GetBoolean(i)
        End Function
        Private Function LGetByte(i As Integer) As Byte Implements IDataRecord.GetByte
            Return L.GetByte(i)
        End Function
        Private Function LGetBytes(i As Integer, fieldOffset As Long, buffer() As Byte, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetBytes
            Return L.GetBytes(i, fieldOffset, buffer, bufferoffset, length)
        End Function
        Private Function LGetChar(i As Integer) As Char Implements IDataRecord.GetChar
            Return L.GetChar(i)
        End Function
        Private Function LGetChars(i As Integer, fieldoffset As Long, buffer() As Char, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetChars
            Return L.GetChars(i, fieldoffset, buffer, bufferoffset, length)
        End Function
        Private Function LGetData(i As Integer) As IDataReader Implements IDataRecord.GetData
            Return L.GetData(i)
        End Function
        Private Function LGetDataTypeName(i As Integer) As String Implements IDataRecord.GetDataTypeName
            ' This gives the .NET type name, such as Int32, while the real OLE DB reader gives the
            ' provider's name, such as DBTYPE_I4.
            Return L.GetDataTypeName(i)
        End Function
        Private Function LGetDateTime(i As Integer) As Date Implements IDataRecord.GetDateTime
            Return L.GetDateTime(i)
        End Function
        Private Function LGetDecimal(i As Integer) As Decimal Implements IDataRecord.GetDecimal
            Return L.GetDecimal(i)
        End Function
        Private Function LGetDouble(i As Integer) As Double Implements IDataRecord.GetDouble
            Return L.GetDouble(i)
        End Function
        Private Function LGetFieldType(i As Integer) As Type Implements IDataRecord.GetFieldType
            Return L.GetFieldType(i)
        End Function
        Private Function LGetFloat(i As Integer) As Single Implements IDataRecord.GetFloat
            Return L.GetFloat(i)
        End Function
        Private Function LGetGuid(i As Integer) As Guid Implements IDataRecord.GetGuid
            Return L.GetGuid(i)
        End Function
        Private Function LGetInt16(i As Integer) As Short Implements IDataRecord.GetInt16
            Return L.GetInt16(i)
        End Function
        Private Function LGetInt32(i As Integer) As Integer Implements IDataRecord.GetInt32
            Return L.GetInt32(i)
        End Function
        Private Function LGetInt64(i As Integer) As Long Implements IDataRecord.GetInt64
            Return L.GetInt64(i)
        End Function
        Private Function LGetName(i As Integer) As String Implements IDataRecord.GetName
            Return L.GetName(i)
        End Function
        Private Function LGetOrdinal(name As String) As Integer Implements IDataRecord.GetOrdinal
            Return L.GetOrdinal(name)
        End Function
        Private Function LGetString(i As Integer) As String Implements IDataRecord.GetString
            Return L.GetString(i)
        End Function
        Private Function LGetValue(i As Integer) As Object Implements IDataRecord.GetValue
            Return L.GetValue(i)
        End Function
        Private Function LGetValues(values() As Object) As Integer Implements IDataRecord.GetValues
            Return L.GetValues(values)
        End Function
        Private Function LIsDBNull(i As Integer) As Boolean Implements IDataRecord.IsDBNull
            Return L.IsDBNull(i)
        End Function

    End Class

End Namespace
