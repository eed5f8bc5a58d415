''' <summary>
''' Reads the settings the programs start from: DBReport.set beside the programs, and each report's
''' ReportSetting text in table [Report] of the workstation's DBReport.rpl (or, in category mode,
''' the setting files a .cat file lists). The ReportSetting format is the one
''' DBReportConfigUtil.GenReportBasicSetting, GenTxtReportSetting and GenChartReportSetting write.
''' </summary>
Public Class DBReportSettingUtil

    ''' <summary>The text being read by the Read* helpers below.</summary>
    Private mSetting As String
    ''' <summary>
    ''' Every Read* helper reads through this object, and always from mSetting. Whichever text was
    ''' last stored in mSetting is the one all of them read.
    ''' </summary>
    Private mSettingDNetUtil As New SettingDNetUtil
    ''' <summary>
    ''' Used here only for its colour and alignment conversions (GetFontColor, GetFontAlignment)
    ''' when brushes, pens and labels are built.
    ''' </summary>
    Private mDBReportConfigClassUtil As New DBReportConfigClassUtil

    ''' <summary>
    ''' The viewer keeps no global form instances; its forms are made where they are shown.
    ''' </summary>
    Public Sub NewDBReportRuntimeForms(ByVal tmpIsNew As Boolean)
    End Sub

    ''' <summary>
    ''' Reads DBReport.set (gDBReportSystemSetingsFilePath, relative to the current directory): the
    ''' database types listed as [DataBaseType] DBType1, DBType2, ... each with a section of its own,
    ''' the CSV export defaults and the category-mode switch. A missing file leaves them as they are.
    ''' </summary>
    Public Sub ReadDBReportSetSetting()
        Dim i As Integer
        Dim tmpDBType As String
        Dim tmpStrTxtAryDNetUtil As New StrTxtAryDNetUtil

        ' The existence check comes before the global list is cleared, so a missing file keeps any
        ' database types read earlier.
        If Not IO.File.Exists(DBReportGlobal.gDBReportSystemSetingsFilePath) Then Exit Sub
        ' The whole file becomes mSetting, so every ReadValue call below reads it until another
        ' method replaces mSetting.
        mSetting = tmpStrTxtAryDNetUtil.txt2str(DBReportGlobal.gDBReportSystemSetingsFilePath)

        ' Cleared only once the file is known to exist, so the list below is rebuilt from nothing
        ' rather than appended to.
        DBReportRuntimeGlobal.gDataBaseInfo = Nothing
        ' Types are numbered from DBType1, and the loop stops at the first absent or blank entry.
        ' With DBType1 and DBType3 set and DBType2 blank, gDataBaseInfo ends with a single
        ' element.
        i = 0
        Do
            tmpDBType = Trim(ReadValue("DataBaseType", "DBType" & CStr(i + 1)))
            If Len(tmpDBType) = 0 Then Exit Do
            ' The array grows one element per type, so index i always holds DBType(i + 1).
            ReDim Preserve DBReportRuntimeGlobal.gDataBaseInfo(i)
            DBReportRuntimeGlobal.gDataBaseInfo(i) = New DBUtil.DataBaseInfo
            With DBReportRuntimeGlobal.gDataBaseInfo(i)
                .dbDBType = tmpDBType
                ' Each type's own details come from a section named by the type text itself, as
                ' read above.
                .dbProvider = ReadValue(tmpDBType, "Provider")
                .dbDriver = ReadValue(tmpDBType, "Driver")
                ' PersistSecurityInfo falls back to the text FALSE when absent. The three flags
                ' below are True only for the exact text 1.
                .dbPersistSecurityInfo = ReadValue(tmpDBType, "PersistSecurityInfo", "FALSE")
                .dbNoOLEDB = ReadValue(tmpDBType, "NoOLEDB") = "1"
                .dbNoTableNameDelimiter = ReadValue(tmpDBType, "NoTableNameDelimiter") = "1"
                .dbNoFieldNameDelimiter = ReadValue(tmpDBType, "NoFieldNameDelimiter") = "1"
                .dbDateFunctionName = ReadValue(tmpDBType, "DateFunctionName")
            End With
            i += 1
        Loop

        With DBReportRuntimeGlobal.gExportToCSVSettings
            ' CSV export defaults live in their own [ExportCSV] section; each switch is on only
            ' for the text 1.
            .InitDir = ReadValue("ExportCSV", "InitDir")
            .bWithReportTitle1 = ReadValue("ExportCSV", "WithReportTitle1") = "1"
            .bWithReportTitle2 = ReadValue("ExportCSV", "WithReportTitle2") = "1"
            .bWithDataColumnName = ReadValue("ExportCSV", "WithDataColumnName") = "1"
        End With

        ' ReadDBReportOneGroupReportSetting branches on gIsCatSettings, so this must be read
        ' before any group is read.
        DBReportGlobal.gIsCatSettings = ReadValue("Runtime", "CatSettings") = "1"
    End Sub

    ''' <summary>
    ''' Fills whichever of the two names is empty from [Runtime] DefaultProjectName and
    ''' DefaultWorkStationName in DBReport.set. A name already given is kept.
    ''' </summary>
    Public Sub GetProjWksInfo(ByRef tmpProjName As String, ByRef tmpWksName As String)
        Dim tmpStrTxtAryDNetUtil As New StrTxtAryDNetUtil

        ' Without the file both names stay as passed, even when they are empty.
        If Not IO.File.Exists(DBReportGlobal.gDBReportSystemSetingsFilePath) Then Exit Sub
        ' Overwrites mSetting, so calling this between other reads changes what ReadValue returns
        ' to them.
        mSetting = tmpStrTxtAryDNetUtil.txt2str(DBReportGlobal.gDBReportSystemSetingsFilePath)
        ' Only a read value is trimmed; a name passed in is kept untouched, spaces and all.
        If Len(tmpProjName) = 0 Then tmpProjName = Trim(ReadValue("Runtime", "DefaultProjectName"))
        If Len(tmpWksName) = 0 Then tmpWksName = Trim(ReadValue("Runtime", "DefaultWorkStationName"))
    End Sub

    ''' <summary>
    ''' Fills tmpGroup.aDBReport with the group's reports in Seq order, from [Report] in the open
    ''' gDBReportConfig.Conn, or in category mode from the [ReportList] of gDBReportCatFilePath
    ''' (ReportN=name,type,settingFilePath, read up to the first empty entry). A group without
    ''' reports keeps aDBReport Nothing.
    ''' </summary>
    Public Sub ReadDBReportOneGroupReportSetting(ByVal tmpGroup As DBReportConfigClassUtil.DBReportGroup)
        Dim i As Integer
        Dim tmpDataTable As New DataTable
        Dim tmpDataRow As DataRow
        Dim tmpDBUtil As New DBUtil
        Dim tmpStrTxtAryDNetUtil As New StrTxtAryDNetUtil
        Dim tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpCatSetting As String
        Dim Items() As String

        ' Cleared first so that reading the same group twice does not keep reports from the
        ' earlier read.
        tmpGroup.aDBReport = Nothing
        If DBReportGlobal.gIsCatSettings Then
            ' The .cat text is kept in a local rather than mSetting, because ReadReportSetting
            ' below replaces mSetting once for each report.
            tmpCatSetting = tmpStrTxtAryDNetUtil.txt2str(DBReportGlobal.gDBReportCatFilePath)
            ' At most 999 entries are read, and the list ends at the first entry whose name field
            ' is empty.
            For i = 1 To 999
                Items = Split(Trim(mSettingDNetUtil.ReadSettingString(tmpCatSetting, "ReportList", "Report" & CStr(i), Space(0))), ",")
                ' Split of an empty text gives one empty field, so Items(0) exists even when the
                ' key is absent; that empty name ends the list.
                If Len(Items(0)) = 0 Then Exit For
                ' A short entry is padded to three fields with Nothing. Trim turns Nothing into an
                ' empty text, so a missing type becomes TEXT and a missing path fails File.Exists.
                If Items.Length < 3 Then ReDim Preserve Items(2)
                tmpReport = New DBReportConfigClassUtil.DBReportConfigReportInfo
                tmpReport.ReportName = Trim(Items(0))
                tmpReport.ReportDsc = tmpReport.ReportName
                ' For example, Report1=Daily,,a.set gives name Daily, type TEXT, Seq 1.
                tmpReport.ReportType = IIf(Len(Trim(Items(1))) = 0, "TEXT", Trim(Items(1)))
                ' Seq is the entry's number in the .cat list, so reports keep the list's order.
                tmpReport.Seq = i
                ' A missing setting file still adds the report, with only its name, description,
                ' type and Seq filled.
                If IO.File.Exists(Trim(Items(2))) Then ReadReportSetting(tmpReport, tmpStrTxtAryDNetUtil.txt2str(Trim(Items(2))))
                ' Indexing by i - 1 stays dense, because the loop ends at the first empty entry
                ' rather than skipping it.
                ReDim Preserve tmpGroup.aDBReport(i - 1)
                tmpGroup.aDBReport(i - 1) = tmpReport
            Next
            ' Category mode returns here and never touches the database connection.
            Exit Sub
        End If

        ' The group name is bound as a positional OleDb parameter rather than written into the SQL
        ' text. ORDER BY Seq sets the order of aDBReport.
        Dim tmpCommand As New OleDb.OleDbCommand("SELECT * FROM [Report] WHERE [GroupName] = ? ORDER BY [Seq]", DBReportRuntimeGlobal.gDBReportConfig.Conn)
        tmpCommand.Parameters.Add(New OleDb.OleDbParameter("?", tmpGroup.GroupName))
        Dim tmpDataAdapter As New OleDb.OleDbDataAdapter(tmpCommand)
        ' The data adapter opens a closed connection for the fill and closes it again, and leaves
        ' an already open one open.
        tmpDataAdapter.Fill(tmpDataTable)

        i = 0
        For Each tmpDataRow In tmpDataTable.Rows
            tmpReport = New DBReportConfigClassUtil.DBReportConfigReportInfo
            tmpReport.ReportName = tmpDBUtil.GetFieldData(tmpDataRow, "ReportName")
            tmpReport.ReportDsc = tmpDBUtil.GetFieldData(tmpDataRow, "ReportDsc")
            tmpReport.ReportType = tmpDBUtil.GetFieldData(tmpDataRow, "ReportType")
            ' CInt and CBool convert the field values read through GetFieldData into Seq and
            ' IsDisabled.
            tmpReport.Seq = CInt(tmpDBUtil.GetFieldData(tmpDataRow, "Seq", 0))
            tmpReport.IsDisabled = CBool(tmpDBUtil.GetFieldData(tmpDataRow, "IsDisabled", False))
            ' Only this table path sets IsDisabled; reports from a .cat list keep its default.
            ReadReportSetting(tmpReport, tmpDBUtil.GetFieldData(tmpDataRow, "ReportSetting"))
            ReDim Preserve tmpGroup.aDBReport(i)
            tmpGroup.aDBReport(i) = tmpReport
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Parses one ReportSetting text into tmpReport, whose ReportName and ReportType are already
    ''' set. Provider, driver, delimiters and date function come from the gDataBaseInfo entry of the
    ''' report's database type. The lines before [Basic] (GroupName/Dsc, ReportName/Dsc) repeat
    ''' the table's own columns and are not read.
    ''' </summary>
    Private Sub ReadReportSetting(ByVal tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo, ByVal tmpReportSetting As String)
        Dim i As Integer
        Dim Items() As String
        Dim tmpValue As String
        Dim tmpDataBaseInfo As DBUtil.DataBaseInfo
        Dim tmpQueryFieldDataDef As QueryForFormUtil.QueryFieldDataDef
        Dim tmpQueryTextVariableDef As DBReportConfigClassUtil.QueryTextVariableDef

        ' Every ReadValue call in this method, and in the text and chart readers it calls at the
        ' end, reads this text. They must all finish before mSetting is reassigned.
        mSetting = tmpReportSetting
        With tmpReport
            .Name = .ReportName
            .ReportSettings = tmpReportSetting
            '******************************** [Basic]
            .dbDataSourceDefineType = Val(ReadValue("Basic", "dbDataSourceDefineType"))
            .dbDBTypeName = ReadValue("Basic", "dbDBTypeName")
            ' The type's global entry is copied in first, and the report's own connection values
            ' are then laid over it. An unknown type skips Copy, so provider, driver and the other
            ' type fields keep what they held.
            tmpDataBaseInfo = DBReportRuntimeGlobal.GetDataBaseInfo(.dbDBTypeName)
            If tmpDataBaseInfo IsNot Nothing Then .DataBaseInfo.Copy(tmpDataBaseInfo)
            With .DataBaseInfo
                ' Set from the report's text even when no global entry matched.
                .dbDBType = tmpReport.dbDBTypeName
                .dbFilePath = ReadValue("Basic", "dbFilePath")
                .dbTableName = ReadValue("Basic", "dbTableName")
                .dbDataSource = ReadValue("Basic", "dbDataSource")
                .dbInitialCatalog = ReadValue("Basic", "dbInitialCatalog")
                .dbUserID = ReadValue("Basic", "dbUserID")
                .dbPassword = ReadValue("Basic", "dbPassword")
            End With
            .dbUdlFilePath = ReadValue("Basic", "dbUdlFilePath")
            .dbSQLSelectCmd = ReadValue("Basic", "dbSQLSelectCmd")
            .IsTaiwanYear = ReadValue("Basic", "IsTaiwanYear") = "1"
            .DateOrderType = Val(ReadValue("Basic", "DateOrderType"))
            ' PrinterPageSetting=left,right,top,bottom,landscape, in the order the Margins
            ' constructor takes them. With fewer than five fields the page setting stays as it
            ' was.
            Items = ReadItems("Basic", "PrinterPageSetting")
            If Items.Length >= 5 Then
                .PrinterPageSetting.Margins = New Drawing.Printing.Margins(Val(Items(0)), Val(Items(1)), Val(Items(2)), Val(Items(3)))
                .PrinterPageSetting.Landscape = Items(4) = "1"
            End If
            .EnableOpenFileDialog = ReadValue("Basic", "EnableOpenFileDialog") = "1"
            .OpenFileDialogInitialFolder = ReadValue("Basic", "OpenFileDialogInitialFolder")
            .OpenFileDialogSkeleton = ReadValue("Basic", "OpenFileDialogSkeleton")
            .OpenFileDialogSkeletonDescription = ReadValue("Basic", "OpenFileDialogSkeletonDescription")
            ' ReadTextAttr strips the five trailing format fields and returns the rest. For
            ' example, Sales, East,12,Arial,1,C,{c} has seven fields; the font comes from fields 2
            ' to 4, and the title is Sales, East rejoined.
            .ReportTitle1.Text = ReadTextAttr(ReadValue("Basic", "ReportTitle1"), .ReportTitle1.Attr)
            .ReportTitle2.Text = ReadTextAttr(ReadValue("Basic", "Reporttitle2"), .ReportTitle2.Attr)
            ' ChartType falls back to DateTimeChart. ReadChartReportSetting branches on it, so it
            ' has to be set here first.
            .DBReportConfigGcf.ChartType = ReadValue("Basic", "ChartType", "DateTimeChart")
            .keyDateTimeFieldName = ReadValue("Basic", "keyDateTimeFieldName")
            .FixReportRecordTimeIntervalUnit = ReadValue("Basic", "FixReportRecordTimeIntervalUnit")
            .FixReportRecordTimeInterval = Val(ReadValue("Basic", "FixReportRecordTimeInterval"))
            ' Only the attributes are kept here; the returned text before them is discarded.
            ReadTextAttr(ReadValue("Basic", "ColumnTitle1Attr"), .ColumnTitle1Attr)
            ReadTextAttr(ReadValue("Basic", "ColumnTitle2Attr"), .ColumnTitle2Attr)
            ReadTextAttr(ReadValue("Basic", "ColumnDataAttr"), .ColumnDataAttr)
            '******************************** [Query]
            .DateTimeQueryMode = Val(ReadValue("Query", "DateTimeQueryMode"))
            .QueryDateTimeFromToStyle = ReadValue("Query", "QueryDateTimeFromToStyle")
            .QueryDateTimeSelectStyle = ReadValue("Query", "QueryDateTimeSelectStyle")
            .QueryDateTimeInitValueMode = ReadValue("Query", "QueryDateTimeInitvalueMode")
            .QueryDateTimeFieldName = ReadValue("Query", "QueryDateTimeFieldName")
            ' Field filters 1 to 3; an empty QueryDataFieldName<n> means the filter is not set.
            ' The UnChecked keys hold the inverse of RuntimeDefaultChecked and are absent for
            ' {AutoList}, which then starts checked.
            .QueryaDataField = Nothing
            For i = 1 To 3
                ' Padded to four fields so that Items(1) to Items(3) exist even for a bare field
                ' name. An absent key leaves Items(0) empty and skips the filter.
                Items = ReadItems("Query", "QueryDataFieldName" & CStr(i), 4)
                If Len(Items(0)) > 0 Then
                    tmpQueryFieldDataDef = New QueryForFormUtil.QueryFieldDataDef
                    With tmpQueryFieldDataDef
                        .FieldName = Items(0)
                        .FieldType = Items(1)
                        .DataLength = Val(Items(2))
                        ' The initial value is every field from the fourth on, rejoined, so a
                        ' value holding commas stays whole: Tag,Text,10,a,b gives a,b.
                        .InitValueOrMarco = JoinItems(Items, 3, Items.Length - 1)
                        .FieldPromptMsg = ReadValue("Query", "QueryDataFieldTitle" & CStr(i))
                        tmpValue = ReadValue("Query", "QueryDataFieldContent" & CStr(i))
                        ' {AutoList} is matched in any case. A literal list is split on commas,
                        ' and empty content leaves aFieldDataList unset.
                        .bAutoCollectFieldDataList = UCase(tmpValue) = "{AUTOLIST}"
                        If Not .bAutoCollectFieldDataList And Len(tmpValue) > 0 Then .aFieldDataList = Split(tmpValue, ",")
                        ' Only the text 1 unchecks the filter; an absent key or any other text
                        ' starts it checked.
                        .RuntimeDefaultChecked = ReadValue("Query", "QueryDataFieldRuntimeDefaultUnChecked" & CStr(i)) <> "1"
                    End With
                    ' Each filter is appended, so array index is not the filter number. With
                    ' filters 1 and 3 set, filter 3 lands at index 1.
                    If .QueryaDataField Is Nothing Then ReDim .QueryaDataField(0) Else ReDim Preserve .QueryaDataField(.QueryaDataField.Length)
                    .QueryaDataField(.QueryaDataField.Length - 1) = tmpQueryFieldDataDef
                End If
            Next
            .QueryTextFilterStr = ReadValue("Query", "QueryTextFilterStr")
            .QueryTextFilterStrDsc = ReadValue("Query", "QueryTextFilterStrDsc")
            ' Variable<n>=Prompt,FieldType,UIControl_Length,UIControl,InitValue,Style,MustInput,
            ' EmptyErrorMessage. The initial value goes to InitValueOrMarco, which the editor writes back, and to FieldData, which the viewer reads.
            .aQueryTextVariableDef = Nothing
            ' Variables are read from Variable1 up to the first absent one, so a gap in the
            ' numbering ends the list.
            i = 1
            Do
                If Len(ReadValue("Query", "Variable" & CStr(i))) = 0 Then Exit Do
                ' Padded to eight fields so every read below exists, even for a short value.
                Items = ReadItems("Query", "Variable" & CStr(i), 8)
                tmpQueryTextVariableDef = New DBReportConfigClassUtil.QueryTextVariableDef
                With tmpQueryTextVariableDef
                    .QueryFieldDataDef.FieldPromptMsg = Items(0)
                    .QueryFieldDataDef.FieldType = Items(1)
                    .UIControl_Length = Val(Items(2))
                    ' The data length always follows the control length read from the third field.
                    .QueryFieldDataDef.DataLength = .UIControl_Length
                    .UIControl = Items(3)
                    .QueryFieldDataDef.InitValueOrMarco = Items(4)
                    .QueryFieldDataDef.FieldData = Items(4)
                    .Style = Items(5)
                    .bMustInput = Items(6) = "1"
                    ' The error message is every field from the eighth on, rejoined, so it may
                    ' hold commas.
                    .EmptyErrorMessage = JoinItems(Items, 7, Items.Length - 1)
                End With
                ' i - 1 stays dense because the loop stops at the first gap.
                ReDim Preserve .aQueryTextVariableDef(i - 1)
                .aQueryTextVariableDef(i - 1) = tmpQueryTextVariableDef
                i += 1
            Loop
            ' As with the field filters, only the text 1 unchecks the text filter by default.
            .QueryTextFilterRuntimeDefaultChecked = ReadValue("Query", "QueryTextFilterDefaultUnChecked") <> "1"

            ' Any type other than TEXT, in any case, is read as a chart, an empty type included.
            If UCase(.ReportType) = "TEXT" Then
                ReadTextReportSetting(.DBReportConfigTcf)
            Else
                ReadChartReportSetting(.DBReportConfigGcf)
            End If
        End With
    End Sub

    ''' <summary>
    ''' [ColumnList] Column1, Column2, ... (18 fields each), [Aggregation] and [Regression]. The
    ''' regression and blank-mark entries are kept one per column, in column order.
    ''' </summary>
    Private Sub ReadTextReportSetting(ByVal tmpTcf As DBReportConfigClassUtil.DBReportConfigTcf)
        Dim i As Integer, n As Integer
        Dim Items() As String
        Dim tmpColumn As DBReportConfigClassUtil.DBReportConfigColumnInfo

        With tmpTcf
            ' All three arrays are cleared and rebuilt in step, so index i of aColumn,
            ' aColumnRegressDef and aColumnReplaceBlankDef describes the same column.
            .aColumn = Nothing
            .RegressionDef.aColumnRegressDef = Nothing
            .ReplaceBlankDef.aColumnReplaceBlankDef = Nothing
            i = 0
            Do
                ' Columns are read from Column1 until one has fewer than 18 fields. An absent key
                ' gives a single field, which ends the list.
                Items = ReadItems("ColumnList", "Column" & CStr(i + 1))
                If Items.Length < 18 Then Exit Do
                ' FieldName,TextType,Title1,Title2,CalMethod,Width,FormatStyle,StaticsCode,
                ' NotAvailable list,IgnoreNoData,IgnoreNotAvailable,RegressMethod,AutoRegNoRecord,
                ' AutoRegNoData,AutoRegNotAvailable,NoRecordMark,NoDataMark,NotAvailableMark. A
                ' format such as #,##0 holds commas, so the fields after it are counted from the end.
                n = Items.Length - 11
                tmpColumn = New DBReportConfigClassUtil.DBReportConfigColumnInfo
                With tmpColumn
                    .FieldName = Items(0)
                    .TextType = Items(1)
                    .Title1 = Items(2)
                    .Title2 = Items(3)
                    .CalMethod = Val(Items(4))
                    .Width = Val(Items(5))
                    ' FormatStyle spans Items(6) to Items(n - 1). With 18 fields n = 7 and it is
                    ' Items(6) alone; with #,##0 there are 19 fields, n = 8, and Items(6) and
                    ' Items(7) rejoin to #,##0.
                    .FormatStyle = JoinItems(Items, 6, n - 1)
                    .StaticsCode = Val(Items(n))
                    ' Not-available strings are joined by colons within one field, because commas
                    ' already split the fields.
                    If Len(Items(n + 1)) > 0 Then .aNotAvailableString = Split(Items(n + 1), ":")
                    .bIgnoreNoData = Items(n + 2) = "1"
                    .bIgnoreNotAvailableData = Items(n + 3) = "1"
                End With
                ReDim Preserve .aColumn(i)
                .aColumn(i) = tmpColumn
                ReDim Preserve .RegressionDef.aColumnRegressDef(i)
                ' Fields n + 4 to n + 7 hold the regress method and its three auto flags.
                .RegressionDef.aColumnRegressDef(i) = ReadRegressDef(Items, n + 4)
                ReDim Preserve .ReplaceBlankDef.aColumnReplaceBlankDef(i)
                .ReplaceBlankDef.aColumnReplaceBlankDef(i) = New AggregateUtil.ColumnReplaceBlankDef
                With .ReplaceBlankDef.aColumnReplaceBlankDef(i)
                    ' The three blank marks are always the last three fields, whatever the format
                    ' held.
                    .NoRecordMark = Items(n + 8)
                    .NoDataMark = Items(n + 9)
                    .NotAvailableDataMark = Items(n + 10)
                End With
                i += 1
            Loop
            ' Aggregation and regression switches are read from the same mSetting as the columns.
            ReadAggregationDef(.AggregationDef)
            .ReplaceBlankDef.bDisplayNoRecordDataRow = ReadValue("Aggregation", "DisplayNoRecordDataRow") = "1"
            .ReplaceBlankDef.bDisplayNotAvailableDataRow = ReadValue("Aggregation", "DisplayNotAvailableDataRow") = "1"
            .RegressionDef.bIsEnabled = ReadValue("Regression", "IsEnabled") = "1"
        End With
    End Sub

    ''' <summary>
    ''' The chart part: page spans (written into [Query], having no header of their own), [Legend],
    ''' [AxisY], then [AxisX] and [XYDataSeries] for an XY chart, or [AxisDateTime],
    ''' [DataSeries1], [DataSeries2], ..., [Aggregation] and [Regression] for a date-time chart.
    ''' </summary>
    Private Sub ReadChartReportSetting(ByVal tmpGcf As DBReportConfigClassUtil.DBReportConfigGcf)
        Dim i As Integer
        Dim Items() As String
        Dim tmpDataSeriesDef As ChartReport.DataSeriesDef

        With tmpGcf
            ' The current span is passed as the default, so an absent key keeps it.
            .DateTimeSpanPerPage = ReadValue("Query", "DateTimeSpanPerPage", .DateTimeSpanPerPage)
            ' Offsets and continuity limits are value,unit pairs; ReadInterval leaves an
            ' incomplete pair as it was.
            ReadInterval(ReadItems("Query", "DateTimeOffsetPerPage"), 0, .DateTimeOffsetPerPage)
            ReadInterval(ReadItems("Query", "DateTimeIntervalForContinuousData"), 0, .DateTimeIntervalForContinuousData)
            ' AxisY is read for both chart types; ChartType was set from [Basic] before this runs.
            ReadAxis("AxisY", .AxisY)
            If .ChartType = "XYChart" Then
                ReadAxis("AxisX", .AxisX)
                With .XYDataSeriesDef
                    .XDataColumnName = ReadValue("XYDataSeries", "XDataColumnName")
                    .YDataColumnName = ReadValue("XYDataSeries", "YDataColumnName")
                End With
                ' The XY series' symbol, line and data label come from the same section as its
                ' column names.
                ReadDataSeries("XYDataSeries", .XYDataSeriesDef)
            Else
                With .Legend
                    ' Show falls back to 1, so a legend with no entry is shown.
                    .bShow = ReadValue("Legend", "Show", "1") = "1"
                    Items = ReadItems("Legend", "Border")
                    ' ReadItems always returns at least one field, so Items(0) exists; an absent
                    ' Border gives no border.
                    .bBorder = Items(0) = "1"
                    If .bBorder Then .BorderPen = ReadPen(Items, 1)
                    ReadLabel(ReadValue("Legend", "Caption"), .Caption, False)
                    Items = ReadItems("Legend", "Font")
                    ' Font=size,name,style,{colour}; with fewer than four fields the legend's font
                    ' and brush stay as they were.
                    If Items.Length >= 4 Then
                        .Font = ReadFont(Items, 0)
                        .Brush = New Drawing.SolidBrush(mDBReportConfigClassUtil.GetFontColor(Items(3)))
                    End If
                    ' The current IconWidth is passed as the default text, so an absent key keeps
                    ' it once Val turns it back.
                    .IconWidth = Val(ReadValue("Legend", "IconWidth", .IconWidth))
                End With
                ReadAxis("AxisDateTime", .AxisDateTime)
                ' Series and regression arrays are rebuilt in step, so index i of each describes
                ' the same series.
                .aDataSeriesDef = Nothing
                .RegressionDef.aColumnRegressDef = Nothing
                i = 0
                ' Series are numbered from DataSeries1. With Nothing as the default, the loop goes
                ' on while a DataColumnName entry is found, even an empty one, and ends when the
                ' lookup returns that default.
                Do While ReadValue("DataSeries" & CStr(i + 1), "DataColumnName", Nothing) IsNot Nothing
                    tmpDataSeriesDef = New ChartReport.DataSeriesDef
                    With tmpDataSeriesDef
                        .DataColumnName = ReadValue("DataSeries" & CStr(i + 1), "DataColumnName")
                        .LegendText = ReadValue("DataSeries" & CStr(i + 1), "LegendText")
                        ReadDataSeries("DataSeries" & CStr(i + 1), tmpDataSeriesDef)
                        ' AggregateMethod=calMethod,ignoreNoData,ignoreNotAvailable,[list joined by :]
                        Items = ReadItems("DataSeries" & CStr(i + 1), "AggregateMethod", 4)
                        .CalMethod = Items(0)
                        .bIgnoreNoData = Items(1) = "1"
                        .bIgnoreNotAvailableData = Items(2) = "1"
                        ' The not-available list is joined by colons inside the fourth field.
                        If Len(Items(3)) > 0 Then .aNotAvailableString = Split(Items(3), ":")
                    End With
                    ReDim Preserve .aDataSeriesDef(i)
                    .aDataSeriesDef(i) = tmpDataSeriesDef
                    ' Padded to four fields so that all four of ReadRegressDef's reads from index
                    ' 0 exist.
                    Items = ReadItems("DataSeries" & CStr(i + 1), "RegressMethod", 4)
                    ReDim Preserve .RegressionDef.aColumnRegressDef(i)
                    .RegressionDef.aColumnRegressDef(i) = ReadRegressDef(Items, 0)
                    i += 1
                Loop
                ReadAggregationDef(.AggregationDef)
                .RegressionDef.bIsEnabled = ReadValue("Regression", "IsEnabled") = "1"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Title, AxisLine, AutoScale, GridLine and TickLabel of an axis section, plus DataLabel for
    ''' [AxisDateTime]. tmpAxis is a ChartReport.Axis or a ChartReport.DateTimeAxis: both have
    ''' these members, but a date-time axis keeps dates as limits and only interval units.
    ''' </summary>
    Private Sub ReadAxis(ByVal tmpSection As String, ByVal tmpAxis As Object)
        Dim Items() As String

        ' tmpAxis is typed Object, so these member accesses are late-bound and resolved at run
        ' time against whichever axis class is passed.
        ReadLabel(ReadValue(tmpSection, "Title"), tmpAxis.Title, False)
        ' AxisLine=width,{colour}; ReadPen pads a short value to two fields before it builds the
        ' pen.
        tmpAxis.Pen = ReadPen(ReadItems(tmpSection, "AxisLine"), 0)
        Items = ReadItems(tmpSection, "AutoScale")
        tmpAxis.AutoScaleMode = Val(Items(0))
        ' Limits and tick intervals are read only for a user-defined scale (first field exactly 0)
        ' with all five fields. For example, 0,0,100,20,5 gives Min 0, Max 100, major 20 and minor
        ' 5; otherwise the earlier values stay.
        If Items(0) = "0" AndAlso Items.Length >= 5 Then
            If TypeOf tmpAxis Is ChartReport.DateTimeAxis Then
                ' A limit that does not parse as a date keeps the earlier one. On this axis the
                ' third and fourth fields set only the interval units, no values.
                If IsDate(Items(1)) Then tmpAxis.Min = CDate(Items(1))
                If IsDate(Items(2)) Then tmpAxis.Max = CDate(Items(2))
                tmpAxis.MajorTickDateTimeInterval.Unit = Items(3)
                tmpAxis.MinorTickDateTimeInterval.Unit = Items(4)
            Else
                tmpAxis.Min = Val(Items(1))
                tmpAxis.Max = Val(Items(2))
                tmpAxis.MajorTickInterval = Val(Items(3))
                tmpAxis.MinorTickInterval = Val(Items(4))
            End If
        End If
        Items = ReadItems(tmpSection, "GridLine")
        tmpAxis.bGridLine = Items(0) = "1"
        ' The pen is read from the fields after the flag, and only when the grid is on.
        If tmpAxis.bGridLine Then tmpAxis.GridPen = ReadPen(Items, 1)
        ' TickLabel carries a leading 0|1 flag, and ReadLabel's result becomes bTickLabel.
        tmpAxis.bTickLabel = ReadLabel(ReadValue(tmpSection, "TickLabel"), tmpAxis.TickLabel, True)
        If TypeOf tmpAxis Is ChartReport.DateTimeAxis Then
            tmpAxis.bDataLabel = ReadLabel(ReadValue(tmpSection, "DataLabel"), tmpAxis.DataLabel, True)
        End If
    End Sub

    ''' <summary>
    ''' Symbol=shapeID,size,bolder,fill,{pen},{brush}, Line=0 or 1,width,{colour} and DataLabel of a
    ''' ChartReport.DataSeriesDef or XYDataSeriesDef.
    ''' </summary>
    Private Sub ReadDataSeries(ByVal tmpSection As String, ByVal tmpDataSeries As Object)
        Dim Items() As String

        Items = ReadItems(tmpSection, "Symbol")
        ' The symbol needs exactly six fields; any other count keeps the symbol's current
        ' settings.
        If Items.Length = 6 Then
            tmpDataSeries.Symbol.ShapeID = Val(Items(0))
            tmpDataSeries.Symbol.Size = Val(Items(1))
            tmpDataSeries.Symbol.bBolder = Items(2) = "1"
            tmpDataSeries.Symbol.bFill = Items(3) = "1"
            ' The symbol's existing pen gets a new colour, while its brush is replaced outright.
            tmpDataSeries.Symbol.Pen.Color = mDBReportConfigClassUtil.GetFontColor(Items(4))
            tmpDataSeries.Symbol.Brush = New Drawing.SolidBrush(mDBReportConfigClassUtil.GetFontColor(Items(5)))
        End If
        Items = ReadItems(tmpSection, "Line")
        tmpDataSeries.bLine = Items(0) = "1"
        ' As with the grid, the line pen is read only when the line is on.
        If tmpDataSeries.bLine Then tmpDataSeries.LinePen = ReadPen(Items, 1)
        tmpDataSeries.bDataLabel = ReadLabel(ReadValue(tmpSection, "DataLabel"), tmpDataSeries.DataLabel, True)
    End Sub

    ''' <summary>[Aggregation] IsEnabled and ReportDateTimeInterval=value,unit.</summary>
    Private Sub ReadAggregationDef(ByVal tmpAggregationDef As DBReportInfoUtil.DBReportInfoReportAggregationDef)
        tmpAggregationDef.bIsEnabled = ReadValue("Aggregation", "IsEnabled") = "1"
        ' Like the page spans, an incomplete ReportDateTimeInterval pair keeps the interval as it
        ' was.
        ReadInterval(ReadItems("Aggregation", "ReportDateTimeInterval"), 0, tmpAggregationDef.ReportDateTimeInterval)
    End Sub

    ''' <summary>
    ''' method,autoNoRecord,autoNoData,autoNotAvailable from Items(i). Method 1 is linear
    ''' regression, which also enables the entry.
    ''' </summary>
    Private Function ReadRegressDef(ByVal Items() As String, ByVal i As Integer) As AggregateUtil.ColumnRegressionDef
        ReadRegressDef = New AggregateUtil.ColumnRegressionDef
        With ReadRegressDef
            ' The method is kept as text, and only the value 1 enables the entry. For example,
            ' 1,1,0,0 enables it with auto regression for missing records only.
            .RegressMethod = Items(i)
            .bIsEnabled = Val(Items(i)) = 1
            .bAutoRegressionForNoRecord = Items(i + 1) = "1"
            .bAutoRegressionForNoData = Items(i + 2) = "1"
            .bAutoRegressionForNotAvailableData = Items(i + 3) = "1"
        End With
    End Function

    ''' <summary>value,unit from Items(i); a missing pair leaves the interval as it is.</summary>
    Private Sub ReadInterval(ByVal Items() As String, ByVal i As Integer, ByVal tmpInterval As DateTimeUtil.DateTimeInterval)
        ' Both fields must be present: at least two items when i = 0. An absent key gives one
        ' item, so the interval is kept. For example, 15,u sets Value 15 and Unit u.
        If Items.Length < i + 2 Then Exit Sub
        tmpInterval.Value = Val(Items(i))
        tmpInterval.Unit = Items(i + 1)
    End Sub

    ''' <summary>
    ''' Reads the trailing size,font,style,alignment,{A:R:G:B} of a GenTextAttr value into tmpAttr
    ''' and returns what stands before them (a report title's text, which may hold commas).
    ''' </summary>
    Private Function ReadTextAttr(ByVal tmpValue As String, ByVal tmpAttr As DBReportConfigClassUtil.DBReportConfigTextAttr) As String
        Dim Items() As String = Split(tmpValue, ",")
        ' n is the index of the size field, counted from the end.
        Dim n As Integer = Items.Length - 5

        ' With fewer than five fields there are no attributes; tmpAttr is left as it was and the
        ' whole text comes back.
        If n < 0 Then Return tmpValue
        tmpAttr.Font = ReadFont(Items, n)
        tmpAttr.Alignment = Items(n + 3)
        tmpAttr.Brush = New Drawing.SolidBrush(mDBReportConfigClassUtil.GetFontColor(Items(n + 4)))
        ' With exactly five fields n = 0, and the returned text is empty.
        Return JoinItems(Items, 0, n - 1)
    End Function

    ''' <summary>
    ''' A chart label: text,size,font,style,[L|C|R,]{colour}, or with tmpHasFlag
    ''' 0 | 1,format,size,font,style,[L|C|R,]{colour}. Returns False for a label switched off.
    ''' </summary>
    Private Function ReadLabel(ByVal tmpValue As String, ByVal tmpLabel As DrawUtil.Label, ByVal tmpHasFlag As Boolean) As Boolean
        Dim Items() As String = Split(tmpValue, ",")
        ' n starts at the second-last field, where an optional L, C or R may stand before the
        ' colour.
        Dim n As Integer = Items.Length - 2

        ' With a flag, anything but 1 in the first field switches the label off, and nothing else
        ' is read.
        If tmpHasFlag And Items(0) <> "1" Then Return False
        ' Fewer than five fields cannot hold the format, so the label keeps its settings and is
        ' still reported as on.
        If n < 3 Then Return True
        tmpLabel.Brush = New Drawing.SolidBrush(mDBReportConfigClassUtil.GetFontColor(Items(n + 1)))
        Select Case Items(n)
            Case "L", "C", "R"
                tmpLabel.Alignment = mDBReportConfigClassUtil.GetFontAlignment(Items(n))
                ' Once the letter is consumed, n points at the style field.
                n -= 1
            Case Else
                ' Without a letter, n already points at the style field.
                tmpLabel.Alignment = 0
        End Select
        ' Size, name and style sit at n - 2, n - 1 and n.
        tmpLabel.Font = ReadFont(Items, n - 2)
        If tmpHasFlag Then
            ' For 1,0.0,10,Arial,0,{c}: n = 4, Items(4) is not a letter, the font comes from
            ' fields 2 to 4, and the format is 0.0.
            tmpLabel.FormatStyle = JoinItems(Items, 1, n - 3)
        Else
            ' For Title,12,Arial,1,C,{c}: n = 4, C sets the alignment and n becomes 3, the font
            ' comes from fields 1 to 3, and the text is Title.
            tmpLabel.Text = JoinItems(Items, 0, n - 3)
        End If
        Return True
    End Function

    ''' <summary>size,name,style from Items(i).</summary>
    Private Function ReadFont(ByVal Items() As String, ByVal i As Integer) As Drawing.Font
        ' The style field is the integer FontStyle bit value: 1 bold, 2 italic, 3 both.
        Return New Drawing.Font(Items(i + 1), CSng(Val(Items(i))), CType(CInt(Val(Items(i + 2))), Drawing.FontStyle))
    End Function

    ''' <summary>width,{colour} from Items(i).</summary>
    Private Function ReadPen(ByVal Items() As String, ByVal i As Integer) As Drawing.Pen
        ' Short input is padded so that both the width and the colour field exist.
        If Items.Length < i + 2 Then ReDim Preserve Items(i + 1)
        Return New Drawing.Pen(mDBReportConfigClassUtil.GetFontColor(Items(i + 1)), CSng(Val(Items(i))))
    End Function

    Private Function JoinItems(ByVal Items() As String, ByVal tmpFirst As Integer, ByVal tmpLast As Integer) As String
        ' An empty range gives an empty text; this is used when the optional text before or
        ' between the fixed fields is absent.
        If tmpLast < tmpFirst Then Return Space(0)
        ' Rejoins with commas, undoing Split for a field that held commas.
        Return String.Join(",", Items, tmpFirst, tmpLast - tmpFirst + 1)
    End Function

    Private Function ReadValue(ByVal tmpSection As String, ByVal tmpKey As String, Optional ByVal tmpDefault As String = "") As String
        ' Always reads mSetting, the text last stored by ReadDBReportSetSetting, GetProjWksInfo or
        ' ReadReportSetting.
        Return mSettingDNetUtil.ReadSettingString(mSetting, tmpSection, tmpKey, tmpDefault)
    End Function

    ''' <summary>The comma fields of a value, padded with Nothing to at least tmpMinCount.</summary>
    Private Function ReadItems(ByVal tmpSection As String, ByVal tmpKey As String, Optional ByVal tmpMinCount As Integer = 1) As String()
        ' Split of an empty value gives one empty field, so the result always has at least one
        ' element.
        Dim Items() As String = Split(ReadValue(tmpSection, tmpKey), ",")
        ' ReDim Preserve pads with Nothing rather than empty texts.
        If Items.Length < tmpMinCount Then ReDim Preserve Items(tmpMinCount - 1)
        Return Items
    End Function

    ''' <summary>
    ''' Checks what a query needs from the report's settings: a database type, the database file
    ''' (when the file is not chosen at run time), a table, the key date-time field when a date query,
    ''' a date-time chart or aggregation uses it, and the data field names. Returns True on the first
    ''' fault, with its message text in tmpMessage (lines separated by \n), shown first when
    ''' tmpShowMessage is True. Message arguments: {0} the report name, {1} the file path.
    ''' </summary>
    Public Function IsReportSettingsError(ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpShowMessage As Boolean, ByRef tmpMessage As String) As Boolean
        Dim tmpKey As String = Space(0)
        Dim tmpColumnDef As TextReportUtil.ReportColumnDef
        Dim tmpDataSeriesDef As ChartReport.DataSeriesDef
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim bIsFileDB As Boolean
        Dim bIsDateTimeChart As Boolean

        tmpMessage = Space(0)
        With tmpReport
            ' A type name holding either file-database word, in any case, marks a database whose
            ' file path is checked.
            bIsFileDB = InStr(UCase(.DataBaseInfo.dbDBType), "ACCESS") > 0 Or InStr(UCase(.DataBaseInfo.dbDBType), "EXCEL") > 0
            ' Any non-TEXT report that is not an XY chart counts as a date-time chart.
            bIsDateTimeChart = UCase(.ReportType) <> "TEXT" And .ChartReportDef.ChartType <> "XYChart"
            ' The checks run in order, and the first one met sets the key, so only one fault is
            ' reported.
            If Len(Trim(.DataBaseInfo.dbDBType)) = 0 Then
                tmpKey = "msgReportDataBaseIsEmpty"
            ElseIf bIsFileDB And Not .EnableOpenFileDialog And Len(Trim(.DataBaseInfo.dbFilePath)) = 0 Then
                tmpKey = "msgReportDBFilePathIsEmpty"
            ElseIf bIsFileDB And Not .EnableOpenFileDialog AndAlso Not IO.File.Exists(GetRealFilePath(.DataBaseInfo.dbFilePath)) Then
                tmpKey = "msgReportDBFilePathIsNotExist"
            ElseIf Len(Trim(.DataSource.TableName)) = 0 Then
                tmpKey = "msgReportDBTableIsEmpty"
            ElseIf Len(Trim(.DateTimeDef.KeyDateTimeFieldName)) = 0 And (.DataQuery.QueryDateTimeType <> 0 Or bIsDateTimeChart Or (UCase(.ReportType) = "TEXT" And .TextReportDef.AggregationDef.bIsEnabled)) Then
                tmpKey = "msgReportKeyDateTimeFieldNameIsEmpty"
            ElseIf UCase(.ReportType) = "TEXT" Then
                If .TextReportDef.aColumnDef Is Nothing Then
                    tmpKey = "msgReportDBFieldNameIsEmpty"
                Else
                    ' Every column is checked; any empty field name sets the key.
                    For Each tmpColumnDef In .TextReportDef.aColumnDef
                        If Len(Trim(tmpColumnDef.FieldName)) = 0 Then tmpKey = "msgReportDBFieldNameIsEmpty"
                    Next
                End If
            ElseIf bIsDateTimeChart Then
                If .ChartReportDef.aDataSeriesDef Is Nothing Then
                    tmpKey = "msgReportDBFieldNameIsEmpty"
                Else
                    For Each tmpDataSeriesDef In .ChartReportDef.aDataSeriesDef
                        If Len(Trim(tmpDataSeriesDef.DataColumnName)) = 0 Then tmpKey = "msgReportDBFieldNameIsEmpty"
                    Next
                End If
            ElseIf Len(Trim(.ChartReportDef.XYDataSeriesDef.XDataColumnName)) = 0 Or Len(Trim(.ChartReportDef.XYDataSeriesDef.YDataColumnName)) = 0 Then
                ' Reached only for an XY chart; both column names must be set.
                tmpKey = "msgReportAxisFieldNameIsEmpty"
            ElseIf .ChartReportDef.XYDataSeriesDef.XDataColumnName = .ChartReportDef.XYDataSeriesDef.YDataColumnName Then
                tmpKey = "msgReportAxisXYFieldNameIsSame"
            End If
            ' No key means every check passed.
            If Len(tmpKey) = 0 Then Return False

            ' The text is looked up by key in the message resources, and the key itself is used
            ' when none is found.
            tmpMessage = MLDNetUtil.mResourceSetMLMsgBox.GetString(tmpKey)
            If tmpMessage Is Nothing Then tmpMessage = tmpKey
            ' String.Format fills {0} with the report name and {1} with the file path; a text
            ' without placeholders is unchanged.
            tmpMessage = String.Format(tmpMessage, .Name, .DataBaseInfo.dbFilePath)
            ' The message box gets the key and the same two arguments, so it is shown before the
            ' method returns.
            If tmpShowMessage Then MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, tmpKey, tmpMsgBoxResult, .Name, .DataBaseInfo.dbFilePath)
        End With
        Return True
    End Function

End Class
