''' <summary>
''' Title macros. A title whose text is one of the macro names frmSelectMarco offers shows the
''' report's value for it instead; any other title text is shown as it is.
''' </summary>
Public Class MacroUtil
    Public Function SubstituteMacro(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpMacroText As String) As String
        With tmpReport
            Select Case UCase(Trim(tmpMacroText))
                Case "QUERYDSC"
                    Return Trim(.DataQuery.RowFilterStr)
                Case "QUERYFIELDDATADSC"
                    Return Trim(.DataQuery.QueryFieldDataRowFilterStr)
                Case "QUERYTEXTDSC"
                    Return Trim(.DataQuery.QueryTextRowFilterStr)
                Case "QUERYSTARTDATETIMEDSC"
                    Return DateTimeDsc(tmpReport, .DataQuery.QueryDateTimeStart, 6)
                Case "QUERYENDDATETIMEDSC"
                    Return DateTimeDsc(tmpReport, .DataQuery.QueryDateTimeEnd, 6)
                Case "REPORTDATETIME"
                    Return DateTimeDsc(tmpReport, .GenDateTime, 6)
                Case "REPORTDATE"
                    Return DateTimeDsc(tmpReport, .GenDateTime, 3)
                Case "REPORTTIME"
                    Return DateTimeDsc(tmpReport, .GenDateTime, 6, 4)
            End Select
        End With
        Return tmpMacroText
    End Function

    ''' <summary>
    ''' The date-time in the report's date order and year style; empty when it was never set (no
    ''' date query, or no report made yet).
    ''' </summary>
    Private Function DateTimeDsc(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpDateTime As Date, ByVal tmpEndItemIndex As Integer, Optional ByVal tmpStartItemIndex As Integer = 1) As String
        If tmpDateTime = Nothing Then Return Space(0)
        Return tmpReport.DateTimeDef.GetFormattedDateTime(tmpDateTime, tmpStartItemIndex, tmpEndItemIndex)
    End Function
End Class
