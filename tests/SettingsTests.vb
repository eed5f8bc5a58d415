Imports DBReport

Public Class SettingsTests

    ' The part GenReportBasicSetting writes for every report, here for Access table T1.
    Private Const Basic As String = "GroupName/Dsc=G1/|ReportName/Dsc=R/R|[Basic]|dbDataSourceDefineType=1|dbDBTypeName=ACCESS|" &
        "dbFilePath=..\Project\P1\d.mdb|dbTableName=T1||dbDataSource=|dbInitialCatalog=|dbUserID=u|dbPassword=p|dbUdlFilePath=|" &
        "dbSQLSelectCmd=||IsTaiwanYear=1|DateOrderType=2||PrinterPageSetting=50,60,70,80,1||EnableOpenFileDialog=1|" &
        "OpenFileDialogInitialFolder=..\Project\P1|OpenFileDialogSkeleton=*.mdb|OpenFileDialogSkeletonDescription=Microsoft Access||" &
        "ReportTitle1=Daily, kW,16,Arial,1,C,{255:0:0:128}|Reporttitle2=,12,Arial,0,L,{255:0:0:0}||"

    ' Writes the rows (group, seq, type, setting) into a new Report table, reads DBReport.set and group G1.
    Private Function ReadGroupG1(ByVal ParamArray tmpRows As Object()()) As DBReportConfigClassUtil.DBReportConfigReportInfo()
        Dim tmpPath As String = Path.GetTempFileName()
        Dim tmpGroup As New DBReportConfigClassUtil.DBReportGroup
        Dim tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", "")

        ' The columns are Seq, GroupName, ReportName, IsDisabled, ReportDsc, ReportType and
        ' ReportSetting. Each row's name is R followed by its Seq.
        OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT)", Nothing, Nothing)
        For Each tmpRow In tmpRows
            ' | becomes CrLf, so the setting holds one key or section per line. The same
            ' replacement builds the .set file below.
            OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", String.Format("INSERT INTO [Report] VALUES ({1}, '{0}', 'R{1}', 0, 'dsc', '{2}', '{3}')",
                                                tmpRow(0), tmpRow(1), tmpRow(2), Replace(tmpRow(3), "|", vbCrLf)), Nothing, Nothing)
        Next
        ' The ACCESS section's provider Jet is read back as dbProvider.
        File.WriteAllText(tmpPath & ".set", Replace("[DataBaseType]|DBType1=SQLSERVER|DBType2=ACCESS|[ACCESS]|Provider=Jet|DateFunctionName=#", "|", vbCrLf))
        DBReportGlobal.gDBReportSystemSetingsFilePath = tmpPath & ".set"
        MLDNetUtil.MLInit("DBReportRuntime", tmpPath & ".set", "DBReportMLText", "DBReportMLMsgBox")

        Dim tmpUtil As New DBReportSettingUtil
        tmpUtil.ReadDBReportSetSetting()
        ' The group read is given this connection through gDBReportConfig.Conn after the .set file
        ' has been read.
        DBReportRuntimeGlobal.gDBReportConfig.Conn = tmpConn
        tmpGroup.GroupName = "G1"
        tmpUtil.ReadDBReportOneGroupReportSetting(tmpGroup)
        Return tmpGroup.aDBReport
    End Function

    <Fact>
    Public Sub ReadsATextReportAsTheEditorWritesIt()
        Dim aReport = ReadGroupG1(New Object() {"G1", 1, "Text", Basic &
            "keyDateTimeFieldName=T||FixReportRecordTimeIntervalUnit=Hour|FixReportRecordTimeInterval=1||" &
            "ColumnTitle1Attr=10,Arial,1,C,{255:0:0:0}|ColumnTitle2Attr=9,Arial,0,R,{255:255:0:0}|ColumnDataAttr=8,Arial,2,L,{255:0:0:0}||" &
            "[Query]|DateTimeQueryMode=1|QueryDateTimeFromToStyle=FromDayToDay,8,-0|QueryDateTimeSelectStyle=|QueryDateTimeInitvalueMode=LastDay|QueryDateTimeFieldName=T||" &
            "QueryDataFieldName1=Site,C,10,{NewValue}|QueryDataFieldTitle1=Site|QueryDataFieldContent1=A,B|QueryDataFieldRuntimeDefaultUnChecked1=1||" &
            "QueryDataFieldName2=Tag,N,4,7|QueryDataFieldTitle2=Tag|QueryDataFieldContent2={AutoList}|" &
            "QueryTextFilterStr=[V] > {1}|QueryTextFilterStrDsc=Above|Variable1=Min,N,6,TEXT,5,,1,Enter a value|QueryTextFilterDefaultUnChecked=0||" &
            "[ColumnList]|Column1=T,D,Time,,0,20,yyyy/MM/dd HH:mm,0,,0,0,0,0,0,0,#N.R.,#N.D.,#N.A.|" &
            "Column2=V,N,Value,kW,2,10,#,##0.0,5,NA:--,1,1,1,1,0,1, ,x,y||" &
            "[Aggregation]|IsEnabled=1|ReportDateTimeInterval=1,Hour|DisplayNoRecordDataRow=1|DisplayNotAvailableDataRow=0||[Regression]|IsEnabled=1|"},
            New Object() {"G2", 0, "TEXT", ""}, New Object() {"G1", 0, "TEXT", ""})

        ' G2's row is skipped, and G1's two reports come back ordered by Seq, so R0 is first
        ' though it was inserted last. The type is given as Text and as TEXT.
        Assert.Equal(2, aReport.Length)
        Assert.Equal("R0", aReport(0).Name)
        With aReport(1)
            Assert.Equal("Jet", .DataBaseInfo.dbProvider)
            Assert.Equal("ACCESS", .DataBaseInfo.dbDBType)
            Assert.Equal("..\Project\P1\d.mdb", .DataBaseInfo.dbFilePath)
            ' PrinterPageSetting 50,60,70,80,1 yields a top margin of 70 and Landscape True. The
            ' colour {255:0:0:128} yields blue 128, so its fields read as alpha, red, green, blue.
            Assert.True(.IsTaiwanYear And .EnableOpenFileDialog And .PrinterPageSetting.Landscape)
            Assert.Equal(70, .PrinterPageSetting.Margins.Top)
            Assert.Equal("Daily, kW", .ReportTitle1.Text)
            Assert.Equal(16, .ReportTitle1.Attr.Font.Size)
            Assert.Equal(128, .ReportTitle1.Attr.Brush.Color.B)
            Assert.Equal("R", .ColumnTitle2Attr.Alignment)
            Assert.Equal("T", .keyDateTimeFieldName)
            Assert.Equal("LastDay", .QueryDateTimeInitValueMode)
            ' Field 1's RuntimeDefaultUnChecked=1 turns its default check off, and field 2,
            ' lacking that key, stays checked. {AutoList} as content sets
            ' bAutoCollectFieldDataList.
            Assert.False(.QueryaDataField(0).RuntimeDefaultChecked)
            Assert.Equal(New String() {"A", "B"}, .QueryaDataField(0).aFieldDataList)
            Assert.True(.QueryaDataField(1).bAutoCollectFieldDataList And .QueryaDataField(1).RuntimeDefaultChecked)
            ' In Variable1 the fifth field, 5, becomes the value. The seventh, 1, makes input
            ' required, and the eighth is the message for empty input.
            Assert.Equal("5", .aQueryTextVariableDef(0).QueryFieldDataDef.FieldData)
            Assert.Equal("Enter a value", .aQueryTextVariableDef(0).EmptyErrorMessage)
            Assert.True(.aQueryTextVariableDef(0).bMustInput And .QueryTextFilterRuntimeDefaultChecked)
            With .DBReportConfigTcf
                ' The format #,##0.0 holds a comma yet is read whole, and the field after it, 5,
                ' becomes StaticsCode. NA:-- is split at the colon into two not-available strings.
                Assert.Equal("#,##0.0", .aColumn(1).FormatStyle)
                Assert.Equal(5, .aColumn(1).StaticsCode)
                Assert.Equal(New Object() {"NA", "--"}, .aColumn(1).aNotAvailableString)
                Assert.True(.RegressionDef.aColumnRegressDef(1).bIsEnabled And .RegressionDef.bIsEnabled)
                Assert.False(.RegressionDef.aColumnRegressDef(0).bIsEnabled)
                ' The lone space in Column2's later fields becomes the no-record mark.
                Assert.Equal(" ", .ReplaceBlankDef.aColumnReplaceBlankDef(1).NoRecordMark)
                Assert.Equal("Hour", .AggregationDef.ReportDateTimeInterval.Unit)
                Assert.True(.ReplaceBlankDef.bDisplayNoRecordDataRow)
            End With
        End With
    End Sub

    <Fact>
    Public Sub ReadsDateTimeAndXYChartReportsAsTheEditorWritesThem()
        Const Tail As String = "keyDateTimeFieldName=T||FixReportRecordTimeIntervalUnit=|FixReportRecordTimeInterval=0|||[Query]|DateTimeQueryMode=0|" &
            "QueryTextFilterStr=|QueryTextFilterStrDsc=||DateTimeSpanPerPage=Day|DateTimeOffsetPerPage=12,Hour|DateTimeIntervalForContinuousData=10,Minute||"
        Const AxisY As String = "[AxisY]|Title=kW,10,Arial,1,{255:0:0:0}|AxisLine=2,{255:0:0:0}|AutoScale=0,0,100,20,5|GridLine=1,1,{255:192:192:192}|" &
            "TickLabel=1,#,##0,8,Arial,0,R,{255:0:0:0}||"
        Dim aReport = ReadGroupG1(New Object() {"G1", 0, "Chart", Basic & "ChartType=DateTimeChart|" & Tail &
            "[Legend]|Show=1|Border=1,2,{255:0:0:255}|Caption=Sites,10,Arial,1,C,{255:0:0:0}|Font=9,Arial,0,{255:10:20:30}|IconWidth=8||" & AxisY &
            "[AxisDateTime]|Title=Time,10,Arial,1,C,{255:0:0:0}|AxisLine=1,{255:0:0:0}|AutoScale=1,|GridLine=0|TickLabel=0|DataLabel=1,HH:mm,7,Arial,0,{255:0:0:0}||" &
            "[DataSeries1]|DataColumnName=V|LegendText=Value|Symbol=2,3,1,0,{255:255:0:0},{255:0:255:0}|Line=1,2,{255:0:0:255}|DataLabel=0|" &
            "AggregateMethod=2,1,1,NA:--|RegressMethod=1,1,0,1||" &
            "[DataSeries2]|DataColumnName=W|LegendText=W|Symbol=1,2,1,1,{255:0:0:0},{255:0:0:0}|Line=0|DataLabel=1,#0.0,8,Arial,1,L,{255:0:0:0}|" &
            "AggregateMethod=0,0,0,|RegressMethod=0,0,0,0||[Aggregation]|IsEnabled=1|ReportDateTimeInterval=1,Day|[Regression]|IsEnabled=1|"},
            New Object() {"G1", 1, "CHART", Basic & "ChartType=XYChart|" & Tail & AxisY &
            "[AxisX]|Title=X axis,10,Arial,1,L,{255:0:0:0}|AxisLine=3,{255:1:2:3}|AutoScale=1,|GridLine=0|TickLabel=0|" &
            "[XYDataSeries]|XDataColumnName=A|YDataColumnName=B|Symbol=3,4,0,1,{255:0:0:0},{255:9:9:9}|Line=0|DataLabel=0|"})

        With aReport(0).DBReportConfigGcf
            Assert.Equal("Day", .DateTimeSpanPerPage)
            Assert.Equal(12, .DateTimeOffsetPerPage.Value)
            Assert.Equal("Minute", .DateTimeIntervalForContinuousData.Unit)
            Assert.Equal("Sites", .Legend.Caption.Text)
            Assert.Equal(255, .Legend.BorderPen.Color.B)
            Assert.Equal(8, .Legend.IconWidth)
            ' AutoScale=0,0,100,20,5 gives mode 0 and Max 100. The TickLabel alignment R is read
            ' as 3.
            Assert.Equal(0, .AxisY.AutoScaleMode)
            Assert.Equal(100D, .AxisY.Max)
            Assert.Equal("#,##0", .AxisY.TickLabel.FormatStyle)
            Assert.Equal(3, .AxisY.TickLabel.Alignment)
            Assert.False(.AxisDateTime.bTickLabel Or .AxisDateTime.bGridLine)
            Assert.Equal("HH:mm", .AxisDateTime.DataLabel.FormatStyle)
            Assert.Equal("W", .aDataSeriesDef(1).DataColumnName)
            Assert.Equal(2, .aDataSeriesDef(0).Symbol.ShapeID)
            Assert.True(.aDataSeriesDef(0).bLine And Not .aDataSeriesDef(0).bDataLabel)
            ' AggregateMethod 2,... gives CalMethod "2". RegressMethod 1,1,0,1 turns on regression
            ' for not-available data in the first series.
            Assert.Equal("2", .aDataSeriesDef(0).CalMethod)
            Assert.Equal(New Object() {"NA", "--"}, .aDataSeriesDef(0).aNotAvailableString)
            Assert.Equal("#0.0", .aDataSeriesDef(1).DataLabel.FormatStyle)
            Assert.True(.RegressionDef.aColumnRegressDef(0).bAutoRegressionForNotAvailableData And .RegressionDef.bIsEnabled)
            Assert.Equal("Day", .AggregationDef.ReportDateTimeInterval.Unit)
        End With
        With aReport(1).DBReportConfigGcf
            Assert.Equal("XYChart", .ChartType)
            Assert.Equal("X axis", .AxisX.Title.Text)
            ' AxisLine=3,{255:1:2:3} gives a pen width of 3. The symbol colour {255:9:9:9} gives
            ' red 9.
            Assert.Equal(3, .AxisX.Pen.Width)
            Assert.Equal("B", .XYDataSeriesDef.YDataColumnName)
            Assert.Equal(9, .XYDataSeriesDef.Symbol.Brush.Color.R)
        End With
    End Sub

    <Fact>
    Public Sub GetRealFilePathResolvesAProjectRelativePathUnderTheProgramFolder()
        Dim tmpUtil As New DBReportSettingUtil

        ' ..\Project\P1\d.mdb is resolved against gAppDir, here temp\bin, to the full path
        ' temp\Project\P1\d.mdb.
        DBReportGlobal.gAppDir = Path.Combine(Path.GetTempPath(), "bin")
        Assert.Equal(Path.GetFullPath(Path.Combine(Path.GetTempPath(), "Project", "P1", "d.mdb")), tmpUtil.GetRealFilePath("..\Project\P1\d.mdb"))
        ' A value with no path parts, such as a server name, comes back unchanged.
        Assert.Equal("SERVER1", tmpUtil.GetRealFilePath("SERVER1"))
    End Sub

    <Fact>
    Public Sub TextsAreReadWhenDBReportSetNamesANeutralLanguage()
        Dim tmpPath As String = Path.GetTempFileName()
        ' The UI culture is saved and restored in Finally whatever the assert does, so the culture
        ' this test's MLInit call leaves doesn't carry over to later tests.
        Dim tmpUICulture = Threading.Thread.CurrentThread.CurrentUICulture
        ' The .set file names the neutral culture zh, with no region part. Texts must still load
        ' for it.
        File.WriteAllText(tmpPath, "[ML]" & vbCrLf & "TargetCultureInfo=zh")
        MLDNetUtil.DisableMsgBox = MLDNetUtil.clsDisableMsgBox.Yes
        Try
            MLDNetUtil.MLInit("DBReportRuntime", tmpPath, "DBReportMLText", "DBReportMLMsgBox")
            Assert.NotEmpty(MLDNetUtil.MLText("strVersion"))
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = tmpUICulture
        End Try
    End Sub

End Class
