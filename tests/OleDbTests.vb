Imports DBReport

Public Class OleDbTests

    ' An empty settings database with its Groups table, made through the helper itself.
    Private Function NewRpl(ByVal tmpName As String) As Object
        Dim tmpPath As String = Path.Combine(Path.GetTempPath(), tmpName & ".rpl")
        File.WriteAllBytes(tmpPath, New Byte() {})
        Dim tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", "")
        OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Groups] ([Seq] INT, [GroupName] TEXT, [GroupDsc] TEXT)", Nothing, Nothing)
        Return tmpConn
    End Function

    <Fact>
    Public Sub OpenMDBOleDbDataTableReadsRowsAndAddsOneThroughTheReturnedAdapter()
        Dim tmpConn = NewRpl("OleDbTestsAdd")
        Dim tmpAdapter = Nothing
        Dim tmpTable As DataTable

        ' 001 writes Access SQL with doubled quotes and takes one row back as a successful INSERT.
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "INSERT INTO [Groups] ([Seq], [GroupName], [GroupDsc]) VALUES(0,""A """"1"""""",""x"")", Nothing, Nothing)
        Assert.Equal(1, tmpTable.Rows.Count)
        ' 003 reads the table by name and adds through the adapter it gets back.
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TableName", "GROUPS", tmpAdapter)
        Assert.Equal("A ""1""", tmpTable.Rows(0)("GroupName"))
        tmpTable.Rows.Add(1, "B", "y")
        tmpAdapter.Update(tmpTable)

        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "Select * From [Groups] Order By Seq", Nothing, Nothing)
        Assert.Equal(2, tmpTable.Rows.Count)
        Assert.Equal("B", tmpTable.Rows(1)("GroupName"))
    End Sub

    <Fact>
    Public Sub OpenMDBOleDbDataTableGivesNothingAndTheErrorTextForBadSql()
        Dim tmpConn = NewRpl("OleDbTestsBad")

        Assert.Null(OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "Select * From [NoSuchTable]", Nothing, Nothing))
        Assert.Contains("NoSuchTable", OleDBDNetUtil.OleDbDNetUtilErrMsg)
        OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "Select * From [Groups]", Nothing, Nothing)
        Assert.Equal("", OleDBDNetUtil.OleDbDNetUtilErrMsg)
    End Sub

End Class
