Imports Cfg = DBReportConfig

''' <summary>
''' The editor's report dialogs: what they save is written by the editor's writer into a Report
''' table and read back by the viewer's reader. Message boxes are off; a failed check shows as
''' CheckFormObj False.
''' </summary>
Public Class DialogTests

    ' The editor's string tables and group G1 holding one report R1 of the given type.
    Private Shared Function NewReport(ByVal tmpType As String) As Cfg.DBReportConfigClassUtil.DBReportConfigReportInfo
        ' The string tables are read straight from the editor assembly's embedded resources,
        ' without calling MLInit or needing a settings file.
        With GetType(Cfg.frmConfigBasic).Assembly
            Cfg.MLDNetUtil.mResourceSetMLText = New Resources.ResourceSet(.GetManifestResourceStream("DBReportConfig.DBReportMLText.resources"))
            Cfg.MLDNetUtil.mResourceSetMLMsgBox = New Resources.ResourceSet(.GetManifestResourceStream("DBReportConfig.DBReportMLMsgBox.resources"))
        End With
        Cfg.MLDNetUtil.DisableMsgBox = Cfg.MLDNetUtil.clsDisableMsgBox.Yes
        ' gDataBaseInfo is emptied so no database list from an earlier test reaches the dialogs.
        Cfg.DBReportRuntimeGlobal.gDataBaseInfo = {}
        Dim tmpGroup As New Cfg.DBReportConfigClassUtil.DBReportGroup With {.GroupName = "G1"}
        ' R1 gets only a name, a description and a type. Everything else keeps a new report info
        ' object's defaults until the dialogs set it.
        tmpGroup.aDBReport = {New Cfg.DBReportConfigClassUtil.DBReportConfigReportInfo With {.ReportName = "R1", .ReportDsc = "R1", .ReportType = tmpType}}
        ' This replaces the whole group array, so each test starts from this single group G1.
        Cfg.DBReportRuntimeGlobal.gDBReportConfig.aGroup = {tmpGroup}
        ' The returned object is the one stored in the group, so a test's direct changes to it are
        ' what the dialogs load.
        Return tmpGroup.aDBReport(0)
    End Function

    ' Writes R1 as File > Save does, into a new Report table, and reads group G1 back.
    Private Shared Function SaveAndRead() As Cfg.DBReportConfigClassUtil.DBReportConfigReportInfo
        ' The writer and the reader share no object. R1 is written from gDBReportConfig and read
        ' into a new group, so the asserts see only what went through the table.
        Dim tmpUtil As New Cfg.DBReportConfigUtil
        Dim tmpGroup As New Cfg.DBReportConfigClassUtil.DBReportGroup With {.GroupName = "G1"}
        With Cfg.DBReportRuntimeGlobal.gDBReportConfig
            ' Each call opens a new temp Access file, so the Report table starts with no rows from
            ' an earlier test.
            .Conn = Cfg.OleDBDNetUtil.OpenMDBOleDbConnection(Path.GetTempFileName(), "", "")
            Cfg.OleDBDNetUtil.OpenMDBOleDbDataTable(.Conn, "TEXT", "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT)", Nothing, Nothing)
            With .aGroup(0).aDBReport(0)
                ' The setting text is the basic part followed by the text part or the chart part,
                ' chosen by ReportType. IIf evaluates both GenTxtReportSetting and
                ' GenChartReportSetting before it picks one.
                tmpUtil.AppendOneReport2Table("G1", .ReportName, .ReportDsc, .ReportType, tmpUtil.GenReportBasicSetting(0, 0) &
                    IIf(.ReportType = "TEXT", tmpUtil.GenTxtReportSetting(0, 0), tmpUtil.GenChartReportSetting(0, 0)), 0, False)
            End With
        End With
        ' The reader fills the new group's aDBReport from the table. R1 is the only row, so it
        ' lands at index 0.
        Call New Cfg.DBReportSettingUtil().ReadDBReportOneGroupReportSetting(tmpGroup)
        Return tmpGroup.aDBReport(0)
    End Function

    <Fact>
    Public Sub TextReportSetInTheBasicAndColumnDialogsReadsBackTheSame()
        Dim r = NewReport("TEXT")
        Dim b As New Cfg.frmConfigBasic
        b.LoadFormObj(0, 0)
        ' The check fails at first. It passes further down, once the report's database type and
        ' table are set and LoadDataSource has run.
        Assert.False(b.CheckFormObj())
        r.dbDBTypeName = "ACCESS"
        r.DataBaseInfo.dbDBType = "ACCESS"
        r.DataBaseInfo.dbTableName = "Readings"
        ' LoadDataSource runs after the report's database fields were changed directly, not
        ' through the dialog.
        b.LoadDataSource()
        b.txtReportTitle1.Text = "REPORTDATE"
        b.cmbDateOrderType.SelectedIndex = 1
        b.chkIsTaiwanYear.Checked = True
        b.rdoLandscape.Checked = True
        b.nudTopMargin.Value = 40
        Assert.True(b.CheckFormObj())
        b.SaveFormObj()

        Dim t As New Cfg.frmConfigTcfColumnList
        t.LoadFormObj(0, 0, 1)
        ' Column T has CalMethod 0 and regression method "0". Its regression entry is expected
        ' back as not enabled.
        t.PutColumn2ListItem(New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "T", .TextType = "D", .Title1 = "Time", .Width = 16, .CalMethod = 0},
                             New Cfg.AggregateUtil.ColumnRegressionDef With {.RegressMethod = "0"}, New Cfg.AggregateUtil.ColumnReplaceBlankDef, t.AddBlankListViewItem())
        ' Column V carries every option checked on reread: CalMethod 2, StaticsCode 3, two
        ' not-available strings, regression method "1" with auto regression for no data, and a
        ' no-record mark.
        t.PutColumn2ListItem(New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "V", .TextType = "N", .Title1 = "kW", .Width = 10, .CalMethod = 2, .StaticsCode = 3, .aNotAvailableString = {"NA", "--"}},
                             New Cfg.AggregateUtil.ColumnRegressionDef With {.RegressMethod = "1", .bAutoRegressionForNoData = True}, New Cfg.AggregateUtil.ColumnReplaceBlankDef With {.NoRecordMark = "#N.R."}, t.AddBlankListViewItem())
        t.chkEnableAggregation.Checked = True
        ' Interval unit index 2 is expected to read back as HOUR, compared without regard to case.
        t.cmbIntervalUnit.SelectedIndex = 2
        t.SaveFormObj()

        With SaveAndRead()
            Assert.Equal("REPORTDATE", .ReportTitle1.Text)
            Assert.Equal(1, .DateOrderType)
            Assert.True(.IsTaiwanYear And .PrinterPageSetting.Landscape)
            Assert.Equal(40, .PrinterPageSetting.Margins.Top)
            Assert.Equal("Readings", .DataBaseInfo.dbTableName)
            With .DBReportConfigTcf
                Assert.Equal("V", .aColumn(1).FieldName)
                Assert.Equal(2, .aColumn(1).CalMethod)
                Assert.Equal(3, .aColumn(1).StaticsCode)
                ' The not-available strings come back as an object array, so the expected value is
                ' built as New Object().
                Assert.Equal(New Object() {"NA", "--"}, .aColumn(1).aNotAvailableString)
                ' The report's regression counts as enabled because column V turned it on, while
                ' column T's entry stays off.
                Assert.True(.RegressionDef.aColumnRegressDef(1).bAutoRegressionForNoData And .RegressionDef.bIsEnabled)
                Assert.False(.RegressionDef.aColumnRegressDef(0).bIsEnabled)
                Assert.Equal("#N.R.", .ReplaceBlankDef.aColumnReplaceBlankDef(1).NoRecordMark)
                Assert.Equal("HOUR", UCase(.AggregationDef.ReportDateTimeInterval.Unit))
            End With
        End With
    End Sub

    <Fact>
    Public Sub DateTimeChartSeriesAddedInTheSeriesDialogReadBackTheSame()
        Dim r = NewReport("CHART")
        r.DBReportConfigGcf.AggregationDef.bIsEnabled = True
        Dim d As New Cfg.frmConfigDataSeries
        ' The dialog is loaded twice with the same arguments. Each SaveFormObj adds one series: V
        ' at index 0, then W at index 1.
        d.LoadFormObj(0, 0, True, False, True, False, -1, True, Nothing, Nothing)
        d.cmbFieldName.Text = "V"
        d.chkIsLine.Checked = True
        d.txtLineWidth.Text = "3"
        d.rdoSymbol2.Checked = True
        ' Calculation method index 4 reads back as the code "3". In this list the stored code is
        ' one less than the index.
        d.cmbFieldCalMethod.SelectedIndex = 4
        d.chkEnabledRegression.Checked = True
        d.chkRegressNoData.Checked = True
        Assert.True(d.CheckFormObj())
        d.SaveFormObj()
        d.LoadFormObj(0, 0, True, False, True, False, -1, True, Nothing, Nothing)
        ' "v" differs from the existing series V only in case, and the check refuses it.
        d.cmbFieldName.Text = "v"
        Assert.False(d.CheckFormObj())
        d.cmbFieldName.Text = "W"
        d.chkDataLabel.Checked = True
        d.lblDataLabelFormat.Text = "#0.0"
        d.SaveFormObj()

        With SaveAndRead().DBReportConfigGcf
            Assert.Equal("W", .aDataSeriesDef(1).DataColumnName)
            Assert.Equal(3, .aDataSeriesDef(0).LinePen.Width)
            Assert.Equal(2, .aDataSeriesDef(0).Symbol.ShapeID)
            Assert.Equal("3", .aDataSeriesDef(0).CalMethod)
            Assert.True(.RegressionDef.aColumnRegressDef(0).bAutoRegressionForNoData And .RegressionDef.bIsEnabled)
            ' W never turned regression on, so its entry reads back with method "0".
            Assert.Equal("0", .RegressionDef.aColumnRegressDef(1).RegressMethod)
            Assert.Equal("#0.0", .aDataSeriesDef(1).DataLabel.FormatStyle)
        End With
    End Sub

    <Fact>
    Public Sub XYChartSetInTheXYDialogReadsBackTheSame()
        Dim r = NewReport("CHART")
        r.DBReportConfigGcf.ChartType = "XYChart"
        Dim x As New Cfg.frmConfigGcf_XY
        x.LoadFormObj(0, 0, 0)
        x.cmbXFieldName.Text = "A"
        x.cmbYFieldName.Text = "B"
        ' Symbol shape index 3 reads back as ShapeID 3, with no offset between index and stored
        ' value.
        x.cmbSymbolShape.SelectedIndex = 3
        x.txtAxisXTitle.Text = "Flow"
        x.txtAxisXLineWidth.Text = "3"
        x.rdoAxisYUserDefine.Checked = True
        ' The user-defined Y axis, left without further input, fails the check. Auto scale passes
        ' and reads back as AutoScaleMode 1.
        Assert.False(x.CheckFormObj())
        x.rdoAxisYAutoScale.Checked = True
        Assert.True(x.CheckFormObj())
        x.SaveFormObj()

        With SaveAndRead().DBReportConfigGcf
            Assert.Equal("XYChart", .ChartType)
            Assert.Equal("Flow", .AxisX.Title.Text)
            Assert.Equal(3, .AxisX.Pen.Width)
            Assert.Equal(1, .AxisY.AutoScaleMode)
            Assert.Equal("B", .XYDataSeriesDef.YDataColumnName)
            Assert.Equal(3, .XYDataSeriesDef.Symbol.ShapeID)
        End With
    End Sub

    <Fact>
    Public Sub MacroDialogShowsTheTitlesMacroAtItsPlaceInTheList()
        NewReport("TEXT")
        Dim m As New Cfg.frmSelectMarco
        ' Given REPORTTIME, the dialog must select the entry whose text is the string table's
        ' strMacroQueryReportTime.
        m.LoadFormObj("REPORTTIME")
        Assert.Equal(Cfg.MLDNetUtil.MLText("strMacroQueryReportTime"), m.cmbMarco.Text)
    End Sub

    <Fact>
    Public Sub DeletingATextColumnShiftsItsRegressionAndBlankEntries()
        Dim r = NewReport("TEXT")
        With r.DBReportConfigTcf
            ' Columns A, B and C sit at field indexes 0, 1 and 2. Only C has a distinctive
            ' regression method and NoDataMark, so its moves can be traced.
            .aColumn = {New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "A"},
                        New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "B", .FieldIndex = 1},
                        New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "C", .FieldIndex = 2}}
            .RegressionDef.aColumnRegressDef = {New Cfg.AggregateUtil.ColumnRegressionDef, New Cfg.AggregateUtil.ColumnRegressionDef, New Cfg.AggregateUtil.ColumnRegressionDef With {.RegressMethod = "1"}}
            .ReplaceBlankDef.aColumnReplaceBlankDef = {New Cfg.AggregateUtil.ColumnReplaceBlankDef, New Cfg.AggregateUtil.ColumnReplaceBlankDef, New Cfg.AggregateUtil.ColumnReplaceBlankDef With {.NoDataMark = "c"}}
            ' Deleting B at index 1 moves C from index 2 to 1 and renumbers its FieldIndex from 2
            ' to 1. Its method "1" and mark "c" follow it, and the blank entries shrink from 3 to
            ' 2.
            Assert.True(New Cfg.DBReportConfigUtil().DeleteTextReportDataColumn(0, 0, "B", 1))
            Assert.Equal(1, .aColumn(1).FieldIndex)
            Assert.Equal("1", .RegressionDef.aColumnRegressDef(1).RegressMethod)
            Assert.Equal("c", .ReplaceBlankDef.aColumnReplaceBlankDef(1).NoDataMark)
            Assert.Equal(2, .ReplaceBlankDef.aColumnReplaceBlankDef.Length)
        End With
    End Sub

    <Fact>
    Public Sub DeletingASeriesShiftsItsRegressionEntry()
        Dim r = NewReport("CHART")
        With r.DBReportConfigGcf
            .aDataSeriesDef = {New Cfg.ChartReport.DataSeriesDef With {.DataColumnName = "A"}, New Cfg.ChartReport.DataSeriesDef With {.DataColumnName = "B"}}
            .RegressionDef.aColumnRegressDef = {New Cfg.AggregateUtil.ColumnRegressionDef, New Cfg.AggregateUtil.ColumnRegressionDef With {.RegressMethod = "1"}}
            ' After A is deleted, B's regression entry with method "1" moves to index 0 as the
            ' only entry.
            Assert.True(New Cfg.DBReportConfigUtil().DeleteChartReportDataSeries(0, 0, "A"))
            Assert.Equal("1", .RegressionDef.aColumnRegressDef(0).RegressMethod)
            Assert.Single(.RegressionDef.aColumnRegressDef)
        End With
    End Sub

    <Fact>
    Public Sub TheSeriesTreeRebuiltFromASeriesNodeKeepsItsChartSelected()
        NewReport("CHART")
        With Cfg.DBReportRuntimeGlobal.gDBReportConfig.aGroup(0)
            ' R2 is a second chart with its own series X, so a rebuilt selection could land on
            ' either chart.
            .aDBReport = {.aDBReport(0), New Cfg.DBReportConfigClassUtil.DBReportConfigReportInfo With {.ReportName = "R2", .ReportType = "CHART"}}
            .aDBReport(0).DBReportConfigGcf.aDataSeriesDef = {New Cfg.ChartReport.DataSeriesDef With {.DataColumnName = "V"}}
            .aDBReport(1).DBReportConfigGcf.aDataSeriesDef = {New Cfg.ChartReport.DataSeriesDef With {.DataColumnName = "X"}}
            .aDBReport(0).Name = "R1"
            .aDBReport(1).Name = "R2"
        End With
        Dim f As New Cfg.frmDBReoprtConfig
        ' gTableStyle is filled from the form's own grid styles before LoadFormObj.
        Cfg.DBReportGlobal.gTableStyle = f.dbGridConfigRight.TableStyles.Cast(Of Windows.Forms.DataGridTableStyle).ToArray()
        f.LoadFormObj()
        f.Show()
        ' This is the path down the shown tree to R1's series node. Its first child is series V.
        Dim tmpSeries = f.tvDBReport.Nodes(0).Nodes(0).Nodes(0).Nodes(2).Nodes(3)
        f.tvDBReport.SelectedNode = tmpSeries.Nodes(0)
        ' What Modify, Add and Delete Data Series do after their edit.
        f.mktvDataSeriesNodes(tmpSeries.Nodes(0))
        Assert.Equal("V", tmpSeries.Nodes(0).Text)
        ' After the rebuild, the selected node's tag still names R1 and not R2.
        Assert.Contains(":R1:", CStr(f.tvDBReport.SelectedNode.Tag))
    End Sub

    <Fact>
    Public Sub ReopenedDialogsKeepTheAccess2007TypeAndTheLastCalcMethod()
        Dim r = NewReport("TEXT")
        r.DataBaseInfo.dbDBType = "ACCESS2007"
        Dim d As New Cfg.frmConfigDataSource
        d.LoadFormObj(0, 0)
        ' After loading, the data source dialog holds ACCESS2007 in mDBType.
        Assert.Equal("ACCESS2007", d.mDBType)

        r.DBReportConfigTcf.aColumn = {New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "V", .TextType = "N", .CalMethod = 6}}
        r.DBReportConfigTcf.RegressionDef.aColumnRegressDef = {New Cfg.AggregateUtil.ColumnRegressionDef}
        r.DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef = {New Cfg.AggregateUtil.ColumnReplaceBlankDef}
        Dim c As New Cfg.frmEditTcfColumn
        c.LoadFormObj(0, 0, False, False, False, False, 0)
        ' Stored CalMethod 6 is shown at list index 7, one above it. This is the same offset seen
        ' in the series dialog.
        Assert.Equal(7, c.cmbFieldCalMethod.SelectedIndex)
    End Sub

    <Fact>
    Public Sub TheQueryDialogOnAMissingTableKeepsAFiltersRuntimeDefaultAndAddsTheDateTimeColumn()
        Dim r = NewReport("TEXT")
        Dim tmpPath As String = Path.GetTempFileName()
        ' The file holds only a Readings table with columns T and V. The report points at the
        ' table name Renamed, which the file does not have.
        Cfg.OleDBDNetUtil.OpenMDBOleDbDataTable(Cfg.OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", ""), "TEXT", "CREATE TABLE [Readings] ([T] DATETIME, [V] DOUBLE)", Nothing, Nothing)
        r.DataBaseInfo.dbDBType = "ACCESS"
        r.DataBaseInfo.dbFilePath = tmpPath
        r.DataBaseInfo.dbTableName = "Renamed"
        r.QueryDateTimeFieldName = "T"
        r.QueryaDataField = {New Cfg.QueryForFormUtil.QueryFieldDataDef With {.FieldName = "V", .FieldType = "N", .DataLength = 12, .RuntimeDefaultChecked = False}}
        r.DBReportConfigTcf.aColumn = {New Cfg.DBReportConfigClassUtil.DBReportConfigColumnInfo With {.FieldName = "V", .TextType = "N"}}
        r.DBReportConfigTcf.RegressionDef.aColumnRegressDef = {New Cfg.AggregateUtil.ColumnRegressionDef}
        r.DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef = {New Cfg.AggregateUtil.ColumnReplaceBlankDef}

        Dim q As New Cfg.frmConfigQuery
        q.LoadFormObj(0, 0)
        ' No table named Renamed exists, so no data fields are listed.
        Assert.Equal(0, q.cmbQueryDataFieldName1.Items.Count)
        Assert.False(q.chkFieldQueryRuntimeDefaultChecked1.Checked)
        q.cmbQueryDateTimeFieldName.Text = "T"
        q.SaveFormObj()
        ' V's runtime default stays off after SaveFormObj even though its table could not be read.
        Assert.False(r.QueryaDataField(0).RuntimeDefaultChecked)
        ' Choosing T as the date-time field adds T to the text columns after the existing V.
        Assert.Equal({"V", "T"}, r.DBReportConfigTcf.aColumn.Select(Function(c) c.FieldName))
    End Sub

End Class
