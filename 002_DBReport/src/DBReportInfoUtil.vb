' Describes one database report and turns its settings into data. An OLE DB connection is opened,
' a SELECT statement is built, a raw DataTable is filled, and the rows are narrowed by a DataView
' row filter and copied into a report table for text or chart output. The data flow fixes the
' order of calls. CreateDataConn with PrepareDataSource or LoadData fills RawDataTable. The three
' mkQuery... builders each write one partial filter into DataQuery, and PrepareRowFilterStr joins
' those parts into RowFilterStr. PrepareQueryDataView applies RowFilterStr, then mkReportDataTable
' or mkReportDataTable1 produces ReportDataTable, which mkCurChartDataView hands to the chart
' definition. The DoReport... functions copy report settings into fresh AggregateUtil helpers that
' transform one table into another.
Imports System.Data.OleDb

''' <summary>
''' The outer class mainly groups the nested report types. Its two instance functions read the
''' global DBReportRuntimeGlobal.gDBReportInfo and forward to the DateTimeDef of the report selected
''' by CurReportIndex. Formatting done through them therefore follows whichever report is current
''' when the call is made.
''' </summary>
Public Class DBReportInfoUtil

    ''' <summary>
    ''' Passes the item-index pair straight through, defaults 1 to 6 included, to
    ''' DBReportInfoReportDateTime.GetDateTimeFormatStr of the current report. aReport must already
    ''' be filled and CurReportIndex must be within its bounds, otherwise the array access throws
    ''' before any formatting happens.
    ''' </summary>
    Public Function GetDateTimeFormatStr(Optional ByVal tmpStartDateTimeItemIndex As Integer = 1, Optional ByVal tmpEndDateTimeItemIndex As Integer = 6) As String
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex).DateTimeDef
            GetDateTimeFormatStr = .GetDateTimeFormatStr(tmpStartDateTimeItemIndex, tmpEndDateTimeItemIndex)
        End With
    End Function

    ''' <summary>
    ''' Same forwarding as GetDateTimeFormatStr, so the current report's IsTaiwanYear shift and
    ''' DateOrderType both apply to the value being formatted.
    ''' </summary>
    Public Function GetFormattedDateTime(ByVal tmpDateTime As DateTime, Optional ByVal tmpStartDateTimeItemIndex As Integer = 1, Optional ByVal tmpEndDateTimeItemIndex As Integer = 6) As String
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex).DateTimeDef
            GetFormattedDateTime = .GetFormattedDateTime(tmpDateTime, tmpStartDateTimeItemIndex, tmpEndDateTimeItemIndex)
        End With
    End Function

    ''' <summary>
    ''' Where and how report rows are read. CreateDataConn accepts only OpenMode 1, which opens
    ''' ConnectString. In CreateDataAdapter, SelectMode 0 runs SelectCommandStr as written and
    ''' SelectMode 1 assembles a query from the Select...Str pieces. The two IsNo...Delimiter flags
    ''' turn off the square brackets that the builders otherwise put around table and field names.
    ''' IsDateFunctionName chooses the date literal form used in filters: "TO_DATE", a single quote,
    ''' or anything else for # delimiters.
    ''' </summary>
    Public Class DBReportInfoReportDataSource
        Public OpenMode As Integer
        Public ConnectString As String
        Public UDLFilePath As String
        Public SelectMode As Integer
        Public SelectCommandStr As String
        Public IsNoTableNameDelimiter As Boolean
        Public IsNoFieldNameDelimiter As Boolean
        Public IsDateFunctionName As String
        Public SelectFieldNameStr As String
        Public SelectFromStr As String
        Public SelectOrderByStr As String
        Public SelectGroupOnStr As String
        Public SelectWhereStr As String
        Public TableName As String
        Public aFieldName() As String

        ''' <summary>
        ''' All strings except IsDateFunctionName start as empty strings, so the .Length checks in
        ''' CreateDataConn and CreateDataAdapter work on a fresh object. IsDateFunctionName stays
        ''' Nothing, which matches none of the named cases in the filter builders, so date literals
        ''' fall to the # form.
        ''' </summary>
        Public Sub New()
            Me.OpenMode = 1
            Me.ConnectString = Space(0)
            Me.UDLFilePath = Space(0)
            Me.SelectMode = 0
            Me.SelectCommandStr = Space(0)
            Me.SelectFieldNameStr = Space(0)
            Me.SelectFromStr = Space(0)
            Me.SelectOrderByStr = Space(0)
            Me.SelectGroupOnStr = Space(0)
            Me.SelectWhereStr = Space(0)
            Me.TableName = Space(0)
            Me.aFieldName = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Query state entered for one report: the date-range settings, per-field conditions, a
    ''' free-text filter with {Name} placeholders, the three partial filter strings and the combined
    ''' RowFilterStr. Only RowFilterStr is initialised. The partial strings start as Nothing, which
    ''' PrepareRowFilterStr allows for through its IsNothing checks.
    ''' </summary>
    Public Class DBReportInfoReportDataQuery
        Public DataQueryMode As Integer
        Public UserDefFilterStr As String
        Public UserDefFilterStrDsc As String
        Public aQueryVariable() As QueryForFormUtil.QueryVariable
        Public QueryDateTimeType As Integer
        ''' <summary>
        ''' The date-time definitions are created with the object, so mkQueryDateTimeRowFilterStr
        ''' can call mkDateTimeStr on them without a null check. Query type 1 reads the From and To
        ''' definitions and type 2 reads the Select definition.
        ''' </summary>
        Public QueryDateTimeFromDetailMode As QueryUtil.clsQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
        Public QueryDateTimeToDetailMode As QueryUtil.clsQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
        Public QueryDateTimeFromToStyle As String
        Public QueryDateTimeSelectDetailMode As QueryUtil.clsQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
        Public QueryDateTimeSelectStyle As String
        Public QueryDateTimeFromForDetailMode As QueryUtil.clsQueryDateTimeDef = New QueryUtil.clsQueryDateTimeDef
        Public QueryDateTimeInitValueMode As String
        Public QueryFieldDataType As Integer
        Public aQueryFieldDataDef() As QueryForFormUtil.QueryFieldDataDef
        Public QueryDateTimeRowFilterStr As String
        Public QueryFieldDataRowFilterStr As String
        Public QueryTextRowFilterStr As String
        Public RowFilterStr As String
        ''' <summary>
        ''' Written by mkQueryDateTimeRowFilterStr as the parsed lower and upper bounds of the
        ''' current range. They are reset to the Date default at the start of every call, so types 0
        ''' and 3 leave them at that default.
        ''' </summary>
        Public QueryDateTimeStart As Date
        Public QueryDateTimeEnd As Date

        Public Sub New()
            Me.RowFilterStr = Space(0)
        End Sub
    End Class

    ''' <summary>
    ''' KeyDateTimeFieldName names the time column. That column leads the sort in CreateDataAdapter,
    ''' leads the chart field list and carries the date-range filter. IsTaiwanYear and DateOrderType
    ''' affect only how dates are displayed.
    ''' </summary>
    Public Class DBReportInfoReportDateTime
        Public KeyDateTimeFieldName As String
        Public IsTaiwanYear As Boolean
        Public DateOrderType As Integer

        Public Sub New()
            Me.KeyDateTimeFieldName = Space(0)
            Me.IsTaiwanYear = False
            Me.DateOrderType = 0
        End Sub

        ''' <summary>
        ''' Builds a .NET custom pattern that covers the parts from the start item to the end item.
        ''' The patterns show the numbering 1 year, 2 month, 3 day, 4 hour, 5 minute, 6 second.
        ''' DateOrderType 1 puts the day first, 2 puts the year first, and any other value puts the
        ''' month first. Only pairs with start &lt;= end inside 1..6 have a pattern. For example
        ''' (2,4) with DateOrderType 1 yields "dd/MM HH", while (3,2) or (0,6) match nothing.
        ''' </summary>
        Public Function GetDateTimeFormatStr(Optional ByVal tmpStartDateTimeItemIndex As Integer = 1, Optional ByVal tmpEndDateTimeItemIndex As Integer = 6) As String
            Dim DatePatternStr As String = Space(0)
            Dim DateTimePattern As String = Space(0)

            ' The full date pattern is chosen here but used only when the start item is 1 and the
            ' end item is 3 or more. For example DateOrderType 2 with (1,5) gives "yyyy/MM/dd
            ' HH:mm".
            Select Case Me.DateOrderType
                Case 1
                    DatePatternStr = "dd/MM/yyyy"
                Case 2
                    DatePatternStr = "yyyy/MM/dd"
                Case Else
                    DatePatternStr = "MM/dd/yyyy"
            End Select

            Select Case tmpStartDateTimeItemIndex
                Case 1
                    Select Case tmpEndDateTimeItemIndex
                        Case 1
                            DateTimePattern = "yyyy"
                        Case 2
                            ' Year and month only: DateOrderType 2 puts the year first, and types
                            ' 1 and the default both give "MM/yyyy" because day order does not
                            ' matter without a day.
                            Select Case Me.DateOrderType
                                Case 1
                                    DateTimePattern = "MM/yyyy"
                                Case 2
                                    DateTimePattern = "yyyy/MM"
                                Case Else
                                    DateTimePattern = "MM/yyyy"
                            End Select
                        Case 3
                            DateTimePattern = DatePatternStr
                        Case 4
                            DateTimePattern = DatePatternStr + " HH"
                        Case 5
                            DateTimePattern = DatePatternStr + " HH:mm"
                        Case 6
                            DateTimePattern = DatePatternStr + " HH:mm:ss"
                    End Select
                Case 2
                    Select Case tmpEndDateTimeItemIndex
                        Case 2
                            DateTimePattern = "MM"
                        Case 3
                            ' Month and day without a year: only DateOrderType 1 puts the day
                            ' first. Type 2 and the default both start with the month, because
                            ' year-first has no effect once the year is dropped.
                            Select Case Me.DateOrderType
                                Case 1
                                    DateTimePattern = "dd/MM"
                                Case 2
                                    DateTimePattern = "MM/dd"
                                Case Else
                                    DateTimePattern = "MM/dd"
                            End Select
                        Case 4
                            Select Case Me.DateOrderType
                                Case 1
                                    DateTimePattern = "dd/MM HH"
                                Case 2
                                    DateTimePattern = "MM/dd HH"
                                Case Else
                                    DateTimePattern = "MM/dd HH"
                            End Select
                        Case 5
                            Select Case Me.DateOrderType
                                Case 1
                                    DateTimePattern = "dd/MM HH:mm"
                                Case 2
                                    DateTimePattern = "MM/dd HH:mm"
                                Case Else
                                    DateTimePattern = "MM/dd HH:mm"
                            End Select
                        Case 6
                            Select Case Me.DateOrderType
                                Case 1
                                    DateTimePattern = "dd/MM HH:mm:ss"
                                Case 2
                                    DateTimePattern = "MM/dd HH:mm:ss"
                                Case Else
                                    DateTimePattern = "MM/dd HH:mm:ss"
                            End Select
                    End Select
                ' Once the range starts at the day or later, the patterns no longer depend on
                ' DateOrderType.
                Case 3
                    Select Case tmpEndDateTimeItemIndex
                        Case 3
                            DateTimePattern = "dd"
                        Case 4
                            DateTimePattern = "dd HH"
                        Case 5
                            DateTimePattern = "dd HH:mm"
                        Case 6
                            DateTimePattern = "dd HH:mm:ss"
                    End Select
                Case 4
                    Select Case tmpEndDateTimeItemIndex
                        Case 4
                            DateTimePattern = "HH"
                        Case 5
                            DateTimePattern = "HH:mm"
                        Case 6
                            DateTimePattern = "HH:mm:ss"
                    End Select
                Case 5
                    Select Case tmpEndDateTimeItemIndex
                        Case 5
                            DateTimePattern = "mm"
                        Case 6
                            DateTimePattern = "mm:ss"
                    End Select
                Case 6
                    Select Case tmpEndDateTimeItemIndex
                        Case 6
                            DateTimePattern = "ss"
                    End Select
            End Select

            ' An empty pattern means the index pair had no case above. The message shows both
            ' indexes. With gDebugMode >= 2 the code breaks into the debugger and, when resumed,
            ' returns the empty pattern. In every other mode End stops the application, so callers
            ' never receive an empty pattern outside debugging.
            If DateTimePattern.Length = 0 Then
                MsgBox("Program error!Can not find the datatime format string。" + vbCrLf + _
                       "tmpStartDatetimeItemIndex=" & tmpStartDateTimeItemIndex & vbCrLf + _
                       "tmpEndDatetimeItemIndex=" & tmpEndDateTimeItemIndex & _
                       "Program will be stopped!", vbCritical, "DBReportUtil.vb -- DBReportInfoReportDateTime.GetDateTimeFormatStr()")
                If gDebugMode >= 2 Then Debugger.Break() Else End
            End If

            GetDateTimeFormatStr = DateTimePattern
        End Function


        ''' <summary>
        ''' When IsTaiwanYear is set, the value is moved back 1911 years before formatting. For
        ''' example 2023-05-01 becomes 0112-05-01, and "yyyy" prints "0112". For dates in 1911 or
        ''' earlier DateAdd throws, because DateTime cannot represent year 0 or below.
        ''' </summary>
        Public Function GetFormattedDateTime(ByVal tmpDateTime As DateTime, Optional ByVal tmpStartDateTimeItemIndex As Integer = 1, Optional ByVal tmpEndDateTimeItemIndex As Integer = 6) As String
            Dim tmpTagDatetime As DateTime
            Dim DateTimeFormat As String
            Dim DateTimeStr As String

            If Me.IsTaiwanYear Then
                tmpTagDatetime = DateAdd(DateInterval.Year, -1911, tmpDateTime)
            Else
                tmpTagDatetime = tmpDateTime
            End If

            DateTimeFormat = Me.GetDateTimeFormatStr(tmpStartDateTimeItemIndex, tmpEndDateTimeItemIndex)
            ' In .NET custom patterns "/" and ":" are the current culture's date and time
            ' separators, so the printed separators can differ from the pattern text.
            DateTimeStr = Format(tmpTagDatetime, DateTimeFormat)

            GetFormattedDateTime = DateTimeStr
        End Function
    End Class

    ''' <summary>
    ''' One report: its identity, data-source, query and date settings, the text or chart
    ''' definition, and the runtime ADO.NET objects. ReportType is compared case-insensitively with
    ''' "TEXT" and "CHART" in mkSelectCommandStr. It starts empty, and an empty type produces a "*"
    ''' field list.
    ''' </summary>
    Public Class DBReportInfoReport
        Public Name As String
        Public Dsc As String
        Public DataBaseInfo As DBUtil.DataBaseInfo = New DBUtil.DataBaseInfo
        Public DateTimeDef As DBReportInfoUtil.DBReportInfoReportDateTime = New DBReportInfoUtil.DBReportInfoReportDateTime
        Public DataSource As DBReportInfoUtil.DBReportInfoReportDataSource = New DBReportInfoUtil.DBReportInfoReportDataSource
        Public DataQuery As DBReportInfoUtil.DBReportInfoReportDataQuery = New DBReportInfoUtil.DBReportInfoReportDataQuery
        Public ReportType As String = Space(0)
        Public TextReportDef As New TextReportUtil.TextReportDef
        Public ChartReportDef As New ChartReport.ChartReportDef

        Public EnableOpenFileDialog As Boolean
        Public OpenFileDialogInitialFolder As String
        Public OpenFileDialogSkeleton As String
        Public OpenFileDialogSkeletonDescription As String

        ''' <summary>
        ''' Runtime state. LoadData, PrepareDataSource and ExecuteSQLCommandScalar replace
        ''' RawDataConn. RawDataTable holds the unfiltered rows and QueryDataView the filtered view.
        ''' ReportDataTable is not created here: mkReportDataTable needs it assigned beforehand
        ''' because it calls Clear on it, while mkReportDataTable1 creates it. GenDateTime is
        ''' stamped only by mkReportDataTable.
        ''' </summary>
        Public RawDataConn As New OleDbConnection
        Public RawDataAdapter As New OleDbDataAdapter
        Public RawDataTable As New DataTable
        Public QueryDataView As New DataView
        Public ReportDataTable As DataTable
        Public GenDateTime As Date

        ''' <summary>
        ''' Checks the settings first and only then opens. OpenMode 1 with a non-empty ConnectString
        ''' is the only combination that reaches OleDBDNetUtil.OpenOleDbConnection. Every rejection
        ''' shows a message and returns Nothing, so callers must test the result.
        ''' </summary>
        Public Function CreateDataConn() As OleDbConnection
            Dim tmpConn As New OleDbConnection

            ' Two separate Select blocks handle OpenMode: the first rejects, the second opens. A
            ' new mode therefore needs a case in both.
            Select Case Me.DataSource.OpenMode
                Case 1
                    If Me.DataSource.ConnectString.Length = 0 Then
                        MsgBox("Open datasource failed!" & vbCrLf & "ConnectString is Undefined.", vbCritical, Application.ProductName)
                        CreateDataConn = Nothing
                        Exit Function
                    End If
                Case 2
                    MsgBox("Open datasource failed!" & vbCrLf & _
                           "Undefined OpenMode identifiler:" & vbCrLf & _
                           "OpenMode=" + CStr(Me.DataSource.OpenMode), vbCritical, Application.ProductName)
                    CreateDataConn = Nothing
                    Exit Function
                Case Else
                    MsgBox("Open datasource failed!" & vbCrLf & _
                           "Undefined OpenMode identifiler:" & vbCrLf & _
                           "OpenMode=" + CStr(Me.DataSource.OpenMode), vbCritical, Application.ProductName)
                    CreateDataConn = Nothing
                    Exit Function
            End Select

            Select Case Me.DataSource.OpenMode
                Case 1
                    tmpConn = OleDBDNetUtil.OpenOleDbConnection(Me.DataSource.ConnectString)
                    ' Failure is detected through the module-level OleDbDNetUtilErrMsg text rather
                    ' than an exception, and any non-empty text counts as a failure. The message
                    ' is shown only when gDebugMode > 0, so in normal mode a failed open just
                    ' returns Nothing.
                    If OleDBDNetUtil.OleDbDNetUtilErrMsg.Length > 0 Then
                        If gDebugMode > 0 Then MsgBox(OleDBDNetUtil.OleDbDNetUtilErrMsg & vbCrLf, vbCritical, Application.ProductName)
                        CreateDataConn = Nothing
                        Exit Function
                    End If
            End Select

            CreateDataConn = tmpConn
        End Function

        ''' <summary>
        ''' Reads the settings of the tmpReport argument, not of Me. SelectMode 1 assembles a
        ''' statement in this order: Select, From, Where, Order By, Group On, then ";". For example,
        ''' with no field list, from "Log", where "A&gt;1", key field "T" and order "B", the result
        ''' is "Select * From [Log] Where A&gt;1 Order By T,B ;".
        ''' </summary>
        Public Function CreateDataAdapter(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpConn As System.Data.OleDb.OleDbConnection) As OleDbDataAdapter
            Dim tmpDataAdapter As New System.Data.OleDb.OleDbDataAdapter
            Dim SortKeyStr As String
            Dim tmpSelectCommand As String

            ' Required text is checked before any building starts. An empty SelectCommandStr in
            ' mode 0, an empty SelectFromStr in mode 1, or any other mode shows a message and
            ' returns Nothing without creating an adapter.
            Select Case tmpReport.DataSource.SelectMode
                Case 0
                    If tmpReport.DataSource.SelectCommandStr.Length = 0 Then
                        MsgBox("Open datasource failed!" & vbCrLf & "SelectCommand is undefined.", vbCritical, Application.ProductName)
                        Return Nothing
                    End If
                Case 1
                    If tmpReport.DataSource.SelectFromStr.Length = 0 Then
                        MsgBox("Open datasource failed!" & vbCrLf & "SelectFromStr is undefined.", vbCritical, Application.ProductName)
                        Return Nothing
                    End If
                Case Else
                    MsgBox("Open datasource failed!" & vbCrLf & _
                           "Undefined OpenMode identifiler:" & vbCrLf & _
                           "SelectMode=" + CStr(tmpReport.DataSource.SelectMode), vbCritical, Application.ProductName)
                    Return Nothing
            End Select

            tmpSelectCommand = Space(0)
            With tmpReport.DataSource
                Select Case .SelectMode
                    Case 0
                        ' Mode 0 passes the command through, trimmed at both ends but otherwise
                        ' unchanged, so delimiters, sorting and the trailing semicolon are the
                        ' caller's responsibility.
                        tmpSelectCommand = Trim(.SelectCommandStr)
                    Case 1
                        If .SelectFieldNameStr.Length > 0 Then
                            tmpSelectCommand = tmpSelectCommand & "Select " & .SelectFieldNameStr & " "
                        Else
                            tmpSelectCommand = tmpSelectCommand & "Select * "
                        End If

                        ' IsNoTableNameDelimiter leaves SelectFromStr unbracketed, which allows
                        ' joins or schema-qualified names that brackets would turn into one
                        ' identifier.
                        If .IsNoTableNameDelimiter Then
                            tmpSelectCommand = tmpSelectCommand & "From " & .SelectFromStr & " "
                        Else
                            tmpSelectCommand = tmpSelectCommand & "From " & "[" & .SelectFromStr & "] "
                        End If

                        If .SelectWhereStr.Length > 0 Then
                            tmpSelectCommand = tmpSelectCommand & "Where " & .SelectWhereStr & " "
                        End If

                        'SortKey
                        SortKeyStr = Space(0)
                        ' The key time field always sorts first and SelectOrderByStr follows after
                        ' a comma, so rows come out in time order before any secondary order.
                        ' mkSelectCommandStr does not add this key sort.
                        If tmpReport.DateTimeDef.KeyDateTimeFieldName.Length > 0 Then
                            SortKeyStr = tmpReport.DateTimeDef.KeyDateTimeFieldName
                        End If

                        If .SelectOrderByStr.Length > 0 Then
                            If SortKeyStr.Length = 0 Then
                                SortKeyStr = SortKeyStr & .SelectOrderByStr
                            Else
                                SortKeyStr = SortKeyStr & "," & .SelectOrderByStr
                            End If
                        End If
                        'SortKey
                        If SortKeyStr.Length > 0 Then
                            tmpSelectCommand = tmpSelectCommand & "Order By " & SortKeyStr & " "
                        End If

                        If .SelectGroupOnStr.Length > 0 Then
                            tmpSelectCommand = tmpSelectCommand & "Group On " & .SelectGroupOnStr & " "
                        End If

                        tmpSelectCommand = tmpSelectCommand & ";"

                End Select

            End With
            ' The adapter only stores the command text and the connection. Nothing runs until
            ' Fill, so a malformed statement surfaces at the Fill call.
            tmpDataAdapter = New OleDbDataAdapter(tmpSelectCommand, tmpConn)
            If tmpDataAdapter Is Nothing Then
                MsgBox("Create data adapter failed!" + vbCrLf + _
                       "Select command: " + vbCrLf + _
                       tmpSelectCommand, vbCritical, Application.ProductName)
                CreateDataAdapter = Nothing
            Else
                CreateDataAdapter = tmpDataAdapter
            End If

        End Function

        ''' <summary>
        ''' Fills tmpDataTable from the given SQL text, or from mkSelectCommandStr when none is
        ''' given. It returns True only after Fill succeeds, and only then is the caller's table
        ''' replaced. If RawDataConn is Nothing, the whole body is skipped and the result stays
        ''' False without a message.
        ''' </summary>
        Public Function LoadData(ByRef tmpDataTable As DataTable, Optional ByVal tmpSQLCommandStr As String = "", Optional ByVal tmpIsOpenConnetcion As Boolean = False) As Boolean
            Dim SQLCommandStr As String
            Dim ui As MsgBoxResult

            Dim tmpOleDbDataAdapter As New OleDbDataAdapter
            Dim tmpConn As New OleDbConnection
            Dim tmpOleDbCommand As OleDbCommand
            Dim tmpResultDataTable As DataTable = New DataTable()
            Dim DataString As String
            Dim tmpIsOpenConnetcion_Req As Boolean
            Dim st As Date
            Dim IsTableExist As Boolean
            Dim tmpTableName As String

            ' The False default means that every early Exit Function below reports failure.
            LoadData = False
            DataString = Space(0)

            '測試讀取資料所花時間和資料表相關性
            tmpTableName = Me.DataSource.SelectFromStr

            tmpIsOpenConnetcion_Req = tmpIsOpenConnetcion

            tmpConn = Me.RawDataConn
            If IsNothing(tmpConn) = False Then
                ' A connection that is not Open is replaced even when the caller did not ask for a
                ' new one. Passing tmpIsOpenConnetcion = True forces a fresh connection in every
                ' case.
                If tmpIsOpenConnetcion_Req = False AndAlso tmpConn.State <> ConnectionState.Open Then
                    tmpIsOpenConnetcion_Req = True
                End If
                If tmpIsOpenConnetcion_Req = True Then
                    st = Now
                    tmpConn = Me.CreateDataConn
                    DataString = "CreateDataConn(): " & DateDiff(DateInterval.Second, st, Now)
                    If tmpConn Is Nothing Then
                        MsgBox("The database connection cannot be created!" & vbCrLf & "Please check your database.", vbCritical, Application.ProductName)
                        Exit Function
                    End If
                    ' The old connection is closed only after the new one has been created, so a
                    ' failed reconnect leaves the previous connection object in RawDataConn.
                    Me.RawDataConn.Close()
                    Me.RawDataConn = tmpConn
                End If

                '檢查Database Connection內是否有此Table
                IsTableExist = OleDBDNetUtil.IsOleDbTableExist(tmpConn, tmpTableName)
                ' The check uses SelectFromStr without brackets, and it runs even when the caller
                ' supplies its own SQL. That table must exist for any load to go ahead.
                If IsTableExist = False Then
                    MsgBox("The table[" & tmpTableName & "] is not exist!", vbCritical, Application.ProductName)
                    LoadData = False
                Else
                    ' Generating the command also rewrites DataSource.SelectFieldNameStr as a side
                    ' effect of mkSelectCommandStr.
                    If tmpSQLCommandStr.Length = 0 Then
                        SQLCommandStr = Me.mkSelectCommandStr()
                    Else
                        SQLCommandStr = tmpSQLCommandStr
                    End If

                    If SQLCommandStr.Length = 0 Then
                        MsgBox("SQL command Error!" & vbCrLf & "Invalid SQL command is empty．", vbCritical, Application.ProductName)
                        LoadData = False
                    Else
                        'Create a database Command from command Str
                        tmpOleDbCommand = New OleDbCommand(SQLCommandStr)

                        'Create DataAdapter
                        st = Now
                        ' After the reconnect step, Me.RawDataConn and tmpConn refer to the same
                        ' connection, so the adapter uses the connection that was just checked.
                        tmpOleDbDataAdapter = New OleDbDataAdapter(SQLCommandStr, Me.RawDataConn)
                        DataString = DataString & vbCrLf & "CreateDataAdapter(): " & DateDiff(DateInterval.Second, st, Now)
                        If tmpOleDbDataAdapter Is Nothing Then
                            LoadData = False
                            Exit Function
                        End If

                        'Fill DataTable
                        st = Now
                        Try
                            ' Errors during Fill are caught and reported through
                            ' MLDNetUtil.MLMsgBox with the message key "msgQueryFailed" and the
                            ' SQL text. The partly filled local table is then discarded.
                            tmpOleDbDataAdapter.Fill(tmpResultDataTable)
                        Catch ex As Exception
                            MLDNetUtil.MLMsgBox(vbCritical, "msgQueryFailed", ui, Application.ProductName, SQLCommandStr)
                            LoadData = False
                            Exit Function
                        End Try

                        DataString = DataString & vbCrLf & "DataAdapter.Fill(): " & DateDiff(DateInterval.Second, st, Now)

                        tmpDataTable = tmpResultDataTable

                        Me.RawDataConn = tmpConn
                        LoadData = True

                    End If

                End If

            End If

        End Function


        ''' <summary>
        ''' Text-report aggregation. The enabled flag, interval, time field and start/end dates are
        ''' copied into a fresh DataAggregateUtil, then each text column definition becomes one
        ''' ColumnAggregationDef at the same position. The return value and the output row count in
        ''' tmpTargetDataTable_l come from DoAggregate. Aggregation turned off, or no column
        ''' definitions, gives False with a count of 0.
        ''' </summary>
        Public Function DoReportAggregate( _
                                    ByVal tmpSourceDataTable As DataTable, _
                                    ByRef tmpTargetDataTable As DataTable, _
                                    ByRef tmpaColumnDef() As TextReportUtil.ReportColumnDef, _
                                    ByRef tmpDBReportInfoReportAggregationDef As DBReportInfoUtil.DBReportInfoReportAggregationDef, _
                                    ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim tmpAggregateUtil As New AggregateUtil.DataAggregateUtil
            Dim Idx As Integer

            DoReportAggregate = False
            tmpTargetDataTable_l = 0

            With tmpDBReportInfoReportAggregationDef
                If .bIsEnabled = False Then Exit Function
                With tmpAggregateUtil
                    .bIsEnabled = tmpDBReportInfoReportAggregationDef.bIsEnabled
                    .ReportDateTimeInterval = tmpDBReportInfoReportAggregationDef.ReportDateTimeInterval
                    .DateTimeFieldName = tmpDBReportInfoReportAggregationDef.DateTimeFieldName
                    .ReportStartDateTime = tmpDBReportInfoReportAggregationDef.ReportStartDateTime
                    .ReportEndDateTime = tmpDBReportInfoReportAggregationDef.ReportEndDateTime
                End With
            End With

            If IsNothing(tmpaColumnDef) = True Then Exit Function
            If tmpaColumnDef.Length = 0 Then Exit Function

            With tmpAggregateUtil
                ' The array starts at Nothing and grows one slot per column through ReDim
                ' Preserve. Three columns end with slots 0 to 2, matching the column positions.
                .aColumnAggregationDef = Nothing
                For Idx = 0 To tmpaColumnDef.Length - 1
                    ReDim Preserve .aColumnAggregationDef(Idx)
                    .aColumnAggregationDef(Idx) = New AggregateUtil.ColumnAggregationDef
                    .aColumnAggregationDef(Idx).AggregateMethod = tmpaColumnDef(Idx).CalMethod
                    .aColumnAggregationDef(Idx).bIgnoreNoData = tmpaColumnDef(Idx).bIgnoreNoData
                    .aColumnAggregationDef(Idx).bIgnoreNotAvailableData = tmpaColumnDef(Idx).bIgnoreNotAvailableData
                    .aColumnAggregationDef(Idx).aNotAvailableString = tmpaColumnDef(Idx).aNotAvailableString
                Next
                DoReportAggregate = .DoAggregate(tmpSourceDataTable, tmpTargetDataTable, tmpTargetDataTable_l)
            End With

        End Function

        ''' <summary>
        ''' Chart-report aggregation. Slot 0 takes the date-time axis settings and series Idx goes
        ''' to slot Idx + 1, so two series produce three definitions. The axis definition comes
        ''' first, matching its position as the first column that mkSelectCommandStr selects for
        ''' non-XY charts.
        ''' </summary>
        Public Function DoReportAggregate( _
                                    ByVal tmpSourceDataTable As DataTable, _
                                    ByRef tmpTargetDataTable As DataTable, _
                                    ByRef tmpDateTimeAxis As ChartReport.DateTimeAxis, _
                                    ByRef tmpaDataSeriesDef() As ChartReport.DataSeriesDef, _
                                    ByRef tmpDBReportInfoReportAggregationDef As DBReportInfoUtil.DBReportInfoReportAggregationDef, _
                                    ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim tmpAggregateUtil As New AggregateUtil.DataAggregateUtil
            Dim Idx As Integer

            DoReportAggregate = False
            tmpTargetDataTable_l = 0

            With tmpDBReportInfoReportAggregationDef
                If .bIsEnabled = False Then Exit Function

                With tmpAggregateUtil
                    .bIsEnabled = tmpDBReportInfoReportAggregationDef.bIsEnabled
                    .ReportDateTimeInterval = tmpDBReportInfoReportAggregationDef.ReportDateTimeInterval
                    .DateTimeFieldName = tmpDBReportInfoReportAggregationDef.DateTimeFieldName
                    .ReportStartDateTime = tmpDBReportInfoReportAggregationDef.ReportStartDateTime
                    .ReportEndDateTime = tmpDBReportInfoReportAggregationDef.ReportEndDateTime
                End With
            End With

            If IsNothing(tmpaDataSeriesDef) = True Then Exit Function
            If tmpaDataSeriesDef.Length = 0 Then Exit Function

            With tmpAggregateUtil
                'Push DateTimeAxisDef
                .aColumnAggregationDef = Nothing
                ' ReDim Preserve on a Nothing array simply allocates it, so slot 0 exists before
                ' the loop appends the series.
                ReDim Preserve .aColumnAggregationDef(0)
                .aColumnAggregationDef(0) = New AggregateUtil.ColumnAggregationDef
                .aColumnAggregationDef(0).AggregateMethod = tmpDateTimeAxis.CalMethod
                .aColumnAggregationDef(0).bIgnoreNoData = tmpDateTimeAxis.bIgnoreNoData
                .aColumnAggregationDef(0).bIgnoreNotAvailableData = tmpDateTimeAxis.bIgnoreNotAvailableData
                .aColumnAggregationDef(0).aNotAvailableString = tmpDateTimeAxis.aNotAvailableString
                'Push DateTimeAxisDef

                For Idx = 0 To tmpaDataSeriesDef.Length - 1
                    ReDim Preserve .aColumnAggregationDef(Idx + 1)
                    .aColumnAggregationDef(Idx + 1) = New AggregateUtil.ColumnAggregationDef
                    .aColumnAggregationDef(Idx + 1).AggregateMethod = tmpaDataSeriesDef(Idx).CalMethod
                    .aColumnAggregationDef(Idx + 1).bIgnoreNoData = tmpaDataSeriesDef(Idx).bIgnoreNoData
                    .aColumnAggregationDef(Idx + 1).bIgnoreNotAvailableData = tmpaDataSeriesDef(Idx).bIgnoreNotAvailableData
                    .aColumnAggregationDef(Idx + 1).aNotAvailableString = tmpaDataSeriesDef(Idx).aNotAvailableString
                Next
                DoReportAggregate = .DoAggregate(tmpSourceDataTable, tmpTargetDataTable, tmpTargetDataTable_l)
            End With

        End Function

        ''' <summary>
        ''' Builds a new RegressUtil from only the fields copied here: the overall enabled flag and,
        ''' per column, the enabled flag, three auto-regression flags and the method. DoRegress runs
        ''' on that copy. A disabled or empty definition returns False with a count of 0 before any
        ''' copying.
        ''' </summary>
        Public Function DoReportRegress( _
                                    ByVal tmpSourceDataTable As DataTable, _
                                    ByRef tmpTargetDataTable As DataTable, _
                                    ByVal tmpRegressDef As AggregateUtil.RegressUtil, _
                                    ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim tmpRegressUtil As New AggregateUtil.RegressUtil
            Dim Idx As Integer

            DoReportRegress = False
            tmpTargetDataTable_l = 0

            With tmpRegressDef
                If .bIsEnabled = False Then Exit Function
            End With

            If tmpRegressDef.aColumnRegressDef Is Nothing Then Exit Function
            If tmpRegressDef.aColumnRegressDef.Length = 0 Then Exit Function

            With tmpRegressDef
                tmpRegressUtil.bIsEnabled = .bIsEnabled

                tmpRegressUtil.aColumnRegressDef = Nothing

                For Idx = 0 To tmpRegressDef.aColumnRegressDef.Length - 1
                    ReDim Preserve tmpRegressUtil.aColumnRegressDef(Idx)

                    tmpRegressUtil.aColumnRegressDef(Idx) = New AggregateUtil.ColumnRegressionDef

                    tmpRegressUtil.aColumnRegressDef(Idx).bIsEnabled = .aColumnRegressDef(Idx).bIsEnabled
                    tmpRegressUtil.aColumnRegressDef(Idx).bAutoRegressionForNoRecord = .aColumnRegressDef(Idx).bAutoRegressionForNoRecord
                    tmpRegressUtil.aColumnRegressDef(Idx).bAutoRegressionForNoData = .aColumnRegressDef(Idx).bAutoRegressionForNoData
                    tmpRegressUtil.aColumnRegressDef(Idx).bAutoRegressionForNotAvailableData = .aColumnRegressDef(Idx).bAutoRegressionForNotAvailableData
                    tmpRegressUtil.aColumnRegressDef(Idx).RegressMethod = .aColumnRegressDef(Idx).RegressMethod

                Next
            End With

            DoReportRegress = tmpRegressUtil.DoRegress(tmpSourceDataTable, tmpTargetDataTable, tmpTargetDataTable_l)

        End Function

        ''' <summary>
        ''' Chart version of DoReportRegress. Slot 0 is filled from tmpDateTimeAxis.RegressionDef
        ''' and each series definition moves up by one, so the axis column lines up with the first
        ''' table column. tmpDateTimeAxis must not be Nothing once the early checks pass.
        ''' </summary>
        Public Function DoReportRegress( _
                                    ByVal tmpSourceDataTable As DataTable, _
                                    ByRef tmpTargetDataTable As DataTable, _
                                    ByVal tmpDateTimeAxis As ChartReport.DateTimeAxis, _
                                    ByVal tmpRegressDef As AggregateUtil.RegressUtil, _
                                    ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim tmpRegressUtil As New AggregateUtil.RegressUtil
            Dim Idx As Integer

            DoReportRegress = False
            tmpTargetDataTable_l = 0

            With tmpRegressDef
                If .bIsEnabled = False Then Exit Function
            End With

            If tmpRegressDef.aColumnRegressDef Is Nothing Then Exit Function
            If tmpRegressDef.aColumnRegressDef.Length = 0 Then Exit Function

            tmpRegressUtil.aColumnRegressDef = Nothing
            'Push Column No. 1
            ReDim Preserve tmpRegressUtil.aColumnRegressDef(0)

            tmpRegressUtil.aColumnRegressDef(0) = New AggregateUtil.ColumnRegressionDef

            tmpRegressUtil.aColumnRegressDef(0).bIsEnabled = tmpDateTimeAxis.RegressionDef.bIsEnabled
            tmpRegressUtil.aColumnRegressDef(0).RegressMethod = tmpDateTimeAxis.RegressionDef.RegressMethod
            tmpRegressUtil.aColumnRegressDef(0).bAutoRegressionForNoData = tmpDateTimeAxis.RegressionDef.bAutoRegressionForNoData
            tmpRegressUtil.aColumnRegressDef(0).bAutoRegressionForNoRecord = tmpDateTimeAxis.RegressionDef.bAutoRegressionForNoRecord
            tmpRegressUtil.aColumnRegressDef(0).bAutoRegressionForNotAvailableData = tmpDateTimeAxis.RegressionDef.bAutoRegressionForNotAvailableData

            With tmpRegressDef
                tmpRegressUtil.bIsEnabled = .bIsEnabled
                For Idx = 0 To .aColumnRegressDef.Length - 1
                    ReDim Preserve tmpRegressUtil.aColumnRegressDef(Idx + 1)
                    tmpRegressUtil.aColumnRegressDef(Idx + 1) = New AggregateUtil.ColumnRegressionDef
                    tmpRegressUtil.aColumnRegressDef(Idx + 1).bIsEnabled = .aColumnRegressDef(Idx).bIsEnabled
                    tmpRegressUtil.aColumnRegressDef(Idx + 1).bAutoRegressionForNoRecord = .aColumnRegressDef(Idx).bAutoRegressionForNoRecord
                    tmpRegressUtil.aColumnRegressDef(Idx + 1).bAutoRegressionForNoData = .aColumnRegressDef(Idx).bAutoRegressionForNoData
                    tmpRegressUtil.aColumnRegressDef(Idx + 1).bAutoRegressionForNotAvailableData = .aColumnRegressDef(Idx).bAutoRegressionForNotAvailableData
                    tmpRegressUtil.aColumnRegressDef(Idx + 1).RegressMethod = .aColumnRegressDef(Idx).RegressMethod
                Next
            End With

            DoReportRegress = tmpRegressUtil.DoRegress(tmpSourceDataTable, tmpTargetDataTable, tmpTargetDataTable_l)

        End Function


        ''' <summary>
        ''' Copies the two row-display flags and each column's three marks into a fresh
        ''' ReplaceBlankUtil and runs DoReplaceBlank on it. A disabled definition, or one without
        ''' column definitions, returns False with a count of 0.
        ''' </summary>
        Public Function DoReportReplaceBlank( _
                                    ByVal tmpSourceDataTable As DataTable, _
                                    ByRef tmpTargetDataTable As DataTable, _
                                    ByVal tmpReplaceBlankDef As AggregateUtil.ReplaceBlankUtil, _
                                    ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim tmpReplaceBlankUtil As New AggregateUtil.ReplaceBlankUtil
            Dim Idx As Integer

            DoReportReplaceBlank = False
            tmpTargetDataTable_l = 0

            With tmpReplaceBlankDef
                If .bIsEnabled = False Then Exit Function
            End With

            If tmpReplaceBlankDef.aColumnReplaceBlankDef Is Nothing Then Exit Function
            If tmpReplaceBlankDef.aColumnReplaceBlankDef.Length = 0 Then Exit Function

            With tmpReplaceBlankDef
                tmpReplaceBlankUtil.bIsEnabled = .bIsEnabled
                tmpReplaceBlankUtil.bDisplayNoRecordDataRow = .bDisplayNoRecordDataRow
                tmpReplaceBlankUtil.bDisplayNotAvailableDataRow = .bDisplayNotAvailableDataRow
                tmpReplaceBlankUtil.aColumnReplaceBlankDef = Nothing
                For Idx = 0 To .aColumnReplaceBlankDef.Length - 1
                    ReDim Preserve tmpReplaceBlankUtil.aColumnReplaceBlankDef(Idx)
                    tmpReplaceBlankUtil.aColumnReplaceBlankDef(Idx) = New AggregateUtil.ColumnReplaceBlankDef
                    tmpReplaceBlankUtil.aColumnReplaceBlankDef(Idx).NoRecordMark = .aColumnReplaceBlankDef(Idx).NoRecordMark
                    tmpReplaceBlankUtil.aColumnReplaceBlankDef(Idx).NoDataMark = .aColumnReplaceBlankDef(Idx).NoDataMark
                    tmpReplaceBlankUtil.aColumnReplaceBlankDef(Idx).NotAvailableDataMark = .aColumnReplaceBlankDef(Idx).NotAvailableDataMark
                Next
            End With

            DoReportReplaceBlank = tmpReplaceBlankUtil.DoReplaceBlank(tmpSourceDataTable, tmpTargetDataTable, tmpTargetDataTable_l)

        End Function

        ''' <summary>
        ''' Runs a single-value SQL statement on RawDataConn and returns whatever ExecuteScalar
        ''' produced. Empty SQL text and execution errors return Nothing, the latter reported with
        ''' the message key "msgSQLCommandFailed". A failed reconnect returns the Boolean False
        ''' instead, so callers see different result types for different failures.
        ''' </summary>
        Public Function ExecuteSQLCommandScalar(ByVal tmpSQLCommandStr As String) As Object
            Dim tmpCmd As OleDbCommand
            Dim ui As MsgBoxResult
            Dim st As Date
            Dim DataString As String
            Dim tmpResult As Object

            If tmpSQLCommandStr.Length = 0 Then
                MsgBox("ExecuteSQLCommandScalar Error!" & vbCrLf & _
                      "SQL command string is empty.", vbCritical, "DBREportUtil.vb::DBReportInfoReport::ExecuteSQLCommandScalar()")
                ExecuteSQLCommandScalar = Nothing
                Exit Function
            End If

            ' Only an existing connection that is not open gets reconnected. The old object is
            ' overwritten without Close. When CreateDataConn fails, RawDataConn becomes Nothing,
            ' and a later LoadData then skips its body.
            If IsNothing(Me.RawDataConn) = False AndAlso Me.RawDataConn.State <> ConnectionState.Open Then
                st = Now
                Me.RawDataConn = Me.CreateDataConn
                DataString = "CreateDataConn(): " & DateDiff(DateInterval.Second, st, Now)
                If Me.RawDataConn Is Nothing Then
                    ExecuteSQLCommandScalar = False
                    Exit Function
                End If
            End If

            ' A new command is built on every call and bound to the current RawDataConn. Any
            ' exception from ExecuteScalar, including one caused by a missing connection, ends in
            ' the Catch below.
            tmpCmd = New OleDbCommand(tmpSQLCommandStr, Me.RawDataConn)

            Try
                tmpResult = tmpCmd.ExecuteScalar()
            Catch ex As Exception
                MLDNetUtil.MLMsgBox(vbCritical, "msgSQLCommandFailed", ui, Application.ProductName, tmpSQLCommandStr)
                ExecuteSQLCommandScalar = Nothing
                Exit Function
            End Try

            ExecuteSQLCommandScalar = tmpResult
            Exit Function

        End Function

        ''' <summary>
        ''' Builds a SELECT from the report definition. TEXT uses every column's FieldName. A CHART
        ''' with ChartType "XYChart" uses the key time field when set, then the X and Y columns. Any
        ''' other chart uses the key time field followed by every series column. For example, a TEXT
        ''' report with columns A and B reading from Log gives "SELECT [A],[B] FROM [Log]". The
        ''' command has no trailing semicolon and no key-field sort.
        ''' </summary>
        Public Function mkSelectCommandStr() As String
            Dim SelectFieldNameStr As String = Space(0)
            Dim tmpIsNoFieldNameDelimiter As Boolean = Me.DataSource.IsNoFieldNameDelimiter
            Dim tmpIsNoTableNameDelimiter As Boolean = Me.DataSource.IsNoTableNameDelimiter
            Dim SelectCommandStr As String

            ' Any ReportType other than TEXT or CHART leaves the field list empty, which becomes
            ' "*" below. For TEXT, aColumnDef must not be Nothing, since For Each over Nothing
            ' throws.
            Select Case UCase(Me.ReportType)
                Case "TEXT"
                    With Me.TextReportDef
                        Dim ColumnDef As TextReportUtil.ReportColumnDef
                        For Each ColumnDef In .aColumnDef
                            If SelectFieldNameStr.Length > 0 Then SelectFieldNameStr = SelectFieldNameStr & ","
                            If tmpIsNoFieldNameDelimiter = False Then SelectFieldNameStr = SelectFieldNameStr & "["
                            SelectFieldNameStr = SelectFieldNameStr & ColumnDef.FieldName
                            If tmpIsNoFieldNameDelimiter = False Then SelectFieldNameStr = SelectFieldNameStr & "]"
                        Next
                    End With

                Case "CHART"
                    ' The chart type is compared as exact, case-sensitive text, so only "XYChart"
                    ' takes the X/Y path.
                    If Me.ChartReportDef.ChartType = "XYChart" Then
                        If Me.DateTimeDef.KeyDateTimeFieldName.Length > 0 Then
                            SelectFieldNameStr = IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "[") & _
                                                       Me.DateTimeDef.KeyDateTimeFieldName & _
                                                       IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "]")
                        End If

                        ' Both branches append the same bracketed name and differ only in the
                        ' leading comma. A comma is added only when a field already precedes it.
                        If SelectFieldNameStr.Length > 0 Then
                            SelectFieldNameStr = SelectFieldNameStr & "," & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "[") & _
                                                 ChartReportDef.XYDataSeriesDef.XDataColumnName & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "]")
                        Else
                            SelectFieldNameStr = SelectFieldNameStr & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "[") & _
                                                 ChartReportDef.XYDataSeriesDef.XDataColumnName & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "]")
                        End If

                        If SelectFieldNameStr.Length > 0 Then
                            SelectFieldNameStr = SelectFieldNameStr & "," & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "[") & _
                                                 ChartReportDef.XYDataSeriesDef.YDataColumnName & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "]")
                        Else
                            SelectFieldNameStr = SelectFieldNameStr & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "[") & _
                                                 ChartReportDef.XYDataSeriesDef.YDataColumnName & _
                                                 IIf(tmpIsNoFieldNameDelimiter = True, Space(0), "]")
                        End If

                    Else
                        ' For non-XY charts the key time field is put first without a length
                        ' check, so the time column is always column 0 of the result.
                        ' DoReportAggregate and DoReportRegress rely on this position for their
                        ' axis definition.
                        SelectFieldNameStr = Me.DateTimeDef.KeyDateTimeFieldName
                        If tmpIsNoFieldNameDelimiter = False Then SelectFieldNameStr = "[" & SelectFieldNameStr & "]"
                        With Me.ChartReportDef
                            Dim ColumnDef As ChartReport.DataSeriesDef
                            For Each ColumnDef In .aDataSeriesDef
                                If SelectFieldNameStr.Length > 0 Then SelectFieldNameStr = SelectFieldNameStr & ","
                                If tmpIsNoFieldNameDelimiter = False Then SelectFieldNameStr = SelectFieldNameStr & "["
                                SelectFieldNameStr = SelectFieldNameStr & ColumnDef.DataColumnName
                                If tmpIsNoFieldNameDelimiter = False Then SelectFieldNameStr = SelectFieldNameStr & "]"
                            Next
                        End With
                    End If

            End Select

            If SelectFieldNameStr.Length = 0 Then SelectFieldNameStr = "*"
            ' The list is written back into DataSource, so CreateDataAdapter in SelectMode 1 uses
            ' it later. Any SelectFieldNameStr set beforehand is replaced on every call.
            Me.DataSource.SelectFieldNameStr = SelectFieldNameStr

            With Me.DataSource
                SelectCommandStr = Space(0)
                SelectCommandStr = SelectCommandStr & "SELECT " & .SelectFieldNameStr

                ' Len returns 0 for Nothing as well as for empty text, so a missing table name
                ' simply drops the FROM clause rather than failing here.
                If Len(.SelectFromStr) > 0 Then
                    If tmpIsNoTableNameDelimiter = True Then
                        SelectCommandStr = SelectCommandStr & " FROM " & .SelectFromStr
                    Else
                        SelectCommandStr = SelectCommandStr & " FROM [" & .SelectFromStr & "]"
                    End If
                End If

                ' SelectWhereStr, SelectOrderByStr and SelectGroupOnStr are inserted as raw SQL
                ' after their keywords, without brackets or quoting.
                If Len(.SelectWhereStr) > 0 Then SelectCommandStr = SelectCommandStr & " WHERE " & .SelectWhereStr

                If Len(.SelectOrderByStr) > 0 Then
                    SelectCommandStr = SelectCommandStr & " ORDER BY " & .SelectOrderByStr
                End If

                If Len(.SelectGroupOnStr) > 0 Then SelectCommandStr = SelectCommandStr & " GROUP ON " & .SelectGroupOnStr

                If Len(SelectCommandStr) > 0 Then SelectCommandStr = SelectCommandStr

            End With

            mkSelectCommandStr = SelectCommandStr

        End Function

        ''' <summary>
        ''' The connection comes from Me's settings, while the adapter and table come from
        ''' tmpReport's query settings. On success the new connection, adapter and table replace
        ''' RawDataConn, RawDataAdapter and RawDataTable. A missing table shows a message, sets
        ''' False and calls sysExit. Fill is not wrapped in Try, so its exceptions reach the caller.
        ''' </summary>
        Public Function PrepareDataSource(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport) As Boolean
            Dim st As Date
            Dim DataString As String
            Dim tmpConn As New OleDbConnection
            Dim tmpOleDbDataAdapter As New System.Data.OleDb.OleDbDataAdapter
            Dim tmpDataTable As New DataTable
            Dim tmpTableName As String = tmpReport.DataSource.SelectFromStr

            st = Now
            tmpConn = Me.CreateDataConn()
            ' DateDiff counts whole elapsed seconds, so any step shorter than a second shows as 0
            ' in the timing text displayed below.
            DataString = "CreateDataConn(): " & DateDiff(DateInterval.Second, st, Now)
            If tmpConn Is Nothing Then
                PrepareDataSource = False
                Exit Function
            End If

            'Check if a table is exist on datasource
            Dim IsTableExist As Boolean = OleDBDNetUtil.IsOleDbTableExist(tmpConn, tmpTableName)
            If IsTableExist = False Then
                MsgBox("The table[" & tmpTableName & "] is not exist!", vbCritical, Application.ProductName)
                PrepareDataSource = False
                sysExit()
            End If

            'Create DataAdapter
            st = Now
            tmpOleDbDataAdapter = Me.CreateDataAdapter(tmpReport, tmpConn)
            DataString = DataString & vbCrLf & "CreateDataAdapter(): " & DateDiff(DateInterval.Second, st, Now)
            If tmpOleDbDataAdapter Is Nothing Then
                tmpConn.Close()
                PrepareDataSource = False
                Exit Function
            End If

            'Fill DataTable
            st = Now
            tmpOleDbDataAdapter.Fill(tmpDataTable)
            DataString = DataString & vbCrLf & "DataAdapter.Fill(): " & DateDiff(DateInterval.Second, st, Now)

            MsgBox(DataString, vbOKOnly, Nothing)

            ' With gDebugMode 0 the raw table's default view refuses new rows. Any debug level
            ' allows them.
            If gDebugMode = 0 Then
                tmpDataTable.DefaultView.AllowNew = False
            Else
                tmpDataTable.DefaultView.AllowNew = True
            End If

            ' The previous connection is closed before the new one is stored, so at most one
            ' connection stays referenced by this report. The adapter is kept alongside the table
            ' it filled.
            If Me.RawDataConn IsNot Nothing Then Me.RawDataConn.Close()
            Me.RawDataConn = tmpConn
            Me.RawDataAdapter = tmpOleDbDataAdapter
            Me.RawDataTable = tmpDataTable

            PrepareDataSource = True

        End Function

        ''' <summary>
        ''' Rebuilds QueryDataView over RawDataTable, filtered by Me.DataQuery.RowFilterStr. The
        ''' view is cleared first, so when RawDataTable is Nothing the method returns False and
        ''' leaves QueryDataView as Nothing. Setting RowFilter parses the expression, so a malformed
        ''' filter throws here.
        ''' </summary>
        Public Function PrepareQueryDataView(ByVal tmpReportDataQuery As DBReportInfoUtil.DBReportInfoReportDataQuery) As Boolean

            Me.QueryDataView = Nothing

            If Me.RawDataTable Is Nothing Then
                PrepareQueryDataView = False
                Exit Function
            End If

            Me.QueryDataView = New DataView(Me.RawDataTable)

            With Me.DataQuery
                ' An empty RowFilterStr applies no filter, so the view shows every raw row.
                If .RowFilterStr.Length > 0 Then
                    Me.QueryDataView.RowFilter = .RowFilterStr
                End If
            End With

            ' With gDebugMode 0 the view is read-only. Any debug level allows adding, deleting and
            ' editing through it.
            If gDebugMode = 0 Then
                Me.QueryDataView.AllowNew = False
                Me.QueryDataView.AllowDelete = False
                Me.QueryDataView.AllowEdit = False
            Else
                Me.QueryDataView.AllowNew = True
                Me.QueryDataView.AllowDelete = True
                Me.QueryDataView.AllowEdit = True
            End If

            PrepareQueryDataView = True

        End Function

        ''' <summary>
        ''' Writes QueryDateTimeRowFilterStr for the chosen range type. Type 0 clears it. Type 1
        ''' takes its bounds from the From and To definitions. Type 2 starts at the selected moment
        ''' and ends one YEAR, MONTH, DAY or HOUR later. Type 3 leaves the previous string in place.
        ''' The result is "(key &gt;= start) AND (key &lt; end)", so the end moment itself is
        ''' excluded.
        ''' </summary>
        Public Sub mkQueryDateTimeRowFilterStr(ByVal tmpQueryDateTimeType As Integer)
            Dim QueryDateTimeDef As New QueryUtil.clsQueryDateTimeDef
            Dim IsNoFieldNameDelimiter As Boolean = Me.DataSource.IsNoFieldNameDelimiter
            Dim IsDateFunctionName As String = Me.DataSource.IsDateFunctionName
            Dim QueryDateTimeStartStr As String = Space(0)
            Dim QueryDateTimeEndStr As String = Space(0)
            Dim KeyDateTimeFieldNameStr As String

            Dim DateTimeStr As String
            Dim tmpDateTime As Date

            Dim QueryDateTimeSelectStyleStr As String

            KeyDateTimeFieldNameStr = Me.DateTimeDef.KeyDateTimeFieldName
            QueryDateTimeSelectStyleStr = Space(0)
            ' The bounds are reset before the type switch, so early exits also leave them at the
            ' Date default rather than at stale values.
            Me.DataQuery.QueryDateTimeStart = Nothing
            Me.DataQuery.QueryDateTimeEnd = Nothing

            Select Case tmpQueryDateTimeType
                Case 0
                    Me.DataQuery.QueryDateTimeRowFilterStr = Space(0)
                    Exit Sub

                Case 1
                    ' Each bound comes from that definition's own mkDateTimeStr text, which is
                    ' also parsed below and, in TO_DATE mode, placed into the filter unchanged.
                    QueryDateTimeStartStr = Me.DataQuery.QueryDateTimeFromDetailMode.mkDateTimeStr
                    QueryDateTimeEndStr = Me.DataQuery.QueryDateTimeToDetailMode.mkDateTimeStr

                Case 2
                    QueryDateTimeSelectStyleStr = Me.DataQuery.QueryDateTimeSelectStyle

                    QueryDateTimeStartStr = Me.DataQuery.QueryDateTimeSelectDetailMode.mkDateTimeStr
                    ' The end bound is worked out on the separate QueryDateTimeDef object and
                    ' written back into its parts, and mkDateTimeStr of that object gives the end
                    ' text.
                    Me.DataQuery.QueryDateTimeSelectDetailMode.Copy(QueryDateTimeDef)
                    With QueryDateTimeDef
                        DateTimeStr = CStr(.Year.Value) & "/" & CStr(.Month.Value) & "/" & CStr(.Day.Value) & " " & _
                                      CStr(.Hour.Value) & ":" & CStr(.Miniute.Value) & ":" & CStr(.Second.Value)
                        tmpDateTime = CDate("#" + DateTimeStr + "#")

                        ' Adding one unit uses DateAdd, which clamps to the end of the month. For
                        ' example 2024/1/31 with MONTH ends at 2024/2/29. A style not listed
                        ' leaves the end equal to the start, and the half-open range then matches
                        ' no rows.
                        Select Case UCase(QueryDateTimeSelectStyleStr)
                            Case "YEAR"
                                tmpDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Year, 1, tmpDateTime)
                            Case "MONTH"
                                tmpDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, tmpDateTime)
                            Case "DAY"
                                tmpDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, tmpDateTime)
                            Case "HOUR"
                                tmpDateTime = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 1, tmpDateTime)
                        End Select

                        .Year.Value = Year(tmpDateTime)
                        .Month.Value = Month(tmpDateTime)
                        .Day.Value = DateAndTime.Day(tmpDateTime)
                        .Hour.Value = Hour(tmpDateTime)
                        .Miniute.Value = Minute(tmpDateTime)
                        .Second.Value = Second(tmpDateTime)

                    End With
                    QueryDateTimeEndStr = QueryDateTimeDef.mkDateTimeStr

                Case 3
                    Exit Sub

                Case Else
                    MsgBox("Undefined QueryDateTimeType [" & tmpQueryDateTimeType & "]", vbCritical, Application.ProductName)
                    Exit Sub
            End Select

            With Me.DataQuery
                ' Both texts are parsed into dates and stored, so the # and quote forms below can
                ' reformat them, and other code can read the numeric range.
                .QueryDateTimeStart = CDate("#" & QueryDateTimeStartStr & "#")
                .QueryDateTimeEnd = CDate("#" & QueryDateTimeEndStr & "#")
            End With

            ' Brackets keep field names containing spaces or reserved words valid inside the
            ' filter expression.
            If Not IsNoFieldNameDelimiter Then
                KeyDateTimeFieldNameStr = "[" & KeyDateTimeFieldNameStr & "]"
            End If

            ' TO_DATE keeps the mkDateTimeStr text and wraps it with the 'yyyy/mm/dd hh24:mi:ss'
            ' mask. The other two forms reformat the parsed date in a 12-hour clock with a
            ' designator. For example, 2024/01/05 14:30:00 in the # form becomes "#2024/01/05
            ' 02:30:00 PM#".
            Select Case UCase(IsDateFunctionName)
                Case "TO_DATE"
                    QueryDateTimeStartStr = IsDateFunctionName & "('" _
                                + QueryDateTimeStartStr + "', 'yyyy/mm/dd hh24:mi:ss')"
                    QueryDateTimeEndStr = IsDateFunctionName & "('" _
                                + QueryDateTimeEndStr + "', 'yyyy/mm/dd hh24:mi:ss')"
                Case "'"
                    QueryDateTimeStartStr = "'" _
                                + Format(Me.DataQuery.QueryDateTimeStart, "yyyy/MM/dd hh:mm:ss tt") + "'"
                    QueryDateTimeEndStr = "'" _
                                + Format(Me.DataQuery.QueryDateTimeEnd, "yyyy/MM/dd hh:mm:ss tt") + "'"
                Case Else
                    QueryDateTimeStartStr = "#" _
                                + Format(Me.DataQuery.QueryDateTimeStart, "yyyy/MM/dd hh:mm:ss tt") + "#"
                    QueryDateTimeEndStr = "#" _
                                + Format(Me.DataQuery.QueryDateTimeEnd, "yyyy/MM/dd hh:mm:ss tt") + "#"
            End Select

            ' The "tt" designator follows the current culture. These two culture-specific
            ' designators are swapped for AM and PM so the literal can be parsed where it is used.
            QueryDateTimeStartStr = Replace(QueryDateTimeStartStr, "上午", "AM")
            QueryDateTimeStartStr = Replace(QueryDateTimeStartStr, "下午", "PM")
            QueryDateTimeEndStr = Replace(QueryDateTimeEndStr, "上午", "AM")
            QueryDateTimeEndStr = Replace(QueryDateTimeEndStr, "下午", "PM")

            ' Lower bound inclusive, upper bound exclusive. With the DAY style a start of
            ' 2024/01/05 00:00:00 ends at 2024/01/06 00:00:00, which covers exactly one calendar
            ' day with no overlap into the next.
            Me.DataQuery.QueryDateTimeRowFilterStr = "(" & KeyDateTimeFieldNameStr & " >= " & QueryDateTimeStartStr & ") AND (" & _
                                                     KeyDateTimeFieldNameStr & " < " & QueryDateTimeEndStr & ")"

        End Sub

        ''' <summary>
        ''' Builds one clause per definition that is enabled and whose FieldData is non-empty and
        ''' not "&lt;NONE&gt;" in any letter case or "&lt;無&gt;". Each clause after the first is
        ''' joined by its own PrefixOp, so the first definition's PrefixOp is never used. For
        ''' example, Area = 'N1' and then AND Qty &gt; 5 give " ([Area]  =  'N1' ) AND ([Qty]  &gt;
        ''' 5 ) ".
        ''' </summary>
        Public Sub mkQueryFieldDataRowFilterStr()
            Dim QueryFieldDataDef As QueryForFormUtil.QueryFieldDataDef
            Dim FieldDataStr As String
            Dim IsNoFieldNameDelimiter As Boolean = Me.DataSource.IsNoFieldNameDelimiter
            Dim tmpDateTime As Date
            Dim LeftRightQuoteStr As String
            Dim QueryFieldDataRowFilterStr As String = Space(0)

            If Not IsNothing(Me.DataQuery.aQueryFieldDataDef) Then
                For Each QueryFieldDataDef In Me.DataQuery.aQueryFieldDataDef
                    With QueryFieldDataDef
                        FieldDataStr = .FieldData
                        ' The empty branches just skip the definition, so disabled or blank rows
                        ' add nothing and no joining operator either.
                        If .IsEnabled = False Then
                        ElseIf FieldDataStr = "" Or UCase(FieldDataStr) = "<NONE>" Or FieldDataStr = "<無>" Then
                        Else
                            ' The operator is appended directly before the opening " (", so
                            ' PrefixOp supplies its own spacing in front, for example " AND".
                            If QueryFieldDataRowFilterStr.Length > 0 Then QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr & .PrefixOp
                            QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr & " ("
                            If IsNoFieldNameDelimiter = True Then
                                QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr & .FieldName
                            Else
                                QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr & "[" & .FieldName & "] "
                            End If
                            QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr & " " & .Op & " "
                            ' Types TEXT and C take single quotes. Types D and DATETIME take the
                            ' date delimiter chosen by IsDateFunctionName. Any other type, such as
                            ' a number, is inserted bare.
                            Select Case UCase(.FieldType)
                                Case "TEXT", "C"
                                    LeftRightQuoteStr = "'"
                                Case "D", "DATETIME"
                                    Select Case UCase(Me.DataSource.IsDateFunctionName)
                                        Case "TO_DATE"
                                            LeftRightQuoteStr = Space(0)
                                        Case "'"
                                            LeftRightQuoteStr = "'"
                                        Case Else
                                            LeftRightQuoteStr = "#"
                                    End Select
                                Case Else
                                    LeftRightQuoteStr = Space(0)
                            End Select

                            If UCase(.FieldType) = "D" Or _
                                UCase(.FieldType) = "DATETIME" Then
                                ' In TO_DATE mode FieldData goes into the call unchanged.
                                ' Otherwise it is parsed and reformatted as "yyyy/MM/dd hh:mm:ss
                                ' tt" between the chosen delimiters, in the same way as the
                                ' date-range filter.
                                If UCase(Me.DataSource.IsDateFunctionName) = "TO_DATE" Then
                                    QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr + " TO_DATE('" + .FieldData + "', 'yyyy/mm/dd hh24:mi:ss') "
                                Else
                                    tmpDateTime = CDate("#" & .FieldData & "#")
                                    QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr + " " + LeftRightQuoteStr + Format(tmpDateTime, "yyyy/MM/dd hh:mm:ss tt") + LeftRightQuoteStr + " "
                                End If
                            Else
                                QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr + " " + LeftRightQuoteStr + .FieldData + LeftRightQuoteStr + " "
                            End If

                            If UCase(.FieldType) = "D" Or _
                                UCase(.FieldType) = "DATETIME" Then
                                ' The designator swap runs over the whole accumulated filter
                                ' string after each date clause is added.
                                QueryFieldDataRowFilterStr = Replace(QueryFieldDataRowFilterStr, "上午", "AM")
                                QueryFieldDataRowFilterStr = Replace(QueryFieldDataRowFilterStr, "下午", "PM")
                            End If
                            QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr + ") "
                        End If
                    End With
                Next
            End If

            Me.DataQuery.QueryFieldDataRowFilterStr = QueryFieldDataRowFilterStr

        End Sub

        ''' <summary>
        ''' When the flag is set and UserDefFilterStr is not empty, every "{Name}" tag in that text
        ''' is replaced by the matching variable's value, formatted by its Type. Otherwise the text
        ''' filter becomes empty. For example, "Qty &gt; {Min}" with Min of type N and content
        ''' "12abc" gives "Qty &gt; 12" through Val. With empty content it gives "Qty &gt; Null".
        ''' </summary>
        Public Sub mkQueryTextRowFilterStr(ByVal tmpIsmkQueryTextRowFilterStr As Boolean)
            'Process "QueryUserDefTextPart"
            Dim QueryVariable As QueryForFormUtil.QueryVariable

            'Text Part of Data Query
            Dim IsNoFieldNameDelimiter As Boolean = Me.DataSource.IsNoFieldNameDelimiter
            Dim TagStr As String
            Dim QueryVariableContent As String
            Dim QueryVariableLeftQuote As String
            Dim QueryVariableRightQuote As String
            Dim tmpDateTime As Date
            Dim QueryVariableTextPartStr As String = Space(0)

            If tmpIsmkQueryTextRowFilterStr = True Then
                If IsNothing(Me.DataQuery.UserDefFilterStr) = False AndAlso Me.DataQuery.UserDefFilterStr.Length > 0 Then
                    QueryVariableTextPartStr = Me.DataQuery.UserDefFilterStr
                    If IsNothing(Me.DataQuery.aQueryVariable) = False Then
                        If Me.DataQuery.aQueryVariable.Length > 0 Then
                            For Each QueryVariable In Me.DataQuery.aQueryVariable
                                With QueryVariable
                                    QueryVariableContent = Space(0)
                                    Dim QueryVariableType As String = .Type
                                    TagStr = "{" & .Name & "}"
                                    ' Len of Nothing is 0, so a variable without content keeps the
                                    ' empty value and is later turned into Null when its type
                                    ' calls for that.
                                    If Len(.Content) > 0 Then
                                        QueryVariableContent = QueryVariable.Content
                                    End If

                                    ' C takes single quotes, N is converted through Val, D and
                                    ' DATETIME follow IsDateFunctionName, F is a field name in
                                    ' brackets, and other types are inserted as written. Only the
                                    ' checks in the Null case further below compare N and C
                                    ' without UCase.
                                    Select Case UCase(QueryVariableType)
                                        Case "C"
                                            QueryVariableLeftQuote = "'"
                                            QueryVariableRightQuote = "'"

                                        Case "N"
                                            QueryVariableLeftQuote = Space(0)
                                            QueryVariableRightQuote = Space(0)
                                            If Len(Trim(QueryVariableContent)) > 0 Then
                                                ' Val keeps the leading numeric part and returns a
                                                ' Double, which is stored back as text. For example
                                                ' "3.50" becomes "3.5" and "abc" becomes "0".
                                                QueryVariableContent = Val(QueryVariableContent)
                                            End If

                                        Case "DATETIME", "D"
                                            Select Case UCase(Me.DataSource.IsDateFunctionName)
                                                Case "TO_DATE"
                                                    QueryVariableLeftQuote = Space(0)
                                                    QueryVariableRightQuote = Space(0)
                                                Case "'"
                                                    QueryVariableLeftQuote = "'"
                                                    QueryVariableRightQuote = "'"
                                                Case Else
                                                    QueryVariableLeftQuote = "#"
                                                    QueryVariableRightQuote = "#"
                                            End Select

                                        ' Type F inserts a field name rather than a value, so the
                                        ' text can reference a column chosen at run time.
                                        ' IsNoFieldNameDelimiter drops the brackets in the same
                                        ' way as elsewhere.
                                        Case "F"
                                            QueryVariableLeftQuote = "["
                                            QueryVariableRightQuote = "]"
                                            If IsNoFieldNameDelimiter Then
                                                QueryVariableLeftQuote = Space(0)
                                                QueryVariableRightQuote = Space(0)
                                            End If

                                        Case Else
                                            QueryVariableLeftQuote = Space(0)
                                            QueryVariableRightQuote = Space(0)

                                    End Select

                                    ' Empty content of type N, C or a date type becomes the bare word
                                    ' Null. N and C are compared exactly as written here, so only
                                    ' upper-case N and C do this.
                                    Select Case True
                                        Case QueryVariableType = "N" And QueryVariableContent = Space(0), _
                                                QueryVariableType = "C" And QueryVariableContent = Space(0), _
                                                (UCase(QueryVariableType) = "D" Or UCase(QueryVariableType) = "DATETIME") And QueryVariableContent = Space(0)
                                            QueryVariableContent = "Null"
                                        Case UCase(QueryVariableType) = "D", _
                                                UCase(QueryVariableType) = "DATETIME"
                                            If UCase(Me.DataSource.IsDateFunctionName) = "TO_DATE" Then
                                                QueryVariableContent = " TO_DATE('" + QueryVariableContent + "', 'yyyy/mm/dd hh24:mi:ss') "
                                            Else
                                                tmpDateTime = CDate("#" & QueryVariableContent & "#")
                                                QueryVariableContent = QueryVariableLeftQuote + Format(tmpDateTime, "yyyy/MM/dd hh:mm:ss tt") + QueryVariableRightQuote
                                            End If
                                        Case Else
                                            QueryVariableContent = QueryVariableLeftQuote & QueryVariableContent & QueryVariableRightQuote
                                    End Select

                                    ' Only date variables get the designator swap. It is a
                                    ' case-sensitive binary replace, applied after the value has
                                    ' been formatted.
                                    If UCase(QueryVariableType) = "D" Or _
                                        UCase(QueryVariableType) = "DATETIME" Then
                                        QueryVariableContent = Replace(QueryVariableContent, "下午", "PM", , , vbBinaryCompare)
                                        QueryVariableContent = Replace(QueryVariableContent, "上午", "AM", , , vbBinaryCompare)
                                    End If

                                    ' Tags are matched case-sensitively and every occurrence is
                                    ' replaced. A tag that no variable names stays in the text
                                    ' literally, braces included.
                                    QueryVariableTextPartStr = Replace(QueryVariableTextPartStr, TagStr, QueryVariableContent, , , vbBinaryCompare)

                                End With

                            Next
                        End If
                    End If

                End If
            End If

            'Process the Text Part of QueryFilterstring
            Me.DataQuery.QueryTextRowFilterStr = QueryVariableTextPartStr

        End Sub

        ''' <summary>
        ''' Joins the non-empty partial filters in a fixed order: date range, field conditions, then
        ''' free text. Each new part is ANDed with everything before it, wrapped in parentheses.
        ''' With all three present the result is "((D) AND (F)) AND (T)". With none, RowFilterStr
        ''' becomes empty and PrepareQueryDataView applies no filter.
        ''' </summary>
        Public Sub PrepareRowFilterStr()
            Dim tmpRowFilterStr As String = Space(0)
            With Me.DataQuery
                If IsNothing(.QueryDateTimeRowFilterStr) = False AndAlso .QueryDateTimeRowFilterStr.Length > 0 Then
                    tmpRowFilterStr = .QueryDateTimeRowFilterStr
                End If

                If IsNothing(.QueryFieldDataRowFilterStr) = False AndAlso .QueryFieldDataRowFilterStr.Length > 0 Then
                    If tmpRowFilterStr.Length > 0 Then
                        tmpRowFilterStr = "(" & tmpRowFilterStr & ") AND (" & .QueryFieldDataRowFilterStr & ")"
                    Else
                        tmpRowFilterStr = .QueryFieldDataRowFilterStr
                    End If
                End If

                If IsNothing(.QueryTextRowFilterStr) = False AndAlso Len(.QueryTextRowFilterStr) <> 0 Then
                    If tmpRowFilterStr.Length > 0 Then
                        tmpRowFilterStr = "(" & tmpRowFilterStr & ") AND (" & .QueryTextRowFilterStr & ")"
                    Else
                        tmpRowFilterStr = .QueryTextRowFilterStr
                    End If
                End If
            End With

            Me.DataQuery.RowFilterStr = tmpRowFilterStr
        End Sub

        ''' <summary>
        ''' Empties ReportDataTable, which must already exist, and copies the schema from
        ''' RawDataTable. It then adds one new row per row visible in QueryDataView and returns the
        ''' number of rows copied. Values are copied by column position, so column i of the view
        ''' fills column i of the report table. GenDateTime records when the table was built.
        ''' </summary>
        Public Function mkReportDataTable() As Integer
            Dim tmpDataTableUtil As New DataTableUtil
            Dim DataViewRowIdx As Integer
            Dim ColumnIdx As Integer

            Me.ReportDataTable.Clear()
            tmpDataTableUtil.CopyDataTableSchema(Me.RawDataTable, Me.ReportDataTable)

            DataViewRowIdx = 0
            Dim tmpDataRowView As DataRowView
            Dim tmpDataRow As DataRow
            For Each tmpDataRowView In Me.QueryDataView
                tmpDataRow = Me.ReportDataTable.NewRow
                For ColumnIdx = 0 To Me.ReportDataTable.Columns.Count - 1
                    ' The loop runs over the report table's column count, so the copied schema
                    ' must have no more columns than the view's rows, or the index lookup on the
                    ' row view fails.
                    tmpDataRow.Item(ColumnIdx) = tmpDataRowView.Item(ColumnIdx)
                Next
                Me.ReportDataTable.Rows.Add(tmpDataRow)
                DataViewRowIdx = DataViewRowIdx + 1
            Next

            ' Both branches make the report table read-only through its default view, whatever the
            ' debug level.
            If gDebugMode = 0 Then
                Me.ReportDataTable.DefaultView.AllowNew = False
                Me.ReportDataTable.DefaultView.AllowDelete = False
                Me.ReportDataTable.DefaultView.AllowEdit = False
            Else
                Me.ReportDataTable.DefaultView.AllowNew = False
                Me.ReportDataTable.DefaultView.AllowDelete = False
                Me.ReportDataTable.DefaultView.AllowEdit = False
            End If

            Me.GenDateTime = Now()

            Return DataViewRowIdx
        End Function

        ''' <summary>
        ''' Instead of copying only matching rows, this copies the whole RawDataTable and sets the
        ''' same RowFilter on the copy's DefaultView, returning the count of visible rows.
        ''' ReportDataTable.Rows therefore still holds every raw row, and consumers must read
        ''' through DefaultView. QueryDataView must not be Nothing. GenDateTime is not updated here.
        ''' </summary>
        Public Function mkReportDataTable1() As Integer
            Dim tmpRowCount As Integer

            Me.ReportDataTable = Me.RawDataTable.Copy()
            Me.ReportDataTable.DefaultView.RowFilter = Me.QueryDataView.RowFilter
            tmpRowCount = Me.ReportDataTable.DefaultView.Count

            ' With gDebugMode 0 the default view is read-only. Any debug level allows adding,
            ' deleting and editing through it.
            If gDebugMode = 0 Then
                Me.ReportDataTable.DefaultView.AllowNew = False
                Me.ReportDataTable.DefaultView.AllowDelete = False
                Me.ReportDataTable.DefaultView.AllowEdit = False
            Else
                Me.ReportDataTable.DefaultView.AllowNew = True
                Me.ReportDataTable.DefaultView.AllowDelete = True
                Me.ReportDataTable.DefaultView.AllowEdit = True
            End If

            Return tmpRowCount

        End Function

        ''' <summary>
        ''' Points ChartReportDef.CurChartDataView at ReportDataTable.DefaultView, so a filter set
        ''' by mkReportDataTable1 carries over to the chart. Returns the number of visible rows.
        ''' When ReportDataTable is Nothing it returns 0 before touching CurChartDataView, which
        ''' keeps its previous value.
        ''' </summary>
        Public Function mkCurChartDataView() As Integer
            If IsNothing(Me.ReportDataTable) Then Return 0

            With Me.ChartReportDef
                .CurChartDataView = Nothing
                .CurChartDataView = Me.ReportDataTable.DefaultView
                ' When the table has rows, the count comes from the view, so a filter that hides
                ' every row also gives 0.
                If Me.ReportDataTable.Rows.Count = 0 Then
                    mkCurChartDataView = 0
                Else
                    mkCurChartDataView = .CurChartDataView.Count
                End If
            End With

        End Function

    End Class

    ''' <summary>
    ''' Holds all reports and which one is current. aReport is not allocated here, and
    ''' CurReportIndex starts at 0, so the outer formatting wrappers read the first report until the
    ''' index changes.
    ''' </summary>
    Public Class DBReportInfo
        Public CurReportIndex As Integer = 0 'define CurrentReportIndex，
        Public aReport() As DBReportInfoReport
        Public pd As System.Drawing.Printing.PrintDocument
    End Class

    ''' <summary>
    ''' Aggregation settings handed to DoReportAggregate, which copies them field by field into a
    ''' DataAggregateUtil. Nothing runs while bIsEnabled is False.
    ''' </summary>
    Public Class DBReportInfoReportAggregationDef
        Public bIsEnabled As Boolean
        Public ReportDateTimeInterval As DateTimeUtil.DateTimeInterval
        Public ReportStartDateTime As Date
        Public ReportEndDateTime As Date
        Public DateTimeFieldName As String

