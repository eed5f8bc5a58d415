' Lets the user switch between reports and build a date/time range from the report's data, then
' run the report over that range. The report-selection handler records the current grid column
' widths, stores the new report index in gDBReportInfo, and clears the data and chart forms so
' nothing from the previous report stays visible. ClickQueryDateTimeA depends on that stored
' index: it reads the selected report's connection, source and key date/time field. It fetches the
' earliest and latest records and turns one or both into a from/to range using the report's
' from-to style. It then asks the user to confirm before QueryReport runs.
Option Strict Off
Option Explicit On

Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the active report. gDBReportInfo.CurReportIndex is the shared state that
    ''' ClickQueryDateTimeA and the other query code read to find the current report.
    ''' </summary>
    Private Sub cmbSelectReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSelectReport.SelectedIndexChanged
        '------------------------------------------------------------------------------
        '在 cmbGroup_SelectedIndexChanged 中，我们已经将 gDBReportInfo.CurGroupIndex
        '设置为 cmbGroup.SelectedIndex
        '
        '现在，将 gDBReportInfo.CurReportIndex 设置为 cmbSelectReport.SelectedIndex
        '------------------------------------------------------------------------------

        If Not mbLoadFormObjOK Then
            ' mbLoadFormObjOK is False while the form's controls are still being filled, so
            ' selection changes made during loading are ignored here.
            Exit Sub
        End If

        ' Work is done only when the index really changes. Picking the already-selected report
        ' again keeps the shown data and does not record widths.
        If gDBReportInfo.CurReportIndex <> cmbSelectReport.SelectedIndex Then
            '------------------------------------------------------------------------------
            '记录上一次查询的 DataGridColumn 宽度

            If gCurDBReportGroup.GroupName = mLastGroupName Then

                ' The widths are recorded before anything is cleared, so they come from the grid
                ' still showing the previous report. This happens only when
                ' gCurDBReportGroup.GroupName equals mLastGroupName, meaning the current group is
                ' the one last queried.
                With mfrmReportData
                    .LogDataGridColumnWidth2Registry()
                End With
            End If
            '------------------------------------------------------------------------------

            Dim tmpCurReport As DBReportInfoUtil.DBReportInfoReport

            ''设置 gDBReportInfo.CurReportIndex
            gDBReportInfo.CurReportIndex = cmbSelectReport.SelectedIndex
            tmpCurReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            '清除
            With mfrmReportData
                ' The data form is emptied so rows from the previous report never appear under the
                ' new one.
                .ClearFormObj()
            End With
            With mfrmChartReport
                ' The chart form's load flag is set to False before it is cleared, so it counts as
                ' not loaded both during and after the clearing.
                .mbLoadFormObjOK = False
                .ClearFormObj()
            End With

            ' Resets the query tool strip for a report that has not been queried yet. After this
            ' step, print and export are switched off, since the cleared forms hold nothing to
            ' print or export.
            mkToolStripQuery(False, False, "")
            '打印预览和打印按钮处于不可用状态
            mnuFilePrintPreview.Enabled = False
            mnuFilePrint.Enabled = False
            btnPrinter.Enabled = False
            '导出CSV按钮处于不可用状态
            mnuFileExportCSV.Enabled = False
            mnuFileExportXML.Enabled = False

            tmpCurReport = Nothing
        End If
    End Sub

    '根据 mthEdit_btnDateTimeA_Click 的 Tag 部分生成 QueryDateTimeDef
    Public Sub ClickQueryDateTimeA(ByVal tmpTagString As String)
        '--------------------------------------------------------------------
        '根据 The FirstRecord DateTime  打开相应的 Query
        Dim queryCn As OleDb.OleDbConnection
        ' Builds a from/to query range from the data itself and offers to run it. The tag is
        ' matched without regard to case: "FIRST" takes the period holding the earliest record,
        ' "LAST" takes the period holding the latest record, and "ALL" runs from the earliest
        ' record to one period past the latest. Any other tag matches no case, so no range is
        ' built.
        Dim tmpDateEnd As Date
        Dim tmpDateTimeFieldName As String

        Dim tmpDBReportConfigClass As New DBReportConfigClassUtil
        Dim tmpDBReportSettingUtil As New DBReportSettingUtil

        Dim tmpFirstRecordStr As String
        Dim tmpFirstRecordSet As DataTable
        Dim tmpFirstQueryDateTimeDef As QueryUtil.clsQueryDateTimeDef = Nothing
        Dim tmpNoFieldNameDelimiter As Boolean

        Dim tmpFirstDateTimeStr As String
        Dim tmpEndDateTimeStr As String

        Dim tmpString As String
        Dim tmpMsgResult As MsgBoxResult
        Dim tmpCurReport As DBReportInfoUtil.DBReportInfoReport

        Dim tmpTagStr As String

        Dim tmpLastRecordDateTime As Date
        Dim tmpLastRecordStr As String
        Dim tmpLastQueryDateTimeDef As QueryUtil.clsQueryDateTimeDef = Nothing
        Dim tmpLastRecordSet As DataTable

		' Set from the settings check below. When it is True, no query is attempted.
		Dim tmpIsSettingsError As Boolean	'If True then Settings ERROR

        tmpTagStr = tmpTagString

        '------------------------------------------------------------
        'Check Current Settings
        'If Settings Error then Exist Sub
        With tmpDBReportSettingUtil
            ' Validates the currently selected report's configuration before any database work
            ' starts.
            tmpIsSettingsError = .IsReportSettingsError(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex), True, "")
        End With
        ' This exit comes before the wait cursor is set, so this path has no cursor to restore.
        If tmpIsSettingsError Then Exit Sub
        '-------------------------------------------------------------
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        tmpCurReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
        With tmpCurReport

            ' A connection that is not open is replaced with a fresh one from CreateDataConn and
            ' stored back on the report, so later calls reuse it.
            If .RawDataConn.State <> ConnectionState.Open Then
                .RawDataConn = .CreateDataConn
            End If

            queryCn = .RawDataConn
            ' The key date/time field does two jobs: it orders both queries, and it is the column
            ' read from row 0 of each result.
            tmpDateTimeFieldName = .DateTimeDef.KeyDateTimeFieldName
            tmpNoFieldNameDelimiter = .DataSource.IsNoFieldNameDelimiter

            ' Square brackets quote names in the SQL. When the table-delimiter flag is set,
            ' SelectFromStr is used exactly as written. Otherwise it is wrapped in brackets. The
            ' field-name flag works the same way for the ORDER BY field.
            If .DataSource.IsNoTableNameDelimiter Then
                ' Ascending order on the key field puts the earliest record in row 0.
                tmpFirstRecordStr = "Select * From " & .DataSource.SelectFromStr _
                      & " ORDER BY " _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "[") _
                      & tmpDateTimeFieldName _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "]")
                ' The same query with DESC puts the latest record in row 0.
                tmpLastRecordStr = "Select * From " & .DataSource.SelectFromStr _
                      & " ORDER BY " _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "[") _
                      & tmpDateTimeFieldName _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "]") _
                      & " DESC"
            Else
                ' Same pair of queries as above, except the source name is wrapped in brackets.
                tmpFirstRecordStr = "Select * From " & "[" & .DataSource.SelectFromStr & "]" _
                      & " ORDER BY " _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "[") _
                      & tmpDateTimeFieldName _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "]")
                tmpLastRecordStr = "Select * From " & "[" & .DataSource.SelectFromStr & "]" _
                      & " ORDER BY " _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "[") _
                      & tmpDateTimeFieldName _
                      & IIf(tmpNoFieldNameDelimiter, Space(0), "]") _
                      & " DESC"
            End If


            ' Both result sets are fetched whatever the tag is, although "FIRST" reads only this
            ' one and "LAST" reads only the descending one. A Nothing result is checked separately
            ' in each branch.
            tmpFirstRecordSet = OleDbDNetUtil.OpenMDBOleDbDataTable(queryCn, _
                                 "TEXT", _
                                 tmpFirstRecordStr, Nothing, Nothing)


            tmpLastRecordSet = OleDbDNetUtil.OpenMDBOleDbDataTable(queryCn, _
                                  "TEXT", _
                                  tmpLastRecordStr, Nothing, Nothing)

            ' Every early exit below puts the cursor back to Default first, because the wait
            ' cursor is already showing at this point.
            Select Case UCase(tmpTagStr)
                Case Is = "FIRST"
                    ' A failed fetch returns Nothing. With no earliest record there is nothing to
                    ' anchor the range, so the method stops quietly.
                    If tmpFirstRecordSet Is Nothing Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    If tmpFirstRecordSet.Rows.Count > 0 Then
                        ' Item returns Object. With Option Strict Off it is converted implicitly
                        ' to Date, so the key column must hold a value that can become a Date.
                        tmpDateEnd = tmpFirstRecordSet.Rows(0).Item(tmpDateTimeFieldName)
                        tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    ' This default object is used only if the style below matches none of the
                    ' cases. A known style replaces it with a computed value.
                    tmpLastQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
                    ' The style string is upper-cased, so the configured value may use any letter
                    ' case. It selects the period length: year, month, day, hour or minute.
                    Select Case UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                        Case Is = "FROMYEARTOYEAR"
                            ' If the record's month is earlier than the configured starting month
                            ' Value, the record belongs to the period that began the year before,
                            ' so the anchor moves back one year. For example, with a starting
                            ' month of 4, a record in month 2 of year Y gets a range beginning in
                            ' year Y-1.
                            If tmpFirstQueryDateTimeDef.Month.Value < .DataQuery.QueryDateTimeFromDetailMode.Month.Value Then
                                tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, tmpDateEnd)
                                tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                            End If

                            ' The end of the range is exactly one year after the (possibly
                            ' shifted) start, before the finer fields are snapped below.
                            tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, tmpDateEnd)
                            tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)

                            ' Inside this nested With, a leading dot refers to the query
                            ' definition, so the report's settings must be named through
                            ' tmpCurReport. Fields finer than the period are set to InitValue,
                            ' which puts both ends at the same point within their periods.
                            With tmpFirstQueryDateTimeDef
                                .Month.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Month.InitValue
                                .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                            With tmpLastQueryDateTimeDef
                                .Month.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Month.InitValue
                                .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                        ' Same rule, one unit smaller. For example, if the record falls on day 3
                        ' and the configured day Value is 5, the anchor moves back a month. The
                        ' range then runs from day InitValue of the previous month to day
                        ' InitValue of the record's month.
                        Case Is = "FROMMONTHTOMONTH"
                            If tmpFirstQueryDateTimeDef.Day.Value < .DataQuery.QueryDateTimeFromDetailMode.Day.Value Then
                                tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, tmpDateEnd)
                                tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                            End If
                            tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, tmpDateEnd)
                            tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                            With tmpFirstQueryDateTimeDef
                                .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                            With tmpLastQueryDateTimeDef
                                .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                        ' A record whose hour is earlier than the configured starting hour Value
                        ' counts toward the previous day. The range spans one day, with hour,
                        ' minute and second set to InitValue at both ends.
                        Case Is = "FROMDAYTODAY"
                            If tmpFirstQueryDateTimeDef.Hour.Value < .DataQuery.QueryDateTimeFromDetailMode.Hour.Value Then
                                tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, tmpDateEnd)
                                tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                            End If
                            tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, tmpDateEnd)
                            tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                            With tmpFirstQueryDateTimeDef
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                            With tmpLastQueryDateTimeDef
                                .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                        ' A record whose minute is earlier than the configured starting minute
                        ' Value counts toward the previous hour. The range spans one hour, with
                        ' minute and second set to InitValue.
                        Case Is = "FROMHOURTOHOUR"
                            If tmpFirstQueryDateTimeDef.Miniute.Value < .DataQuery.QueryDateTimeFromDetailMode.Miniute.Value Then
                                tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, -1, tmpDateEnd)
                                tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                            End If
                            tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 1, tmpDateEnd)
                            tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                            With tmpFirstQueryDateTimeDef
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                            With tmpLastQueryDateTimeDef
                                .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            End With
                        ' The minute style has no step-back test. The record's own minute starts
                        ' the range, the end is one minute later, and only seconds are set to
                        ' InitValue.
                        Case Is = "FROMMINUTETOMINUTE"
                            tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 1, tmpDateEnd)
                            tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                            tmpFirstQueryDateTimeDef.Second.Value = .DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                            tmpLastQueryDateTimeDef.Second.Value = .DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                    End Select
                ' ALL starts exactly at the earliest record's timestamp, with no step-back and no
                ' InitValue snapping. Only the end depends on the style.
                Case Is = "ALL"
                    If tmpFirstRecordSet Is Nothing Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    If tmpFirstRecordSet.Rows.Count > 0 Then
                        tmpDateEnd = tmpFirstRecordSet.Rows(0).Item(tmpDateTimeFieldName)
                        tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    ' The start has already been set at this point, but without a latest record
                    ' there is no end, so the method stops.
                    If tmpLastRecordSet Is Nothing Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    If tmpLastRecordSet.Rows.Count > 0 Then
                        ' tmpDateEnd is reused and now holds the latest record's timestamp. The
                        ' end of the range is that timestamp plus one period of the configured
                        ' style.
                        tmpDateEnd = tmpLastRecordSet.Rows(0).Item(tmpDateTimeFieldName)
                        Select Case UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                            Case Is = "FROMYEARTOYEAR"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, tmpDateEnd)
                            Case Is = "FROMMONTHTOMONTH"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, tmpDateEnd)
                            Case Is = "FROMDAYTODAY"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, tmpDateEnd)
                            Case Is = "FROMHOURTOHOUR"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 1, tmpDateEnd)
                            Case Is = "FROMMINUTETOMINUTE"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 1, tmpDateEnd)
                        End Select
                        tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                    End If
                ' LAST applies the same step-back and snapping rules as FIRST, but uses the latest
                ' record (row 0 of the descending query). The result is the period that contains
                ' the newest data.
                Case Is = "LAST"
                    If tmpLastRecordSet Is Nothing Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    If tmpLastRecordSet.Rows.Count > 0 Then
                        tmpDateEnd = tmpLastRecordSet.Rows(0).Item(tmpDateTimeFieldName)
                        tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)

                        tmpLastQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
                        Select Case UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                            Case Is = "FROMYEARTOYEAR"
                                ' For example, with a starting month of 4, a latest record in
                                ' month 2 of year Y gives a range beginning at month InitValue of
                                ' year Y-1 and ending at month InitValue of year Y.
                                If tmpFirstQueryDateTimeDef.Month.Value < .DataQuery.QueryDateTimeFromDetailMode.Month.Value Then
                                    tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, tmpDateEnd)
                                    tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                                End If

                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, tmpDateEnd)
                                tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)

                                With tmpFirstQueryDateTimeDef
                                    .Month.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Month.InitValue
                                    .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                                With tmpLastQueryDateTimeDef
                                    .Month.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Month.InitValue
                                    .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                            Case Is = "FROMMONTHTOMONTH"
                                If tmpFirstQueryDateTimeDef.Day.Value < .DataQuery.QueryDateTimeFromDetailMode.Day.Value Then
                                    tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, tmpDateEnd)
                                    tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                                End If
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, tmpDateEnd)
                                tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                                With tmpFirstQueryDateTimeDef
                                    .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                                With tmpLastQueryDateTimeDef
                                    .Day.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Day.InitValue
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                            Case Is = "FROMDAYTODAY"
                                If tmpFirstQueryDateTimeDef.Hour.Value < .DataQuery.QueryDateTimeFromDetailMode.Hour.Value Then
                                    tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, tmpDateEnd)
                                    tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                                End If
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, tmpDateEnd)
                                tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                                With tmpFirstQueryDateTimeDef
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                                With tmpLastQueryDateTimeDef
                                    .Hour.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Hour.InitValue
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                            Case Is = "FROMHOURTOHOUR"
                                If tmpFirstQueryDateTimeDef.Miniute.Value < .DataQuery.QueryDateTimeFromDetailMode.Miniute.Value Then
                                    tmpDateEnd = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, -1, tmpDateEnd)
                                    tmpFirstQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpDateEnd)
                                End If
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 1, tmpDateEnd)
                                tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                                With tmpFirstQueryDateTimeDef
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                                With tmpLastQueryDateTimeDef
                                    .Miniute.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Miniute.InitValue
                                    .Second.Value = tmpCurReport.DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                End With
                            ' As in the FIRST branch, the minute style only sets seconds to
                            ' InitValue and adds one minute for the end.
                            Case Is = "FROMMINUTETOMINUTE"
                                tmpLastRecordDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, 1, tmpDateEnd)
                                tmpLastQueryDateTimeDef = tmpDBReportConfigClass.Date2QueryDateTimeDef(tmpLastRecordDateTime)
                                tmpFirstQueryDateTimeDef.Second.Value = .DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                                tmpLastQueryDateTimeDef.Second.Value = .DataQuery.QueryDateTimeFromDetailMode.Second.InitValue
                        End Select
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
            End Select
        End With

        ' Passes the computed start and end to the tool strip before the user confirms, so the
        ' range is shown whether or not the query is run.
        mkToolStripQueryDataTimeA(False, tmpFirstQueryDateTimeDef, tmpLastQueryDateTimeDef)

        ' Each query definition produces its own display text for the confirmation message.
        tmpFirstDateTimeStr = tmpFirstQueryDateTimeDef.mkDateTimeStr
        tmpEndDateTimeStr = tmpLastQueryDateTimeDef.mkDateTimeStr

        tmpString = Space(0)
        ' The message shows both ends of the range in brackets, on separate lines.
        tmpString = "From [" & tmpFirstDateTimeStr & "] " _
              & vbCrLf & "To   [" _
              & tmpEndDateTimeStr & "]"
        ' "msgRunFromToDateQuery" is a message key passed to MLMsgBox with OK/Cancel buttons and a
        ' question icon. The range text is passed along with it, and tmpMsgResult is read back
        ' afterwards to get the user's choice.
        MLDNetUtil.MLMsgBox(vbOKCancel Or vbQuestion, "msgRunFromToDateQuery", tmpMsgResult, tmpString)
        If tmpMsgResult = vbOK Then
            ' The query runs only when the user clicks OK. On Cancel, the range stays in the tool
            ' strip but no data is loaded.
            Me.QueryReport()
        End If

        ' The cursor is restored on both the OK and the Cancel paths once the confirmation is
        ' done.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
