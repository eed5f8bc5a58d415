' Fills a caller-supplied DataTable with name/value rows that describe one report's configuration.
' The data comes from gDBReportConfig, at the group and report picked by mSelectedGroupIndex and
' mSelectedReportIndex, so both indexes must be set before any function here is called. Each
' function follows the same pattern. It first clears the passed table in place. If the report type
' does not apply, it sets the caller's reference to Nothing and returns False. Otherwise it
' appends rows through AddNewRowInItemValueDataTable in a fixed order. Text attributes and colors
' are turned into strings by DBReportConfigUtil before they are stored. Optional arguments narrow
' the output to one column, one data series or one chart section.
Partial Public Class frmDBReoprtConfig

    Inherits System.Windows.Forms.Form


#Region "生成Report配置Dataset"


#Region "生成某个Report的所有Column信息"

    ''' <summary>
    ''' Emits the three shared text-attribute rows of a non-chart report, one each for
    ''' ColumnTitle1Attr, ColumnTitle2Attr and ColumnDataAttr, with every value built by
    ''' GenTextAttrStringByTextAttr. On success the table holds exactly these three rows.
    ''' </summary>
    Public Function mkReportAllColumnInfoByReportToDataTable(ByRef tmpDataTable As DataTable) As Boolean
        Dim tmpDS As New DataTable
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' tmpDS becomes an alias of the caller's table, so the New DataTable above is discarded
        ' and all rows are written straight into the caller's object. Clear runs before the type
        ' check, so even a rejected call leaves the caller's original table emptied.
        tmpDS = tmpDataTable
        tmpDS.Clear()
        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex)
            ' UCase makes the test case-insensitive, so "chart" and "Chart" are rejected as well.
            ' Every other ReportType value, including unexpected ones, takes the Else branch.
            If UCase(.ReportType) = "CHART" Then
                ' The parameter is ByRef, so the caller's variable itself becomes Nothing. Passing
                ' that variable again without creating a new table would fail at tmpDS.Clear.
                tmpDataTable = Nothing
                mkReportAllColumnInfoByReportToDataTable = False
            Else
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnTitle1Attr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(.ColumnTitle1Attr))
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnTitle2Attr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(.ColumnTitle2Attr))
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnDataAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(.ColumnDataAttr))
                tmpDataTable = tmpDS
                mkReportAllColumnInfoByReportToDataTable = True
            End If
        End With
    End Function

#End Region

#Region "生成某个Report的Column信息到ItemValueDataTable"

    ''' <summary>
    ''' Emits per-column settings for a non-chart report. When tmpListIndex is -1, every column in
    ''' DBReportConfigTcf.aColumn is emitted. Any other value is used as a zero-based index and must
    ''' fall inside the array, or the array access raises an exception.
    ''' </summary>
    Public Function mkReportColumnInfoByReportToDataTable(ByRef tmpDataTable As DataTable, Optional ByVal tmpListIndex As Integer = -1) As Boolean
        Dim II As Integer
        Dim tmpDS As New DataTable
        tmpDS = tmpDataTable
        tmpDS.Clear()

        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex)
            If UCase(.ReportType) = "CHART" Then
                mkReportColumnInfoByReportToDataTable = False
                tmpDataTable = Nothing
                Exit Function
            End If
        End With

        ' With no column array, the function ends with its default result False. The caller's
        ' table is left cleared and still assigned, not set to Nothing as in the chart case.
        If gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigTcf.aColumn Is Nothing Then
            Exit Function
        End If

        Dim FII As Integer
        Dim ELI As Integer
        ' This picks the loop bounds. For a report with 3 columns and tmpListIndex -1 the bounds
        ' are 0 and 2. For tmpListIndex 1 both bounds are 1, so only the second column is emitted.
        If tmpListIndex = -1 Then
            FII = 0
            ELI = gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigTcf.aColumn.Length - 1
        Else
            FII = tmpListIndex
            ELI = tmpListIndex
        End If

        For II = FII To ELI
            With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigTcf.aColumn(II)
                ' The ColumnList marker row, holding the 1-based column number, is written only in
                ' all-columns mode. With two columns the table gets ColumnList "1", eight
                ' attribute rows, ColumnList "2" and eight more rows, 18 in total. A single-column
                ' call gives just the eight attribute rows.
                If tmpListIndex = -1 Then
                    Call AddNewRowInItemValueDataTable(tmpDS, "ColumnList", CStr(II + 1))
                End If

                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnFieldName", .FieldName)
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnTextType", .TextType)
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnTitle1", .Title1)
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnTitle2", .Title2)
                ' CalMethod, Width and StaticsCode are converted with CStr because every row value
                ' is stored as a string. The other fields are passed through as they are.
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnCalMethod", CStr(.CalMethod))
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnWidth", CStr(.Width))
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnFormatStyle", .FormatStyle)
                Call AddNewRowInItemValueDataTable(tmpDS, "ColumnStaticsCode", CStr(.StaticsCode))
            End With
        Next

        tmpDataTable = tmpDS
        mkReportColumnInfoByReportToDataTable = True
    End Function
