Imports System.Drawing.Printing
Imports DBReport

Public Class ReportJobsTests

    ' A TEXT report of T, Site and V in table Readings of a new data file, one row per "minutes after 2024/05/01,site,V".
    Private Function NewTextReport(ByVal tmpName As String, ByVal ParamArray tmpRows As String()) As DBReportInfoUtil.DBReportInfoReport
        Dim tmpPath As String = Path.Combine(Path.GetTempPath(), tmpName & ".mdb")
        Dim r As New DBReportInfoUtil.DBReportInfoReport With {.Name = tmpName, .ReportType = "TEXT"}
        File.WriteAllBytes(tmpPath, New Byte() {})
        Dim tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", "")
        OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Readings] ([T] DATETIME, [Site] TEXT, [V] DOUBLE)", Nothing, Nothing)
        For Each tmpRow In tmpRows
            Dim s = Split(tmpRow, ",")
            ' The slashes in the format are escaped, so the #...# literal keeps them whatever date
            ' separator the current culture uses. For example, row "60,A,2" becomes #2024/05/01
            ' 01:00:00#.
            OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", String.Format("INSERT INTO [Readings] VALUES (#{0:yyyy\/MM\/dd HH:mm:ss}#, '{1}', {2})", #5/1/2024#.AddMinutes(CInt(s(0))), s(1), s(2)), Nothing, Nothing)
        Next
        r.DataBaseInfo.dbDBType = "ACCESS"
        r.DataBaseInfo.dbFilePath = tmpPath
        r.DataSource.ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tmpPath
        r.DataSource.TableName = "Readings"
        r.DataSource.SelectFromStr = "Readings"
        r.DateTimeDef.KeyDateTimeFieldName = "T"
        r.TextReportDef.Title1.Text = "Readings"
        ' These captions and formats are what the grid and the exports show, for instance T as
        ' 2024/05/01 00:00. V's Avg method is what the hourly aggregation test depends on.
        r.TextReportDef.aColumnDef = {New TextReportUtil.ReportColumnDef With {.FieldName = "T", .TextType = "DateTime", .FormatStyle = "yyyy/MM/dd HH:mm", .WidthByNumChar = 12},
                                      New TextReportUtil.ReportColumnDef With {.FieldName = "Site", .CalMethod = "Old", .WidthByNumChar = 4},
                                      New TextReportUtil.ReportColumnDef With {.FieldName = "V", .TextType = "Numeric", .FormatStyle = "0.00", .CalMethod = "Avg", .WidthByNumChar = 6}}
        r.TextReportDef.aColumnDef(0).Caption1.Text = "Time"
        r.TextReportDef.aColumnDef(1).Caption1.Text = "Site"
        r.TextReportDef.aColumnDef(2).Caption1.Text = "Value"
        Return r
    End Function

    ' The main window with the report as its current one, as the start-up leaves it.
    Private Function NewMainWindow(ByVal r As DBReportInfoUtil.DBReportInfoReport) As frmRuntimeMain
        MLDNetUtil.MLInit("DBReportRuntime", "DBReport.set", "DBReportMLText", "DBReportMLMsgBox")
        MLDNetUtil.DisableMsgBox = MLDNetUtil.clsDisableMsgBox.Yes
        DBReportRuntimeGlobal.gDBReportInfo.aReport = {r}
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 0
        DBReportRuntimeGlobal.gCurDBReportGroup.GroupName = "G1"
        ' Settings go under a test subkey of the current user's registry hive.
        DBReportGlobal.gRegKeyApp = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\DBReportTests")
        ' The data and chart windows are created and handed to the main window here. Later asserts
        ' read the grid and window state through mfrmReportData.
        NewMainWindow = New frmRuntimeMain With {.mfrmReportData = New frmReportData, .mfrmChartReport = New frmChartReport}
        NewMainWindow.Show()
    End Function

    <Fact>
    Public Sub TheGridShowsTheRowsOfTheDateRangeNarrowedByTheFieldAndTextFilters()
        ' The rows run 00:00 to 04:00. The range [01:00, 04:00) keeps 01:00 A 2, 02:00 B 3 and
        ' 03:00 A 4. Site = A drops 02:00, and V > 2 drops 01:00, which leaves only 03:00.
        Dim r = NewTextReport("ReportJobsFilters", "0,A,1", "60,A,2", "120,B,3", "180,A,4", "240,A,5")
        Dim f = NewMainWindow(r)
        Dim tmpDates As New QueryForFormUtil.QueryDateTimeDefForForm
        r.DateTimeDef.DateOrderType = 2
        With r.DataQuery
            .QueryDateTimeType = 1
            .QueryDateTimeFromDetailMode = New DBReportConfigClassUtil().Date2QueryDateTimeDef(#5/1/2024 1:00:00 AM#)
            .QueryDateTimeToDetailMode = New DBReportConfigClassUtil().Date2QueryDateTimeDef(#5/1/2024 4:00:00 AM#)
            .aQueryFieldDataDef = {New QueryForFormUtil.QueryFieldDataDef With {.FieldName = "Site", .FieldType = "C", .FieldData = "A", .Op = "=", .PrefixOp = "AND", .IsEnabled = True}}
            .UserDefFilterStr = "[V] > {1}"
            .aQueryVariable = {New QueryForFormUtil.QueryVariable With {.Name = "1", .Type = "N", .Content = "2", .UIControl = "TEXT"}}
            tmpDates.mkToolStripQueryDateTimeButtons(.QueryDateTimeFromDetailMode, 2, False, f.ToolStripQueryDateTimeA, Nothing, 1, 7)
            tmpDates.mkToolStripQueryDateTimeButtons(.QueryDateTimeToDetailMode, 2, False, f.ToolStripQueryDateTimeA, Nothing, 14, 20)
        End With
        f.ToolStripQueryDateTimeA.Visible = True
        f.mkToolStripQueryFieldData()
        f.mkToolStripQueryText()

        f.btnQueryReport.PerformClick()
        Assert.Equal({#5/1/2024 3:00:00 AM#}, r.ReportDataTable.Rows.Cast(Of DataRow).Select(Function(d) d("T")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ExportIsOffInDemoModeAndWritesTheGridsRowsToCsvAndXmlBehindTheLicence()
        Dim r = NewTextReport("ReportJobsExport", "0,A,1.5", "60,B,2", "120,A,3.25")
        Dim f = NewMainWindow(r)
        Dim tmpCsvPath As String = Path.Combine(Path.GetTempPath(), "ReportJobsExport.csv")
        Dim tmpXmlPath As String = Path.ChangeExtension(tmpCsvPath, ".xml")

        ' With gVersionMode 0 only print preview is enabled. With 1, print and both exports are
        ' enabled after a fresh query.
        DBReportGlobal.gVersionMode = 0
        f.btnQueryReport.PerformClick()
        Assert.True(f.mnuFilePrintPreview.Enabled)
        Assert.False(f.mnuFilePrint.Enabled Or f.mnuFileExportCSV.Enabled Or f.mnuFileExportXML.Enabled)
        DBReportGlobal.gVersionMode = 1
        f.btnQueryReport.PerformClick()
        Assert.True(f.mnuFilePrint.Enabled And f.mnuFileExportCSV.Enabled And f.mnuFileExportXML.Enabled)

        Dim tmpCsv As New frmExportCSV
        tmpCsv.LoadFormObj()
        tmpCsv.Show()
        tmpCsv.txtCSVFilePath.Text = tmpCsvPath
        tmpCsv.chkReportTitle1.Checked = True
        tmpCsv.chkReportTitle2.Checked = False
        tmpCsv.chkDataFieldName.Checked = True
        ' Title 1 and field names are checked but title 2 is not, so the file starts with one
        ' title line and then the caption line.
        tmpCsv.btnOK.PerformClick()
        Dim tmpXml As New frmExportXML
        tmpXml.LoadFormObj()
        tmpXml.Show()
        tmpXml.txtXMLFilePath.Text = tmpXmlPath
        tmpXml.btnOK.PerformClick()

        Dim tmpLines = File.ReadAllLines(tmpCsvPath)
        ' The XML is read into a clone of the grid's table so column types match and each row can
        ' be compared item by item.
        Dim tmpRead As DataTable = r.ReportDataTable.Clone()
        tmpRead.ReadXml(tmpXmlPath)
        Assert.Equal({"""Readings""", """Time"",""Site"",""Value"""}, tmpLines.Take(2))
        Assert.Equal(3, tmpLines.Length - 2)
        Assert.Equal(3, tmpRead.Rows.Count)
        For i = 0 To 2
            Dim tmpRow = r.ReportDataTable.Rows(i)
            ' T and V are written unquoted and Site in quotes, each formatted as the row value
            ' converts to text.
            Assert.Equal(String.Format("{0},""{1}"",{2}", tmpRow("T"), tmpRow("Site"), tmpRow("V")), tmpLines(i + 2))
            Assert.Equal(tmpRow.ItemArray, tmpRead.Rows(i).ItemArray)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub ATextReportAveragesEachHourAndFillsAnHourWithoutReadingsByRegression()
        ' Readings every 20 minutes from 00:00, none between 02:00 and 03:00; the last one, at 04:00, closes the range.
        Dim r = NewTextReport("ReportJobsHourly", "0,A,0", "20,A,1", "40,A,2", "60,A,3", "80,A,4", "100,A,5", "180,A,9", "200,A,10", "220,A,11", "240,A,12")
        Dim f = NewMainWindow(r)
        With r.TextReportDef
            .AggregationDef.bIsEnabled = True
            .AggregationDef.ReportDateTimeInterval.Value = 1
            .AggregationDef.ReportDateTimeInterval.Unit = "Hour"
            .RegressDef.bIsEnabled = True
            ' There is one regression entry per column, and only the third, for V, is enabled.
            ' With bAutoRegressionForNoRecord set, an hour with no rows gets a value.
            .RegressDef.aColumnRegressDef = {New AggregateUtil.ColumnRegressionDef, New AggregateUtil.ColumnRegressionDef,
                                             New AggregateUtil.ColumnRegressionDef With {.bIsEnabled = True, .RegressMethod = "1", .bAutoRegressionForNoRecord = True}}
        End With

        f.btnQueryReport.PerformClick()
        ' Each hour is labelled by its end. 01:00 averages 0, 1 and 2 to give 1, and 02:00
        ' averages 3, 4 and 5 to give 4. 04:00 averages 9, 10 and 11 to give 10. The empty
        ' 02:00–03:00 hour is filled with 7, halfway between 4 and 10.
        Assert.Equal({"2024/05/01 01:00|1", "2024/05/01 02:00|4", "2024/05/01 03:00|7", "2024/05/01 04:00|10"},
                     r.ReportDataTable.Rows.Cast(Of DataRow).Select(Function(d) Format(d("T"), "yyyy/MM/dd HH:mm") & "|" & d("V")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ABlankRowIsDroppedThoughItsTimeIsNotANumber()
        Dim tmpTable As New DataTable
        Dim tmpResult As DataTable = Nothing
        Dim tmpCount As Long
        tmpTable.Columns.Add("T", GetType(Date))
        tmpTable.Columns.Add("V")
        tmpTable.Rows.Add(#5/1/2024 1:00:00 AM#, "5")
        ' The second row's V holds the default not-available mark. T is a Date column, not a
        ' number.
        tmpTable.Rows.Add(#5/1/2024 2:00:00 AM#, AggregateUtil.ReplaceBlankUtil.DefaultNotAvailableDataMark)
        Dim tmpUtil As New AggregateUtil.ReplaceBlankUtil With {.bIsEnabled = True, .aColumnReplaceBlankDef = {New AggregateUtil.ColumnReplaceBlankDef, New AggregateUtil.ColumnReplaceBlankDef}}
        ' Both columns use default replace-blank definitions. DoReplaceBlank must still succeed,
        ' and the count comes back as 1.
        Assert.True(tmpUtil.DoReplaceBlank(tmpTable, tmpResult, tmpCount))
        Assert.Equal(1, tmpCount)
    End Sub

    <Fact>
    Public Sub ACsvCellHoldingACommaOrAQuoteStaysOneCell()
        Dim r As New DBReportInfoUtil.DBReportInfoReport With {.ReportType = "TEXT", .ReportDataTable = New DataTable}
        Dim tmpPath As String = Path.GetTempFileName()
        r.TextReportDef.aColumnDef = {New TextReportUtil.ReportColumnDef With {.TextType = "Numeric"}, New TextReportUtil.ReportColumnDef}
        r.ReportDataTable.Columns.Add("V")
        r.ReportDataTable.Columns.Add("Site")
        ' "1,5" stays one quoted cell even in a Numeric column because it holds a comma. The quote
        ' inside A"B is doubled.
        r.ReportDataTable.Rows.Add("1,5", "A""B")
        Assert.True(New ExportCSVUtil().ExportToCSV(tmpPath, r, False, False, False))
        Assert.Equal("""1,5"",""A""""B""", File.ReadAllLines(tmpPath)(0))
    End Sub

    <Fact>
    Public Sub TheAccessFileBarQueriesTheFileChosenInItAsAPathUnderTheProject()
        Dim tmpChosenPath As String = Path.Combine(Path.GetTempPath(), "Project", "PJ", "Chosen.mdb")
        Dim tmpRelativePath As String = ""
        Directory.CreateDirectory(Path.GetDirectoryName(tmpChosenPath))
        ' Chosen.mdb is a copy of another report's file, whose two rows both have Site B.
        File.Copy(NewTextReport("ReportJobsChosen", "0,B,2", "60,B,3").DataBaseInfo.dbFilePath, tmpChosenPath, True)
        Dim r = NewTextReport("ReportJobsAccess", "0,A,1")
        Dim f = NewMainWindow(r)
        ' With gAppDir at temp\bin, ..\Project\ resolves to temp\Project, the folder the chosen
        ' file was copied into.
        DBReportGlobal.gAppDir = Path.Combine(Path.GetTempPath(), "bin")
        r.DataBaseInfo.dbProvider = "Microsoft.Jet.OLEDB.4.0"
        f.ToolStripAccess.Visible = True
        f.txtDBFilePath.Text = r.DataBaseInfo.dbFilePath
        ' The first query reads the file typed in the bar and gets its single row.
        f.btnQueryReport.PerformClick()
        Assert.Equal(1, r.ReportDataTable.Rows.Count)

        ' The browse button puts the chosen file into the bar as a path under ..\Project\.
        Assert.True(DBReportUtil.Transfer2RelativeFilePath(tmpChosenPath, "PJ", tmpRelativePath))
        Assert.Equal("..\Project\PJ\Chosen.mdb", tmpRelativePath)
        f.txtDBFilePath.Text = tmpRelativePath
        ' The relative path in the bar must now win over dbFilePath, so both rows come from
        ' Chosen.mdb.
        f.btnQueryReport.PerformClick()
        Assert.Equal({"B", "B"}, r.ReportDataTable.Rows.Cast(Of DataRow).Select(Function(d) d("Site")))
        Assert.Equal(400, f.txtDBFilePath.TextBox.Width)
        f.Close()
    End Sub

    ' A text report of 100 rows, ready in gDBReportInfo for the print routines.
    Private Function NewPrintReport(ByVal tmpName As String) As DBReportInfoUtil.DBReportInfoReport
        Dim r = NewTextReport(tmpName)
        ' The rows are filled in directly without a query: 100 hourly readings with V from 0 to
        ' 24.75 in steps of 0.25.
        r.ReportDataTable = New DataTable
        r.ReportDataTable.Columns.Add("T", GetType(Date))
        r.ReportDataTable.Columns.Add("Site")
        r.ReportDataTable.Columns.Add("V", GetType(Double))
        For i = 0 To 99
            r.ReportDataTable.Rows.Add(#5/1/2024#.AddHours(i), "A", i / 4)
        Next
        DBReportRuntimeGlobal.gDBReportInfo.aReport = {r}
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 0
        Return r
    End Function

    <Fact>
    Public Sub PrintPreviewOfATextReportHasPagesWithTheDemoMark()
        NewPrintReport("ReportJobsPreview")
        DBReportGlobal.gVersionMode = 0
        Assert.True(PrintUtil.PrepareToPrint())
        ' PreviewPrintController renders each page to an image instead of a printer, so pages can
        ' be counted and their pixels read.
        Dim tmpController As New PreviewPrintController
        DBReportRuntimeGlobal.gDBReportInfo.pd.PrintController = tmpController
        DBReportRuntimeGlobal.gDBReportInfo.pd.Print()
        Dim tmpPages = tmpController.GetPreviewPageInfo()
        Assert.True(tmpPages.Length >= 2, tmpPages.Length & " pages")
        Dim tmpPage As New Drawing.Bitmap(tmpPages(tmpPages.Length - 1).Image)
        ' In demo mode the last page must show a light gray (211, 211, 211) pixel somewhere on its
        ' middle row.
        Assert.Contains(Drawing.Color.FromArgb(211, 211, 211).ToArgb(), From x In Enumerable.Range(0, tmpPage.Width) Select tmpPage.GetPixel(x, tmpPage.Height \ 2).ToArgb())
    End Sub

    <Fact>
    Public Sub PrintSendsTheReportToTheDefaultPrinter()
        Dim tmpFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim tmpStart As Date = Now.AddSeconds(-1)
        NewPrintReport("ReportJobsPrint")
        ' PrintToPrinter's own steps after its print dialog: the document it prepares goes to the default printer.
        Assert.True(PrintUtil.PrepareToPrint())
        DBReportRuntimeGlobal.gDBReportInfo.pd.Print()
        ' The test waits up to 30 seconds, 60 tries of 500 ms. It passes only when the default
        ' printer writes a PDF newer than one second before the start into the user's PDF folder.
        For i = 1 To 60
            If Directory.Exists(tmpFolder) AndAlso Directory.GetFiles(tmpFolder, "*.pdf").Any(Function(p) File.GetLastWriteTime(p) >= tmpStart) Then Exit Sub
            Threading.Thread.Sleep(500)
        Next
        Assert.Fail("No printed file in " & tmpFolder)
    End Sub

    <Fact>
    Public Sub ARepeatQueryOpensTheCurrentCellWithTheReportsColumnFormat()
        Dim r = NewTextReport("ReportJobsRepeat", "0,A,1", "60,B,2")
        Dim f = NewMainWindow(r)
        Dim tmpTime As Windows.Forms.DataGridTextBoxColumn

        f.btnQueryReport.PerformClick()
        ' A second query over the first must still rebuild the grid's column style. The Time
        ' header gains a CrLf, and the current cell shows 2024/05/01 00:00 in the column's format.
        f.btnQueryReport.PerformClick()
        tmpTime = f.mfrmReportData.DataGrid.TableStyles(0).GridColumnStyles(0)
        Assert.Equal("Time" & vbCrLf, tmpTime.HeaderText)
        Assert.Equal("2024/05/01 00:00", tmpTime.TextBox.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ATextReportQueriedAfterAChartReportShowsItsGridMaximisedWithItsTitle()
        Dim r = NewTextReport("ReportJobsAfterChart", "0,A,1", "60,B,2")
        Dim c = NewTextReport("ReportJobsChart", "0,A,1", "60,B,2")
        Dim f = NewMainWindow(r)
        c.ReportType = "CHART"
        With c.ChartReportDef
            .ChartType = "DateTimeChart"
            .AxisY = New ChartReport.Axis
            .AxisDateTime = New ChartReport.DateTimeAxis
            .aDataSeriesDef = {New ChartReport.DataSeriesDef With {.DataColumnName = "V", .LegendText = "V"}}
        End With
        DBReportRuntimeGlobal.gDBReportInfo.aReport = {r, c}

        ' The chart report is queried first and the text report after it. The data window must
        ' then be maximised, be the active child, and carry a caption starting with "Report
        ' Data:".
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 1
        f.btnQueryReport.PerformClick()
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 0
        f.btnQueryReport.PerformClick()
        Assert.Equal(Windows.Forms.FormWindowState.Maximized, f.mfrmReportData.WindowState)
        Assert.Same(f.mfrmReportData, f.ActiveMdiChild)
        Assert.StartsWith("Report Data:", f.ActiveMdiChild.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub FileExitClosesThePreviewAfterAQueryWhileClosingTheDataWindowAloneHidesIt()
        Dim r = NewTextReport("ReportJobsPreviewExit", "0,A,1")
        Dim f = NewMainWindow(r)
        ' In config-preview mode, closing the data window only hides it and the main window stays.
        ' File Exit then hides the main window.
        f.mIsDBReportConfigPreview = True

        f.btnQueryReport.PerformClick()
        f.mfrmReportData.Close()
        Assert.False(f.mfrmReportData.Visible)
        Assert.True(f.Visible)
        f.mnuFileExit.PerformClick()
        Assert.False(f.Visible)
    End Sub

End Class
