Imports System.Data.OleDb
Module DBReportRuntimeUtil

  ''' <summary>
  ''' Returns False when the table cannot be read or no row matches. The first match jumps to
  ''' FuncExit, so the connection is closed and disposed on both the found and the not-found paths.
  ''' </summary>
  Public Function IsGroupNameExistInRpl(ByVal tmpRplFilePath As String, ByVal tmpGroupName As String) As Boolean
    Dim bIsGroupNameExistInRpl As Boolean
    Dim tmpConn As New OleDbConnection
    Dim tmpGroupsDataTable As New DataTable

    bIsGroupNameExistInRpl = False

    tmpConn = OpenMDBOleDbConnection(tmpRplFilePath, "", "")

    Dim tmpRowCount As Integer

    Dim tmpGroup As String
    Dim tmpGroupsDataRow As DataRow

    Dim tmpSqlStmt As String

    Dim tmpGroupsDataAdapter As OleDbDataAdapter
    Dim tmpGroupsCommandBuilder As OleDbCommandBuilder

    'Get From GroupsTable
    tmpSqlStmt = Space(0)
    tmpSqlStmt = "Select * From [Groups]"
    tmpGroupsDataTable = OpenMDBOleDbDataTable(tmpConn, "TEXT", tmpSqlStmt, tmpGroupsDataAdapter, tmpGroupsCommandBuilder)

    'Add Table Rows
    If Not tmpGroupsDataTable Is Nothing Then
      For Each tmpGroupsDataRow In tmpGroupsDataTable.Rows
        tmpGroup = tmpGroupsDataRow.Item("GroupName")
        ' Uses the plain = string comparison against each row's GroupName, stopping at the first
        ' equal value.
        If tmpGroupName = tmpGroup Then
          bIsGroupNameExistInRpl = True
          GoTo FuncExit
        End If
      Next
    End If

FuncExit:
    If Not tmpConn Is Nothing Then
      tmpConn.Close()
      tmpConn.Dispose()
    End If
    IsGroupNameExistInRpl = bIsGroupNameExistInRpl
  End Function

End Module
