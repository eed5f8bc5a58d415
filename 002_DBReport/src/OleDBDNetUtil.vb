''' <summary>
''' OLE DB helpers: open a connection or an Access (.mdb/.rpl) file, run SQL or read a table into a DataTable,
''' list tables and columns. Failures return Nothing (or False) and leave the message in OleDbDNetUtilErrMsg,
''' which is "" after a success.
''' </summary>
Public Class OleDBDNetUtil
    Public Shared OleDbDNetUtilErrMsg As String = ""

    Public Shared Function OpenMDBOleDbConnection(ByVal tmpMdbFilePath As String, ByVal tmpUserID As String, ByVal tmpPassword As String) As OleDb.OleDbConnection
        ' Jet's default user is Admin with an empty password.
        Return OpenOleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tmpMdbFilePath & ";User ID=" & IIf(tmpUserID = "", "Admin", tmpUserID) & ";Password=" & tmpPassword & ";")
    End Function

    Public Shared Function OpenOleDbConnection(ByVal tmpConnectString As String) As OleDb.OleDbConnection
        Dim tmpConn As OleDb.OleDbConnection

        Try
            tmpConn = New OleDb.OleDbConnection(tmpConnectString)
            tmpConn.Open()
        Catch ex As Exception
            OleDbDNetUtilErrMsg = ex.Message
            Return Nothing
        End Try
        OleDbDNetUtilErrMsg = ""
        Return tmpConn
    End Function

    ''' <summary>
    ''' tmpCommandType "TEXT" runs tmpCommandText as SQL; "TableName" reads the whole table it names. The adapter
    ''' comes back with a command builder attached, so the caller can Update the table. A statement that gives no
    ''' columns (INSERT, DELETE) gives one row, RecordsAffected.
    ''' </summary>
    Public Shared Function OpenMDBOleDbDataTable(ByVal tmpConn As OleDb.OleDbConnection, ByVal tmpCommandType As String, ByVal tmpCommandText As String, ByRef tmpDataAdapter As OleDb.OleDbDataAdapter, Optional ByRef tmpCommandBuilder As OleDb.OleDbCommandBuilder = Nothing) As DataTable
        Dim tmpDataTable As New DataTable
        Dim tmpSQL As String = tmpCommandText

        If UCase(tmpCommandType) = "TABLENAME" Then tmpSQL = "SELECT * FROM [" & tmpCommandText & "]"
        Try
            tmpDataAdapter = New OleDb.OleDbDataAdapter(tmpSQL, tmpConn)
            tmpCommandBuilder = New OleDb.OleDbCommandBuilder(tmpDataAdapter)
            Using tmpReader As IDataReader = tmpDataAdapter.SelectCommand.ExecuteReader()
                If tmpReader.FieldCount = 0 Then
                    tmpDataTable.Columns.Add("RecordsAffected", GetType(Integer))
                    tmpDataTable.Rows.Add(tmpReader.RecordsAffected)
                Else
                    Call New ReaderDataAdapter().FillFromReader(tmpDataTable, tmpReader)
                End If
            End Using
        Catch ex As Exception
            OleDbDNetUtilErrMsg = ex.Message
            Return Nothing
        End Try
        OleDbDNetUtilErrMsg = ""
        Return tmpDataTable
    End Function

    Public Shared Function IsOleDbTableExist(ByVal tmpConn As OleDb.OleDbConnection, ByVal tmpTableName As String) As Boolean
        Try
            IsOleDbTableExist = tmpConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tmpTableName, Nothing}).Rows.Count > 0
        Catch ex As Exception
            OleDbDNetUtilErrMsg = ex.Message
            Return False
        End Try
        OleDbDNetUtilErrMsg = ""
    End Function

    ''' <summary>
    ''' Names of the tables; with tmpIsTableOnly False, views and system tables too.
    ''' </summary>
    Public Shared Function GetOleDbTableNames(ByVal tmpConn As OleDb.OleDbConnection, ByVal tmpIsTableOnly As Boolean) As String()
        Dim tmpTable As DataTable
        Dim tmpNames() As String
        Dim i As Integer

        Try
            tmpTable = tmpConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, IIf(tmpIsTableOnly, "TABLE", Nothing)})
        Catch ex As Exception
            OleDbDNetUtilErrMsg = ex.Message
            Return Nothing
        End Try
        ReDim tmpNames(tmpTable.Rows.Count - 1)
        For i = 0 To tmpTable.Rows.Count - 1
            tmpNames(i) = tmpTable.Rows(i)("TABLE_NAME")
        Next
        OleDbDNetUtilErrMsg = ""
        Return tmpNames
    End Function

    ''' <summary>
    ''' The OLE DB Columns rowset of one table: a row per column with Column_Name and Data_Type (the OLE DB type
    ''' number: 2 to 5 numbers, 7 and 135 dates, 130 text...).
    ''' </summary>
    Public Shared Function GetOleDbTableSchema(ByVal tmpConn As OleDb.OleDbConnection, ByVal tmpTableName As String) As DataTable
        Try
            GetOleDbTableSchema = tmpConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tmpTableName, Nothing})
        Catch ex As Exception
            OleDbDNetUtilErrMsg = ex.Message
            Return Nothing
        End Try
        OleDbDNetUtilErrMsg = ""
    End Function

    ' Fills a table from an open reader the way an adapter's Fill does (DataTable.Load would also add the
    ' source's keys and NOT NULL rules to the table).
    Private Class ReaderDataAdapter
        Inherits Common.DataAdapter

        Public Function FillFromReader(ByVal tmpDataTable As DataTable, ByVal tmpReader As IDataReader) As Integer
            Return Fill(tmpDataTable, tmpReader)
        End Function
    End Class
End Class