#Region "Aggregation"
        ''' <summary>
        ''' Returns a new instance. ReportDateTimeInterval is duplicated through its own Copy, so
        ''' changing the interval of the copy does not change the original. The dates and the flag
        ''' are value copies.
        ''' </summary>
        Public Function Copy() As DBReportInfoReportAggregationDef
            Dim DBReportInfoReportAggregationDefCopy As New DBReportInfoReportAggregationDef
            With DBReportInfoReportAggregationDefCopy
                .bIsEnabled = Me.bIsEnabled
                .ReportStartDateTime = Me.ReportStartDateTime
                .ReportDateTimeInterval = Me.ReportDateTimeInterval.Copy()
                .ReportEndDateTime = Me.ReportEndDateTime
                .DateTimeFieldName = Me.DateTimeFieldName

            End With
            Copy = DBReportInfoReportAggregationDefCopy

        End Function

        ''' <summary>
        ''' Starts disabled, with a new interval and an empty field name. The interval must exist
        ''' because Copy calls Copy on it without a check.
        ''' </summary>
        Public Sub New()
            Me.bIsEnabled = False
            Me.ReportDateTimeInterval = New DateTimeUtil.DateTimeInterval
            Me.DateTimeFieldName = Space(0)
        End Sub
#End Region

    End Class
End Class
