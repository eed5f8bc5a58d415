' Holds the shared runtime state that the other modules read and replace: database type
' descriptions, CSV export settings, the loaded report configuration, the current group and the
' report info. It also looks up one database description by its type string.
Imports DBReport.DBUtil
Imports DBReport.ExportCSVUtil
Imports DBReport.DBReportConfigClassUtil
Imports DBReport.DBReportInfoUtil

Class DBReportRuntimeGlobal

  Public Shared gDataBaseInfo() As DataBaseInfo

  Public Shared gExportToCSVSettings As New CSVSettings

  Public Shared gDBReportConfig As New DBReportConfig
  Public Shared gCurDBReportGroup As New DBReportGroup
  Public Shared gDBReportInfo As New DBReportInfo

  ''' <summary>
  ''' Walks gDataBaseInfo in order and returns the first entry whose dbDBType equals the given
  ''' string, or Nothing when no entry matches.
  ''' </summary>
  Public Shared Function GetDataBaseInfo(ByVal tmpdbDBType As String) As DataBaseInfo
    Dim iCount As Integer
    Dim oDataBaseInfo As DataBaseInfo
    oDataBaseInfo = New DataBaseInfo
    For Each oDataBaseInfo In gDataBaseInfo
      If oDataBaseInfo.dbDBType = tmpdbDBType Then
        Return oDataBaseInfo
      End If
    Next oDataBaseInfo
    oDataBaseInfo = Nothing
    Return oDataBaseInfo
  End Function

End Class
