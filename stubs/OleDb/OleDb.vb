' STAND-IN for System.Data.OleDb (OLE DB / Jet), which Mono does not implement. build/Programs.props compiles this
' file into each program when the OS is not Windows; the compiler then takes these types over System.Data's.
' It declares just the classes and members the programs call and hands the work on to Mono.Data.Sqlite:
' the file that a connection string names (Data Source, or DBQ for Excel, or Server for SQL Server) is a
' SQLite database, which must exist. Access SQL that SQLite refuses is rewritten before it runs:
' "DELETE * FROM" and #...# date literals (dates are kept as ISO text, yyyy-MM-dd HH:mm:ss).
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend mConn As New Mono.Data.Sqlite.SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Dim tmpOleDb As New Common.DbConnectionStringBuilder
            Dim tmpSqlite As New Common.DbConnectionStringBuilder
            Dim tmpFile As String = ""

            tmpOleDb.ConnectionString = connectionString
            For Each tmpKey As String In New String() {"Data Source", "DBQ", "Server"}
                If tmpFile = "" AndAlso tmpOleDb.ContainsKey(tmpKey) Then tmpFile = CStr(tmpOleDb(tmpKey)).Trim()
            Next
            tmpSqlite("Data Source") = tmpFile.Replace("\", "/")
            tmpSqlite("FailIfMissing") = "True"
            mConn.ConnectionString = tmpSqlite.ConnectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return mConn.State
            End Get
        End Property

        Public Sub Open()
            mConn.Open()
        End Sub

        Public Sub Close()
            mConn.Close()
        End Sub

        Public Sub Dispose()
            mConn.Dispose()
        End Sub

        ''' <summary>
        ''' Tables (TABLE_NAME, TABLE_TYPE; restrictions: table name, type) and Columns (TABLE_NAME, COLUMN_NAME,
        ''' ORDINAL_POSITION, DATA_TYPE as an OLE DB type number; restriction: table name).
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim tmpResult As New DataTable
            Dim tmpMaster As New DataTable
            Dim tmpName As String
            Dim tmpType As String
            Dim tmpRestriction(3) As Object

            If restrictions IsNot Nothing Then Array.Copy(restrictions, tmpRestriction, Math.Min(restrictions.Length, 4))
            If schema = OleDbSchemaGuid.Tables Then
                tmpResult.Columns.Add("TABLE_NAME")
                tmpResult.Columns.Add("TABLE_TYPE")
            Else
                tmpResult.Columns.Add("TABLE_NAME")
                tmpResult.Columns.Add("COLUMN_NAME")
                tmpResult.Columns.Add("ORDINAL_POSITION", GetType(Integer))
                tmpResult.Columns.Add("DATA_TYPE", GetType(Integer))
            End If

            Dim tmpAdapter As New Mono.Data.Sqlite.SqliteDataAdapter("SELECT name, type FROM sqlite_master WHERE type IN ('table','view') ORDER BY name", mConn)
            tmpAdapter.Fill(tmpMaster)
            For Each tmpRow As DataRow In tmpMaster.Rows
                tmpName = tmpRow("name")
                tmpType = IIf(tmpRow("type") = "view", "VIEW", IIf(tmpName.StartsWith("sqlite_"), "SYSTEM TABLE", "TABLE"))
                If tmpRestriction(2) IsNot Nothing AndAlso String.Compare(tmpName, tmpRestriction(2), True) <> 0 Then Continue For
                If schema = OleDbSchemaGuid.Tables Then
                    If tmpRestriction(3) Is Nothing OrElse tmpRestriction(3) = tmpType Then tmpResult.Rows.Add(tmpName, tmpType)
                Else
                    Using tmpReader As Common.DbDataReader = New Mono.Data.Sqlite.SqliteCommand("SELECT * FROM [" & tmpName & "] LIMIT 0", mConn).ExecuteReader()
                        For i As Integer = 0 To tmpReader.FieldCount - 1
                            tmpResult.Rows.Add(tmpName, tmpReader.GetName(i), i + 1, OleDbTypeNumber(tmpReader.GetFieldType(i)))
                        Next
                    End Using
                End If
            Next
            Return tmpResult
        End Function

        ' The OLE DB type numbers (DBTYPE_*) that the column's .NET type stands for.
        Private Shared Function OleDbTypeNumber(ByVal tmpType As Type) As Integer
            Select Case Type.GetTypeCode(tmpType)
                Case TypeCode.Int16 : Return 2
                Case TypeCode.Int32 : Return 3
                Case TypeCode.Single : Return 4
                Case TypeCode.Double : Return 5
                Case TypeCode.DateTime : Return 7
                Case TypeCode.Boolean : Return 11
                Case TypeCode.Byte : Return 17
                Case TypeCode.Int64 : Return 20
                Case TypeCode.String : Return 130
                Case TypeCode.Decimal : Return 131
                Case Else : Return 128
            End Select
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbCommand
        Friend mCmd As New Mono.Data.Sqlite.SqliteCommand

        Public Sub New(ByVal cmdText As String)
            mCmd.CommandText = AccessToSqlite(cmdText)
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.New(cmdText)
            If connection IsNot Nothing Then mCmd.Connection = connection.mConn
        End Sub

        ''' <summary>Values for the command's ? marks, in their order.</summary>
        Public ReadOnly Property Parameters As New OleDbParameterCollection(Me)

        Public Function ExecuteScalar() As Object
            Return mCmd.ExecuteScalar()
        End Function

        ''' <summary>System.Data.OleDb gives an OleDbDataReader here; this gives Mono.Data.Sqlite's reader.</summary>
        Public Function ExecuteReader() As Common.DbDataReader
            Return mCmd.ExecuteReader()
        End Function

        ' DELETE * FROM becomes DELETE FROM; #date# becomes 'yyyy-MM-dd HH:mm:ss'. Text in quotes or brackets is kept.
        Private Shared Function AccessToSqlite(ByVal sql As String) As String
            sql = Text.RegularExpressions.Regex.Replace(sql, "^(\s*DELETE)\s+\*(\s+FROM\b)", "$1$2", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return Text.RegularExpressions.Regex.Replace(sql, "'[^']*'|""[^""]*""|\[[^\]]*\]|#([^#]*)#",
                Function(m As Text.RegularExpressions.Match) As String
                    Dim tmpDate As Date
                    If m.Groups(1).Success AndAlso Date.TryParse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, tmpDate) Then
                        Return "'" & tmpDate.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                    End If
                    Return m.Value
                End Function)
        End Function
    End Class

    Public Class OleDbParameter
        Friend mParameter As New Mono.Data.Sqlite.SqliteParameter

        Public Sub New(ByVal name As String, ByVal value As Object)
            mParameter.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private mCommand As OleDbCommand

        Friend Sub New(ByVal command As OleDbCommand)
            mCommand = command
        End Sub

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            mCommand.mCmd.Parameters.Add(value.mParameter)
            Return value
        End Function
    End Class

    Public Class OleDbDataAdapter
        Friend mAdapter As New Mono.Data.Sqlite.SqliteDataAdapter
        Private mSelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            mSelectCommand = New OleDbCommand(selectCommandText, selectConnection)
            mAdapter.SelectCommand = mSelectCommand.mCmd
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            mSelectCommand = selectCommand
            mAdapter.SelectCommand = mSelectCommand.mCmd
        End Sub

        Public ReadOnly Property SelectCommand As OleDbCommand
            Get
                Return mSelectCommand
            End Get
        End Property

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return mAdapter.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return mAdapter.Update(dataTable)
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Private mBuilder As Mono.Data.Sqlite.SqliteCommandBuilder

        Public Sub New()
        End Sub

        ''' <summary>Gives the adapter its INSERT, UPDATE and DELETE commands, built from its SELECT.</summary>
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            mBuilder = New Mono.Data.Sqlite.SqliteCommandBuilder(adapter.mAdapter)
        End Sub
    End Class

End Namespace