#End Region


#Region "生成某个Report的Chart DataSeries信息到ItemValueDataTable"
    ''' <summary>
    ''' Emits the data-series settings of a chart report. Only ReportType "TEXT" (case-insensitive)
    ''' is rejected, so any other type reaches the ChartType switch. tmpListIndex follows the same
    ''' -1-means-all rule as the column function, but only the date-time branch uses it.
    ''' </summary>
    Public Function mkReportDataSeriesInfoByReportToDataTable(ByRef tmpDataTable As DataTable, Optional ByVal tmpListIndex As Integer = -1) As Boolean
        Dim DSII As Integer
        Dim tmpDS As New DataTable
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpTextAttr As New DBReportConfigClassUtil.DBReportConfigTextAttr

        tmpDS = tmpDataTable
        tmpDS.Clear()

        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex)
            If UCase(.ReportType) = "TEXT" Then
                tmpDataTable = Nothing
                mkReportDataSeriesInfoByReportToDataTable = False
                Exit Function
            End If
        End With


        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf
            ' The ChartType match is case-sensitive. A value other than "DateTimeChart" or
            ' "XYChart" adds no rows, yet the function still returns True with an empty table.
            Select Case .ChartType
                Case "DateTimeChart"
                    ' A missing series array ends the function with its default False, leaving the
                    ' cleared table in place.
                    If gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf.aDataSeriesDef Is Nothing Then
                        Exit Function
                    End If

                    Dim FII As Integer
                    Dim ELI As Integer
                    ' As with columns, -1 walks every element of aDataSeriesDef, and any other
                    ' value picks the single series at that zero-based index.
                    If tmpListIndex = -1 Then
                        FII = 0
                        ELI = gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf.aDataSeriesDef.Length - 1
                    Else
                        FII = tmpListIndex
                        ELI = tmpListIndex
                    End If

                    For DSII = FII To ELI
                        ' A TagDataSeries marker row with the 1-based series number separates the
                        ' series in all-series mode only.
                        If tmpListIndex = -1 Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "TagDataSeries", CStr(DSII + 1))
                        End If

                        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf.aDataSeriesDef(DSII)
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesColumnName", .DataColumnName)
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesLegendText", .LegendText)
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesbLine", CStr(.bLine))
                            ' The number of rows varies per series because pen, brush and
                            ' data-label rows appear only when their flags are True. For example,
                            ' a series with bLine True, bFill False and bDataLabel False yields 11
                            ' rows: three name rows, two line-pen rows, five symbol rows and the
                            ' bDataLabel row. All-series mode adds one more for the marker.
                            If .bLine = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesLinePenWidth", CStr(.LinePen.Width))
                                Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesLinePenColor", tmpDBReportConfigUtil.GenColor2String(.LinePen.Color))
                            End If
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolShapeID", CStr(.Symbol.ShapeID))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolSize", CStr(.Symbol.Size))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolPenColor", tmpDBReportConfigUtil.GenColor2String(.Symbol.Pen.Color))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolbBoder", CStr(.Symbol.bBolder))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolbFill", CStr(.Symbol.bFill))
                            If .Symbol.bFill = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolBrushColor", tmpDBReportConfigUtil.GenColor2String(.Symbol.Brush.Color))
                            End If

                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesbDataLabel", CStr(.bDataLabel))
                            If .bDataLabel = True Then
                                ' One tmpTextAttr instance is reused across all series. Font and
                                ' Brush are overwritten every time. Alignment changes only when
                                ' the label alignment matches one of the three cases below;
                                ' otherwise it keeps the value set by an earlier series.
                                tmpTextAttr.Font = .DataLabel.Font
                                tmpTextAttr.Brush = .DataLabel.Brush
                                ' Converts the drawing alignment into the single-letter code used
                                ' in the attribute string: Near becomes "L", Center becomes "C"
                                ' and Far becomes "R".
                                Select Case .DataLabel.Alignment
                                    Case DrawUtil.StringAlignment.Near
                                        tmpTextAttr.Alignment = "L"
                                    Case DrawUtil.StringAlignment.Center
                                        tmpTextAttr.Alignment = "C"
                                    Case DrawUtil.StringAlignment.Far
                                        tmpTextAttr.Alignment = "R"
                                End Select
                                Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesDataLabelAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                                Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesDataLabelFormatStyle", .DataLabel.FormatStyle)
                            End If
                        End With
                    Next

                ' An XY chart holds one XYDataSeriesDef rather than an array. This branch
                ' therefore ignores tmpListIndex and writes no TagDataSeries marker.
                Case "XYChart"
                    If gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf.XYDataSeriesDef Is Nothing Then
                        Exit Function
                    End If

                    With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex).DBReportConfigGcf.XYDataSeriesDef
                        ' XY series store separate X and Y source column names where a date-time
                        ' series has a single DataColumnName and a LegendText. The rest of the
                        ' rows follow the same flag-driven order as the date-time branch.
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesXColumnName", .XDataColumnName)
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesYColumnName", .YDataColumnName)
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesbLine", CStr(.bLine))

                        If .bLine = True Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesLinePenWidth", CStr(.LinePen.Width))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesLinePenColor", tmpDBReportConfigUtil.GenColor2String(.LinePen.Color))
                        End If

                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolShapeID", CStr(.Symbol.ShapeID))
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolSize", CStr(.Symbol.Size))
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolPenColor", tmpDBReportConfigUtil.GenColor2String(.Symbol.Pen.Color))
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolbBoder", CStr(.Symbol.bBolder))
                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolbFill", CStr(.Symbol.bFill))

                        If .Symbol.bFill = True Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesSymbolBrushColor", tmpDBReportConfigUtil.GenColor2String(.Symbol.Brush.Color))
                        End If

                        Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesbDataLabel", CStr(.bDataLabel))
                        If .bDataLabel = True Then
                            tmpTextAttr.Font = .DataLabel.Font
                            tmpTextAttr.Brush = .DataLabel.Brush
                            Select Case .DataLabel.Alignment
                                Case DrawUtil.StringAlignment.Near
                                    tmpTextAttr.Alignment = "L"
                                Case DrawUtil.StringAlignment.Center
                                    tmpTextAttr.Alignment = "C"
                                Case DrawUtil.StringAlignment.Far
                                    tmpTextAttr.Alignment = "R"
                            End Select
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesDataLabelAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            Call AddNewRowInItemValueDataTable(tmpDS, "DataSeriesDataLabelFormatStyle", .DataLabel.FormatStyle)
                        End If


                    End With
            End Select
        End With

        tmpDataTable = tmpDS
        mkReportDataSeriesInfoByReportToDataTable = True
    End Function
#End Region

#Region "生成某个Report的Chart Axis信息到ItemValueDataTable"
    ''' <summary>
    ''' Emits the axis and legend settings of a chart report. tmpName is compared case-insensitively
    ''' and selects a section: "ALL" (the default), "AXISY", "AXISX", "AXISDATETIME" or "LEGEND".
    ''' Only ReportType "TEXT" is rejected.
    ''' </summary>
    Public Function mkReportGcfInfoByReportToDataTable(ByRef tmpDataTable As DataTable, Optional ByVal tmpName As String = "ALL") As Boolean
        Dim tmpDS As New DataTable
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpTextAttr As New DBReportConfigClassUtil.DBReportConfigTextAttr
        Dim tmpTickCalcMode As String
        tmpDS = tmpDataTable
        tmpDS.Clear()

        With gDBReportConfig.aGroup(Me.mSelectedGroupIndex).aDBReport(Me.mSelectedReportIndex)
            If UCase(.ReportType) = "TEXT" Then
                tmpDataTable = Nothing
                mkReportGcfInfoByReportToDataTable = False
                Exit Function
            End If
            ' The chart type is read once here. It decides whether the second axis is AxisX (XY
            ' charts) or AxisDateTime, and only the non-XY branch emits legend rows.
            Dim tmpChartType As String = .DBReportConfigGcf.ChartType
            With .DBReportConfigGcf
                ' In ALL mode each section opens with a header row whose value is empty (AxisY
                ' here, then AxisX or AxisDateTime, then Legend). The per-axis rows repeat the
                ' same item names, such as AxisTitle, so these headers are what separate the
                ' sections.
                If UCase(tmpName) = "ALL" Then
                    Call AddNewRowInItemValueDataTable(tmpDS, "AxisY", "")
                End If
                If UCase(tmpName) = "ALL" Or UCase(tmpName) = "AXISY" Then
                    With .AxisY
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitle", .Title.Text)
                        ' tmpTextAttr is shared across the title, tick-label and legend sections.
                        ' Each Select below replaces Alignment only when it matches Near, Center
                        ' or Far.
                        tmpTextAttr.Font = .Title.Font
                        tmpTextAttr.Brush = .Title.Brush
                        Select Case .Title.Alignment
                            Case DrawUtil.StringAlignment.Near
                                tmpTextAttr.Alignment = "L"
                            Case DrawUtil.StringAlignment.Center
                                tmpTextAttr.Alignment = "C"
                            Case DrawUtil.StringAlignment.Far
                                tmpTextAttr.Alignment = "R"
                        End Select
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitleAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenWidth", CStr(.Pen.Width))
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenColor", tmpDBReportConfigUtil.GenColor2String(.Pen.Color))
                        ' Any AutoScaleMode other than Auto is reported as "UserDefine". The
                        ' stored value is the text returned by MLDNetUtil.MLText for the key
                        ' TickCalcMode_Auto or TickCalcMode_UserDefine, not the enum itself.
                        If .AutoScaleMode = ChartReport.Axis.e_AutoScaleMode.Auto Then
                            tmpTickCalcMode = "Auto"
                        Else
                            tmpTickCalcMode = "UserDefine"
                        End If
                        Call AddNewRowInItemValueDataTable(tmpDS, "TickCalcMode", MLDNetUtil.MLText("TickCalcMode_" & tmpTickCalcMode, False))
                        ' Grid-line rows are written only when bGridLine is True. The same applies
                        ' to the tick-label rows below, which need bTickLabel, so the row count of
                        ' an axis section depends on both flags.
                        If .bGridLine = True Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "GridLineWidth", CStr(.GridPen.Width))
                            Call AddNewRowInItemValueDataTable(tmpDS, "GridLineColor", tmpDBReportConfigUtil.GenColor2String(.GridPen.Color))
                        End If
                        If .bTickLabel = True Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "TickLabelFormatStyle", .TickLabel.FormatStyle)
                            tmpTextAttr.Font = .TickLabel.Font
                            tmpTextAttr.Brush = .TickLabel.Brush
                            Select Case .TickLabel.Alignment
                                Case DrawUtil.StringAlignment.Near
                                    tmpTextAttr.Alignment = "L"
                                Case DrawUtil.StringAlignment.Center
                                    tmpTextAttr.Alignment = "C"
                                Case DrawUtil.StringAlignment.Far
                                    tmpTextAttr.Alignment = "R"
                            End Select
                            Call AddNewRowInItemValueDataTable(tmpDS, "TickLabelTextAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                        End If
                    End With
                End If
                ' The match is exact and case-sensitive. Any chart type other than "XYChart",
                ' including "DateTimeChart" or an empty string, takes the date-time axis and
                ' legend branch.
                If tmpChartType = "XYChart" Then
                    If UCase(tmpName) = "ALL" Then
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisX", "")
                    End If
                    If UCase(tmpName) = "ALL" Or UCase(tmpName) = "AXISX" Then
                        With .AxisX
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitle", .Title.Text)
                            tmpTextAttr.Font = .Title.Font
                            tmpTextAttr.Brush = .Title.Brush
                            Select Case .Title.Alignment
                                Case DrawUtil.StringAlignment.Near
                                    tmpTextAttr.Alignment = "L"
                                Case DrawUtil.StringAlignment.Center
                                    tmpTextAttr.Alignment = "C"
                                Case DrawUtil.StringAlignment.Far
                                    tmpTextAttr.Alignment = "R"
                            End Select
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitleAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenWidth", CStr(.Pen.Width))
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenColor", tmpDBReportConfigUtil.GenColor2String(.Pen.Color))
                            If .AutoScaleMode = ChartReport.Axis.e_AutoScaleMode.Auto Then
                                tmpTickCalcMode = "Auto"
                            Else
                                tmpTickCalcMode = "UserDefine"
                            End If
                            Call AddNewRowInItemValueDataTable(tmpDS, "TickCalcMode", MLDNetUtil.MLText("TickCalcMode_" & tmpTickCalcMode, False))
                            If .bGridLine = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "GridLineWidth", CStr(.GridPen.Width))
                                Call AddNewRowInItemValueDataTable(tmpDS, "GridLineColor", tmpDBReportConfigUtil.GenColor2String(.GridPen.Color))
                            End If
                            If .bTickLabel = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "TickLabelFormatStyle", .TickLabel.FormatStyle)
                                tmpTextAttr.Font = .TickLabel.Font
                                tmpTextAttr.Brush = .TickLabel.Brush
                                Select Case .TickLabel.Alignment
                                    Case DrawUtil.StringAlignment.Near
                                        tmpTextAttr.Alignment = "L"
                                    Case DrawUtil.StringAlignment.Center
                                        tmpTextAttr.Alignment = "C"
                                    Case DrawUtil.StringAlignment.Far
                                        tmpTextAttr.Alignment = "R"
                                End Select
                                Call AddNewRowInItemValueDataTable(tmpDS, "TickLabelTextAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            End If
                        End With
                    End If
                Else
                    If UCase(tmpName) = "ALL" Then
                        Call AddNewRowInItemValueDataTable(tmpDS, "AxisDateTime", "")
                    End If
                    If UCase(tmpName) = "ALL" Or UCase(tmpName) = "AXISDATETIME" Then
                        With .AxisDateTime
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitle", .Title.Text)
                            tmpTextAttr.Font = .Title.Font
                            tmpTextAttr.Brush = .Title.Brush
                            Select Case .Title.Alignment
                                Case DrawUtil.StringAlignment.Near
                                    tmpTextAttr.Alignment = "L"
                                Case DrawUtil.StringAlignment.Center
                                    tmpTextAttr.Alignment = "C"
                                Case DrawUtil.StringAlignment.Far
                                    tmpTextAttr.Alignment = "R"
                            End Select
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisTitleAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenWidth", CStr(.Pen.Width))
                            Call AddNewRowInItemValueDataTable(tmpDS, "AxisPenColor", tmpDBReportConfigUtil.GenColor2String(.Pen.Color))
                            ' The date-time axis section writes neither a TickCalcMode row nor a
                            ' TickLabelFormatStyle row, unlike the Y and X axis sections.
                            If .bGridLine = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "GridLineWidth", CStr(.GridPen.Width))
                                Call AddNewRowInItemValueDataTable(tmpDS, "GridLineColor", tmpDBReportConfigUtil.GenColor2String(.GridPen.Color))
                            End If
                            If .bTickLabel = True Then
                                tmpTextAttr.Font = .TickLabel.Font
                                tmpTextAttr.Brush = .TickLabel.Brush
                                Select Case .TickLabel.Alignment
                                    Case DrawUtil.StringAlignment.Near
                                        tmpTextAttr.Alignment = "L"
                                    Case DrawUtil.StringAlignment.Center
                                        tmpTextAttr.Alignment = "C"
                                    Case DrawUtil.StringAlignment.Far
                                        tmpTextAttr.Alignment = "R"
                                End Select
                                Call AddNewRowInItemValueDataTable(tmpDS, "TickLabelTextAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            End If
                        End With
                    End If
                    If UCase(tmpName) = "ALL" Then
                        Call AddNewRowInItemValueDataTable(tmpDS, "Legend", "")
                    End If
                    ' The Else further down pairs with this tmpName test, not with bShow. A
                    ' request for another section on a non-XY chart, such as "AXISY", therefore
                    ' also gets six empty legend rows. In ALL mode, a hidden legend contributes
                    ' only its header row.
                    If UCase(tmpName) = "ALL" Or UCase(tmpName) = "LEGEND" Then
                        ' Legend rows are written only when bShow is True. The border rows inside
                        ' also require bBorder.
                        If .Legend.bShow = True Then
                            Call AddNewRowInItemValueDataTable(tmpDS, "LegendCaption", .Legend.Caption.Text)
                            With .Legend.Caption
                                tmpTextAttr.Font = .Font
                                tmpTextAttr.Brush = .Brush
                                Select Case .Alignment
                                    Case DrawUtil.StringAlignment.Near
                                        tmpTextAttr.Alignment = "L"
                                    Case DrawUtil.StringAlignment.Center
                                        tmpTextAttr.Alignment = "C"
                                    Case DrawUtil.StringAlignment.Far
                                        tmpTextAttr.Alignment = "R"
                                End Select
                            End With
                            Call AddNewRowInItemValueDataTable(tmpDS, "LegendCaptionAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            With .Legend
                                tmpTextAttr.Font = .Font
                                tmpTextAttr.Brush = .Brush
                                ' Legend entry text has no alignment of its own in the
                                ' configuration, so "L" is always written into the attribute
                                ' string.
                                tmpTextAttr.Alignment = "L"
                            End With
                            Call AddNewRowInItemValueDataTable(tmpDS, "LegendTextAttr", tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpTextAttr))
                            Call AddNewRowInItemValueDataTable(tmpDS, "LegendIconWidth", CStr(.Legend.IconWidth))
                            If .Legend.bBorder = True Then
                                Call AddNewRowInItemValueDataTable(tmpDS, "LegendBoderWidth", CStr(.Legend.BorderPen.Width))
                                Call AddNewRowInItemValueDataTable(tmpDS, "LegendBoderColor", tmpDBReportConfigUtil.GenColor2String(.Legend.BorderPen.Color))
                            End If
                        End If
                    Else
                        ' Placeholder rows keep the legend item names in the table with empty
                        ' values. For example, tmpName "AXISX" on a date-time chart matches no
                        ' section and yields only these six rows.
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendCaption", "")
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendCaptionAttr", "")
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendTextAttr", "")
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendIconWidth", "")
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendBoderWidth", "")
                        Call AddNewRowInItemValueDataTable(tmpDS, "LegendBoderColor", "")
                    End If
                End If
            End With
        End With


        ' tmpDS is still the caller's table, so this reassignment keeps the same object. The
        ' function returns True whenever the report was not rejected, even if the requested
        ' section produced no rows. One case is tmpName "LEGEND" on an XY chart.
        tmpDataTable = tmpDS
        mkReportGcfInfoByReportToDataTable = True
    End Function
#End Region

#End Region

End Class
