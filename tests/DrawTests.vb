Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DBReport

Public Class DrawTests

    ' A date-time chart of two series over three days of hourly readings, with a new chart's settings.
    Private Function NewChartReport() As DBReportInfoUtil.DBReportInfoReport
        Dim tmpReport As New DBReportInfoUtil.DBReportInfoReport
        ' The 72 hourly rows run from i = 0 to 71. T1 swings between 15 and 25 as 20 + 5·sin(i/6),
        ' and T2 climbs from 5 to 5 + 71/10 = 12.1, the value the cursor test expects on the last
        ' row.
        Dim tmpTable As New DataTable("Readings")
        tmpTable.Columns.Add("ReadTime", GetType(Date))
        tmpTable.Columns.Add("T1", GetType(Double))
        tmpTable.Columns.Add("T2", GetType(Double))
        For i As Integer = 0 To 71
            tmpTable.Rows.Add(#5/1/2024#.AddHours(i), 20 + 5 * Math.Sin(i / 6), 5 + i / 10)
        Next
        tmpReport.ReportType = "CHART"
        tmpReport.DateTimeDef.KeyDateTimeFieldName = "ReadTime"
        tmpReport.ReportDataTable = tmpTable
        With tmpReport.ChartReportDef
            .ChartType = "DateTimeChart"
            .Title1.Text = "Readings"
            .Title2.Text = "Three days"
            .AxisY = New ChartReport.Axis
            .AxisY.Title.Text = "Value"
            .AxisDateTime = New ChartReport.DateTimeAxis
            .AxisDateTime.Title.Text = "Time"
            .Legend.Caption.Text = "Legend"
            ' Red T1 and blue T2 are the colours the drawing test counts.
            .aDataSeriesDef = {NewSeries("T1", Color.Red), NewSeries("T2", Color.Blue)}
            .CurChartDataView = tmpTable.DefaultView
            ' Prepare runs after the series and the data view are set, and every test calls Layout
            ' and drawing only after it.
            .Prepare(tmpReport, tmpTable, Now, Now)
        End With
        Return tmpReport
    End Function

    ''' <summary>
    ''' Each series is a 2-pixel line in its colour, with the column name as its legend text.
    ''' </summary>
    Private Function NewSeries(ByVal tmpColumnName As String, ByVal tmpColor As Color) As ChartReport.DataSeriesDef
        NewSeries = New ChartReport.DataSeriesDef
        NewSeries.DataColumnName = tmpColumnName
        NewSeries.LegendText = tmpColumnName
        NewSeries.bLine = True
        NewSeries.LinePen = New Pen(tmpColor, 2)
    End Function

    ''' <summary>
    ''' Right and Bottom are exclusive, so a 1 by 1 rectangle tests exactly one pixel. GetPixel
    ''' throws for a point outside the bitmap.
    ''' </summary>
    Private Function CountPixels(ByVal tmpBitmap As Bitmap, ByVal tmpRect As Rectangle, ByVal tmpTest As Func(Of Color, Boolean)) As Integer
        CountPixels = 0
        For x As Integer = tmpRect.Left To tmpRect.Right - 1
            For y As Integer = tmpRect.Top To tmpRect.Bottom - 1
                If tmpTest(tmpBitmap.GetPixel(x, y)) Then CountPixels += 1
            Next
        Next
    End Function

    <Fact>
    Public Sub AChartPageKeepsItsRectanglesOnThePageAndTheLegendClearOfTheAxes()
        Dim tmpReport = NewChartReport()
        Dim tmpGraphics = Graphics.FromImage(New Bitmap(850, 1100))
        ' The margin bounds are 690 by 980 at (80, 80) on an 850 by 1100 page, and the printing
        ' area must equal exactly those bounds.
        Dim tmpPage As New PrintPageEventArgs(tmpGraphics, New Rectangle(80, 80, 690, 980), New Rectangle(0, 0, 850, 1100), Nothing)

        With tmpReport.ChartReportDef
            .Layout(tmpReport, tmpPage, tmpGraphics)
            Assert.Equal(New Rectangle(80, 80, 690, 980), .rectPrintingArea)
            ' Every part must fit inside the printing area, and the legend must overlap none of
            ' the other parts.
            For Each tmpRect In {.rectTop, .rectAxis, .rectLegend, .rectTitleY, .rectTickLabelY, .rectTickLabelX, .rectTitleX}
                Assert.True(.rectPrintingArea.Contains(tmpRect), tmpRect.ToString())
                If tmpRect <> .rectLegend Then Assert.False(.rectLegend.IntersectsWith(tmpRect), tmpRect.ToString())
            Next
            ' The axis area must also stay clear of the top area, the Y tick labels and the X
            ' title.
            Assert.False(.rectAxis.IntersectsWith(.rectTop))
            Assert.False(.rectAxis.IntersectsWith(.rectTickLabelY))
            Assert.False(.rectAxis.IntersectsWith(.rectTitleX))
        End With
    End Sub

    <Fact>
    Public Sub ATwoSeriesChartDrawsEachSeriesColourAndTheDemoMarkInsideTheAxis()
        Dim tmpReport = NewChartReport()
        Dim tmpBitmap As New Bitmap(800, 600)
        Dim tmpGraphics = Graphics.FromImage(tmpBitmap)
        MLDNetUtil.MLInit("DBReportRuntime", "DBReport.set", "DBReportMLText", "DBReportMLMsgBox")
        ' With gVersionMode 0, the test expects more than 100 light grey (211, 211, 211) pixels
        ' inside the axis area; its name calls these the demo mark.
        DBReportGlobal.gVersionMode = 0

        With tmpReport.ChartReportDef
            ' This Layout overload takes the bitmap in place of page arguments.
            .Layout(tmpReport, tmpBitmap, tmpGraphics)
            .DrawChart(tmpReport, tmpBitmap, tmpGraphics)
            ' Each series colour must have more than 100 strongly red or strongly blue pixels
            ' inside the axis area.
            Assert.True(CountPixels(tmpBitmap, .rectAxis, Function(c) c.R > 200 And c.G < 80 And c.B < 80) > 100)
            Assert.True(CountPixels(tmpBitmap, .rectAxis, Function(c) c.B > 200 And c.R < 80 And c.G < 80) > 100)
            Assert.True(CountPixels(tmpBitmap, .rectAxis, Function(c) c = Color.FromArgb(211, 211, 211)) > 100)
        End With
    End Sub

    <Fact>
    Public Sub TheChartWindowsCursorMovesFromTheFirstPointToTheLast()
        Dim tmpReport = NewChartReport()
        Dim tmpForm As New frmChartReport
        DBReportGlobal.gVersionMode = 1
        DBReportRuntimeGlobal.gDBReportInfo.aReport = {tmpReport}
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 0

        tmpForm.LoadFormObj(Nothing)
        ' The cursor starts on the first of 72 rows, shown as 1/72.
        Assert.Equal("1/72", tmpForm.ToolStripLabelCursorPosition.Text)
        Assert.Same(tmpReport.ReportDataTable.Rows(0), tmpReport.ChartReportDef.Cursor.CursorDataRowView.Row)
        tmpForm.ToolStripButtonCursorMoveLast.PerformClick()
        Assert.Equal("72/72", tmpForm.ToolStripLabelCursorPosition.Text)
        ' On the last row, Next is disabled.
        Assert.False(tmpForm.ToolStripButtonCursorMoveNext.Enabled)
        Assert.Same(tmpReport.ReportDataTable.Rows(71), tmpReport.ChartReportDef.Cursor.CursorDataRowView.Row)
        ' Entry 1 is T2, which on the last row (i = 71) is 5 + 71/10 = 12.1, compared to 6 decimal
        ' places.
        Assert.Equal(12.1, tmpReport.ChartReportDef.Cursor.aDataLabelInfo(1).Data, 6)
        tmpForm.Dispose()
    End Sub

    <Fact>
    Public Sub ClosingTheChartWindowHidesItForTheMainWindowToShowAgain()
        Dim tmpForm As New frmChartReport
        tmpForm.Show()
        ' Close must hide the form rather than dispose it, so a second Show works on the same
        ' object.
        tmpForm.Close()
        Assert.False(tmpForm.IsDisposed)
        Assert.False(tmpForm.Visible)
        tmpForm.Show()
        Assert.True(tmpForm.Visible)
        tmpForm.Dispose()
    End Sub

    <Fact>
    Public Sub AnXYLineBreaksOnlyWhereTheTimeGapPassesTheContinuityInterval()
        Dim tmpReport As New DBReportInfoUtil.DBReportInfoReport
        Dim tmpTable As New DataTable("XY")
        Dim tmpBitmap As New Bitmap(800, 600)
        Dim tmpGraphics = Graphics.FromImage(tmpBitmap)
        tmpTable.Columns.Add("ReadTime", GetType(Date))
        tmpTable.Columns.Add("X", GetType(Double))
        tmpTable.Columns.Add("Y", GetType(Double))
        ' Three points at minutes 0, 1 and 11, each with X equal to its minute and Y = 5.
        For Each tmpMinute In {0, 1, 11}
            tmpTable.Rows.Add(#5/1/2024#.AddMinutes(tmpMinute), tmpMinute, 5)
        Next
        tmpReport.DateTimeDef.KeyDateTimeFieldName = "ReadTime"
        tmpReport.ReportDataTable = tmpTable
        With tmpReport.ChartReportDef
            .ChartType = "XYChart"
            .AxisX = New ChartReport.Axis
            .AxisY = New ChartReport.Axis
            .XYDataSeriesDef = New ChartReport.XYDataSeriesDef With {.XDataColumnName = "X", .YDataColumnName = "Y", .bLine = True, .LinePen = New Pen(Color.Red, 2)}
            ' With a 5-minute continuity interval, the 1-minute gap from 0 to 1 is joined by a
            ' line and the 10-minute gap from 1 to 11 is not.
            .DateTimeIntervalForContinuousData = New DateTimeUtil.DateTimeInterval(5, "Minute")
            .CurChartDataView = tmpTable.DefaultView
            .Prepare(tmpReport, tmpTable, Now, Now)
            .Layout(tmpReport, tmpBitmap, tmpGraphics)
            .DrawXYDataSeries(tmpGraphics, "ReadTime")
            Dim tmpIsRed As Func(Of Color, Boolean) = Function(c) c.R > 200 And c.G < 80
            ' X = 0.5 lies on the joined segment and must hold a red pixel. X = 6, midway through
            ' the broken gap, must hold none.
            Assert.True(CountPixels(tmpBitmap, Rectangle.Round(New RectangleF(.GetXYPointF(0.5, 5), New SizeF(1, 1))), tmpIsRed) > 0)
            Assert.Equal(0, CountPixels(tmpBitmap, Rectangle.Round(New RectangleF(.GetXYPointF(6, 5), New SizeF(1, 1))), tmpIsRed))
        End With
    End Sub

    <Fact>
    Public Sub AChartBuiltAgainFromItsSettingsKeepsTheTimeAxisMethod()
        MLDNetUtil.MLInit("DBReportRuntime", "DBReport.set", "DBReportMLText", "DBReportMLMsgBox")
        Dim tmpInfo As New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpReport As New DBReportInfoUtil.DBReportInfoReport
        tmpInfo.DBReportConfigGcf.ChartType = "DateTimeChart"
        ' CalMethod "1" in the settings must come out as "Old" on the built chart, both on a first
        ' build and on a second build into the same report object.
        tmpInfo.DBReportConfigGcf.AxisDateTime.CalMethod = "1"

        For i As Integer = 1 To 2
            Call New DBReportConfigClassUtil().GenChartReportDef(tmpReport, tmpInfo)
            Assert.Equal("Old", tmpReport.ChartReportDef.AxisDateTime.CalMethod)
        Next
    End Sub

    <Fact>
    Public Sub ATextReportPageHasItsColumnsSideBySideInsideTheBody()
        Dim tmpDef As New TextReportUtil.TextReportDef
        Dim tmpGraphics = Graphics.FromImage(New Bitmap(850, 1100))
        Dim tmpPage As New PrintPageEventArgs(tmpGraphics, New Rectangle(80, 80, 690, 980), New Rectangle(0, 0, 850, 1100), Nothing)
        Dim tmpLeft As Integer = 0
        tmpDef.Title1.Text = "Readings"
        tmpDef.Title2.Text = "May 2024"
        ' Three columns 19, 8 and 8 characters wide.
        tmpDef.aColumnDef = {New TextReportUtil.ReportColumnDef With {.WidthByNumChar = 19},
                             New TextReportUtil.ReportColumnDef With {.WidthByNumChar = 8},
                             New TextReportUtil.ReportColumnDef With {.WidthByNumChar = 8}}

        tmpDef.PageLayout(tmpPage, tmpGraphics)
        With tmpDef
            ' The top, body and bottom areas must run down the page in that order, and the body
            ' must end strictly above the bottom area.
            Assert.True(.rectPageTop.Height > 0 And .rectPageTop.Bottom <= .rectPageBody.Top And .rectPageBody.Bottom < .rectPageBottom.Top)
            For Each tmpRect In {.rectPageTop, .rectPageBody, .rectPageBottom}
                Assert.True(.rectPagePrinting.Contains(tmpRect), tmpRect.ToString())
            Next
            For Each tmpColumnDef In .aColumnDef
                Assert.True(tmpColumnDef.rectColumn.Width > 0 And .rectPageBody.Contains(tmpColumnDef.rectColumn), tmpColumnDef.rectColumn.ToString())
                ' Each column's left edge must be at or beyond the previous column's right edge,
                ' starting from 0, so no two columns overlap.
                Assert.True(tmpColumnDef.rectColumn.Left >= tmpLeft)
                tmpLeft = tmpColumnDef.rectColumn.Right
            Next
        End With
    End Sub

    <Fact>
    Public Sub ALabelIsDrawnByItsAlignmentAndMovesTheOffsetDownByItsHeight()
        Dim tmpBitmap As New Bitmap(300, 100)
        Dim tmpGraphics = Graphics.FromImage(tmpBitmap)
        ' With right alignment, the text should land only in the right half of the 300-pixel-wide
        ' rectangle.
        Dim tmpLabel As New DrawUtil.Label With {.Text = "Wide label", .Alignment = DrawUtil.Label.LabelAlignEnum.Right}
        Dim tmpOffsetY As Double = 10
        tmpGraphics.Clear(Color.White)

        tmpLabel.DrawLabelInRectangle(tmpGraphics, New Rectangle(0, 0, 300, 100), tmpOffsetY)
        ' The offset passed in is moved down by the label's measured height, so 10 becomes 10 plus
        ' that height.
        Assert.Equal(10 + tmpLabel.MeasureTextSizeF(tmpGraphics).Height, tmpOffsetY, 3)
        ' Nothing dark may appear in the left half, or above the starting offset of 10.
        Assert.Equal(0, CountPixels(tmpBitmap, New Rectangle(0, 0, 150, 100), Function(c) c.R < 128))
        Assert.Equal(0, CountPixels(tmpBitmap, New Rectangle(0, 0, 300, 10), Function(c) c.R < 128))
        Assert.True(CountPixels(tmpBitmap, New Rectangle(150, 10, 150, 90), Function(c) c.R < 128) > 20)

        Dim tmpOffsetYAfter As Double = tmpOffsetY
        tmpLabel.Text = ""
        ' An empty label leaves the offset where it was.
        tmpLabel.DrawLabelInRectangle(tmpGraphics, New Rectangle(0, 0, 300, 100), tmpOffsetY)
        Assert.Equal(tmpOffsetYAfter, tmpOffsetY)
    End Sub

End Class
