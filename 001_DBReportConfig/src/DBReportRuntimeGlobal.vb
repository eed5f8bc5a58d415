''' <summary>
''' Shared settings for the whole tool, with one copy per application that every form reads and
''' changes.
''' </summary>
Friend Class DBReportRuntimeGlobal
    '--------------------------------------------------------------------------------
    ' Database info
    '--------------------------------------------------------------------------------
    Public Shared gDBReportConfig As DBReportConfigClassUtil.DBReportConfig = _
                                     New DBReportConfigClassUtil.DBReportConfig()

    ''' <summary>
    ''' Stays Nothing until it is filled; GetDataBaseInfo loops over it, so it must be assigned
    ''' first.
    ''' </summary>
    Public Shared gDataBaseInfo() As DBUtil.DataBaseInfo

    Public Shared gExportToCSVSettings As ExportCSVUtil.CSVSettings = New ExportCSVUtil.CSVSettings()
    Public Shared gCurDBReportGroup As DBReportConfigClassUtil.DBReportGroup = New DBReportConfigClassUtil.DBReportGroup()

    Public Shared gDBReportInfo As DBReportInfoUtil.DBReportInfo = New DBReportInfoUtil.DBReportInfo()

    ''' <summary>DBReportConfigReportInfo.DateTimeQueryMode: 0 none, 1 from/to, 2 picked from a list.</summary>
    Public Enum DateTimeQueryModeDef
        QueryNothing = 0
        FromTo = 1
        SelectionList = 2
    End Enum
    '--------------------------------------------------------------------------------
    ' Function :   GetDataBaseInfo
    '--------------------------------------------------------------------------------
    ' Subroutine Arguments 
    '   Sr.No.  Argument            Type    Description
    '   1.      tmpdbDBType         String  DBType Name corresponding to which DataBaseInfo object needs to be found.
    ' Return type and Description 
    '   Return Type Name    DataBaseInfo
    '   Description             DataBaseInfo object with the required DBType name.
    ' Description
    '   This function will return the required DataBaseInfo object
    '--------------------------------------------------------------------------------   
    ' Inputs:       DBType Name
    ' Returns:      DataBaseInfo Object 
    '--------------------------------------------------------------------------------
    Public Shared Function GetDataBaseInfo(ByVal tmpdbDBType As String) As DBUtil.DataBaseInfo
        Dim tmpfoundDB As DBUtil.DataBaseInfo = _
            New DBUtil.DataBaseInfo()
        For Each tmpfoundDB In gDataBaseInfo
            ' The first entry whose type name matches is returned, so with duplicates the earlier
            ' one wins.
            If tmpfoundDB.dbDBType = tmpdbDBType Then
                Return tmpfoundDB
            End If
        Next
        ' After the loop the variable still holds the last entry, so it is cleared to return
        ' Nothing when nothing matched.
        tmpfoundDB = Nothing
        Return tmpfoundDB
    End Function

End Class
