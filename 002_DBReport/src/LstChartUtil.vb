' Describes a chart and draws it with GDI+. LstChartInfo and its helper classes hold titles, two
' axes, five horizontal limit lines, nine Y-series slots, a legend, a remark box, a DataTable,
' paging state and pixel layout rectangles. InitLstChartInfo and SetQC5LChartInfo fill a form's
' chart with default settings. AutoScaleY or AutoTickIntervalY set the Y range and tick spacing,
' and mkaTickInfo turns an axis range into the tick list that the axis painters read. DrawChart
' then paints every part in a fixed order, and each part maps data values to pixels through
' GetAxisDataXPos and GetAxisDataYPos, so axis ranges and rectAxis must be settled before drawing.
' Rows flagged in the column named by DisableColumnName are left out of scaling and paging.
Partial Public Module LstChartUtil

    ''' <summary>
    ''' Settings record that LstChartInfo carries as JALVANORSettingInfo. It holds a field name,
    ''' Cpk, SD and AVG figures with their SD25 and AVG25 counterparts, a data count, several SQL
    ''' text strings and a comment string.
    ''' </summary>
    Public Class JALVANORInfo
        Public FieldName As String
        Public Cpk As Double
        Public SD As Double
        Public AVG As Double
        Public SD25 As Double
        Public AVG25 As Double
        Public DataCount As Long
        Public SQLUpdateSpc As String
        Public SQLUpdateChart As String
        Public SQLUpdatePoint As String
        Public SQLViewCust As String
        Public VariComment As String
    End Class


    ''' <summary>
    ''' A piece of text with its font, brush and rotation. Angle is in degrees, and the axis
    ''' painters rotate tick labels only when it is greater than zero. Limit label texts may contain
    ''' the %DATA% token, which DrawLimit5L and DrawLegend replace with the limit's numeric value.
    ''' </summary>
    Public Class LstChartInfoLabel
        Public Text As String
        Public Font As Font
        Public Brush As Brush
        Public Angle As Single
    End Class

    ''' <summary>
    ''' One tick position on an axis, built by mkaTickInfo. Data is in axis units. Text is empty for
    ''' minor ticks and for unlabelled major ticks. TextSizeF is the measured label size that
    ''' DrawAxisX and DrawAxisY use to centre or offset the label beside its tick.
    ''' </summary>
    Public Class LstChartInfoTickData
        Public IsMajorTick As Boolean
        Public Data As Double
        Public Text As String
        Public TextSizeF As SizeF
    End Class

    ''' <summary>
    ''' One horizontal reference line at the Y value Data. When IsEnabled, DrawLimit5L draws it
    ''' across rectAxis, with Label above its right end if bShowLabel is set, and DrawLegend lists
    ''' it using LegendText. AutoScaleY also counts enabled limits when choosing the Y range.
    ''' </summary>
    Public Class LstChartInfoLimit
        Public IsEnabled As Boolean
        Public Data As Double
        Public Pen As New Pen(Color.Black, 2)
        Public Label As New LstChartInfoLabel
        Public bShowLabel As Boolean
        Public LegendText As String
    End Class

    ''' <summary>
    ''' Range, tick spacing and styling of one axis. Min and Max are Decimal, so mkaTickInfo can
    ''' step through the range with exact decimal arithmetic and test major ticks with Mod without
    ''' rounding drift; for example, 0.1 added ten times gives exactly 1.0.
    ''' </summary>
    Public Class LstChartInfoAxis
        Public Title As New LstChartInfoLabel
        Public Pen As New Pen(Color.Black, 2)
        Public Min As Decimal
        Public Max As Decimal
        ''' <summary>
        ''' Tick spacing in axis units. A zero MinorTickInterval makes mkaTickInfo step by
        ''' MajorTickInterval instead, and both being zero yields no ticks at all.
        ''' </summary>
        Public MajorTickInterval As Decimal
        Public MinorTickInterval As Decimal
        Public bGridLine As Boolean

        Public TickLabel As New LstChartInfoLabel
        ''' <summary>
        ''' Largest measured tick label width and height in pixels. mkaTickInfo recomputes them each
        ''' time it rebuilds aTickInfo, and only labels generated from the "*" TickLabel setting
        ''' contribute.
        ''' </summary>
        Public MaxTickLabelTextWidth As Double
        Public MaxTickLabelTextHeight As Double
        ''' <summary>
        ''' Fixed tick table with slots 0 to 512, so one axis holds at most 513 ticks. aTickInfo_l
        ''' counts the leading slots that are valid; slots past it may still hold objects from an
        ''' earlier, longer build.
        ''' </summary>
        Public aTickInfo(512) As LstChartInfoTickData
        Public aTickInfo_l As Integer
    End Class

    ''' <summary>
    ''' Five independent horizontal lines, named after upper and lower control and warning limits
    ''' around a mean. Nothing in this module checks their order; each line is placed only by its
    ''' own Data value.
    ''' </summary>
    Public Class LstChartInfo5L
        Public LimitUCL As New LstChartInfoLimit
        Public LimitUWL As New LstChartInfoLimit
        Public LimitMean As New LstChartInfoLimit
        Public LimitLWL As New LstChartInfoLimit
        Public LimitLCL As New LstChartInfoLimit
    End Class

    ''' <summary>
    ''' Per-point record for a data series: a position, a rectangle, and the index of the DataTable
    ''' row the point came from.
    ''' </summary>
    Public Class LstChartInfoDataPointInfo
        Public PointF As New PointF
        Public RectF As New RectangleF
        Public DataRowIndex As Integer
    End Class

    ''' <summary>
    ''' One Y data series. DataColumnName names the DataTable column holding its values. When
    ''' IsEnabled is set, AutoScaleY reads that column from every non-disabled row and skips DBNull
    ''' cells. bLine, Pen and Symbol also shape the sample that DrawLegend draws for the series.
    ''' </summary>
    Public Class LstChartInfoDataSeriesInfo
        Public IsEnabled As Boolean
        Public bLine As Boolean
        Public Symbol As New DrawUtil.DataSymbol
        Public Pen As New Pen(Color.Black, 2)
        Public LegendText As String
        ''' <summary>
        ''' Point records for this series. The array is declared without a size, so it stays Nothing
        ''' until something allocates it.
        ''' </summary>
        Public aDataPoint() As LstChartInfoDataPointInfo
        Public DataColumnName As String
        Public bDataLabel As Boolean
        Public DataLabel As New LstChartInfoLabel
    End Class

    ''' <summary>
    ''' Style of the legend box drawn inside rectLegend. IconWidth is not in pixels: DrawLegend
    ''' multiplies it by GapX to get the width of each sample icon, so IconWidth 8 with GapX 5 gives
    ''' a 40-pixel sample.
    ''' </summary>
    Public Class LstChartInfoLegend
        Public bBorder As Boolean
        Public BorderBrush As New SolidBrush(Color.Black)
        Public Font As Font
        Public Brush As New SolidBrush(Color.Black)
        Public Pen As New Pen(Color.Black, 2)
        Public Caption As New LstChartInfoLabel
        Public IconWidth As Double
    End Class

    ''' <summary>
    ''' Style and content of the remark box drawn inside rectRemark. DrawRemark splits Text on
    ''' vbCrLf and draws one row per piece.
    ''' </summary>
    Public Class LstChartInfoRemark
        Public IsEnabled As Boolean
        Public bBorder As Boolean
        Public BorderBrush As New SolidBrush(Color.Black)
        Public Pen As New Pen(Color.Black, 2)
        Public Caption As New LstChartInfoLabel
        Public Font As Font
        Public Brush As New SolidBrush(Color.Black)
        Public Text As String
    End Class

    ''' <summary>
    ''' Integer codes for data symbol shapes. Zero means no symbol, both in DrawLegend's test and in
    ''' DrawDataSymbol1's early exit. DrawDataSymbol1 itself draws only the circle and square shapes
    ''' named in DrawUtil.DataSymbolShapeID.
    ''' </summary>
    Public Class LstChartInfoDataSymbolShapeID
        Public Const None As Integer = 0
        Public Const Circle As Integer = 1
        Public Const Square As Integer = 2
        Public Const Triangle As Integer = 3
        Public Const Diamond As Integer = 4
        Public Const Pentagon As Integer = 5
        Public Const Hexagon As Integer = 6
        Public Const Cross As Integer = 7
        Public Const XMark As Integer = 8
        Public Const Dot As Integer = 9
    End Class


    ''' <summary>
    ''' Complete state of one chart: settings, data, computed layout and paging. The draw routines
    ''' read the rect* fields and GapX/GapY as pixel geometry, and AxisX/AxisY Min and Max as data
    ''' ranges. SetDataPage and AutoScaleY read DataTable together with the series list.
    ''' </summary>
    Public Class LstChartInfo
        Public ChartTitle1 As New LstChartInfoLabel
        Public ChartTitle2 As New LstChartInfoLabel
        Public ChartTitleEx1 As New LstChartInfoLabel
        Public ChartTitleEx2 As New LstChartInfoLabel
        Public GapPercentX As Single = 1
        Public GapPercentY As Single = 1
        Public AxisWidthPercent As Single = 70
        Public AxisX As New LstChartInfoAxis
        Public AxisY As New LstChartInfoAxis
        Public Limit5L As New LstChartInfo5L
        Public Legend As New LstChartInfoLegend
        Public Remark As New LstChartInfoRemark
        ''' <summary>
        ''' Source rows for the series. AutoScaleY and SetDataPage iterate its Rows, and
        ''' IsADisabledRow looks up columns on it, so the table must be assigned before any of them
        ''' runs.
        ''' </summary>
        Public DataTable As DataTable
        ''' <summary>
        ''' Nine series slots, indexes 0 to 8. Loops use aDataSeriesYInfo_l as the count, so entries
        ''' beyond that count are ignored, and the count must not exceed 9.
        ''' </summary>
        Public aDataSeriesYInfo(8) As LstChartInfoDataSeriesInfo
        Public aDataSeriesYInfo_l As Integer
        ''' <summary>
        ''' Rows per page for SetDataPage. A value of 0 turns paging off: PageNo and Seq are left
        ''' unfilled and MaxPageNo is unchanged.
        ''' </summary>
        Public NumDataPerPage As Integer = 0
        ''' <summary>
        ''' Column whose value marks a row as excluded. An empty name, or a name the DataTable does
        ''' not have, means no row is treated as disabled.
        ''' </summary>
        Public DisableColumnName As String = "IsDisabled"
        Public bShowDataGrid As Boolean = True
        Public JALVANORSettingInfo As New JALVANORInfo
        ''' <summary>
        ''' Highest page number, written by SetDataPage.
        ''' </summary>
        Public MaxPageNo As Integer = 0
        Public CurPageNo As Integer = 0
        ''' <summary>
        ''' Pixel rectangles for each chart area. rectAxis is the plot area that GetAxisDataXPos and
        ''' GetAxisDataYPos map into; the others bound the header, legend, remark, axis titles and
        ''' tick labels.
        ''' </summary>
        Public rectTop As Rectangle
        Public rectAxis As Rectangle
        Public rectLegend As Rectangle
        Public rectRemark As Rectangle
        Public rectTitleY As Rectangle
        Public rectTickLabelY As Rectangle
        Public rectTitleX As Rectangle
        Public rectTickLabelX As Rectangle
        Public DrawMargins As New Printing.Margins
        Public Width As Double
        Public Height As Double
        ''' <summary>
        ''' Pixel spacing units used throughout drawing as padding and tick lengths. Major ticks are
        ''' 4 gaps long, minor ticks 2, and legend icons IconWidth gaps wide.
        ''' </summary>
        Public GapX As Double
        Public GapY As Double

        Public DataSymbolShapeID As LstChartInfoDataSymbolShapeID

        ''' <summary>
        ''' Configures the chart of the form passed in, which is not necessarily Me. It builds a
        ''' demonstration chart with all five limits enabled and two series on columns DATA1 and
        ''' DATA2. It also clears the rows of the existing DataTable, so that table must already be
        ''' assigned. Returns True on every path.
        ''' </summary>
        Public Function SetQC5LChartInfo(tmpfrmQC5LChart As frmLstChart) As Boolean
            With tmpfrmQC5LChart.mLstChartInfo
                'basic..................................................
                .GapPercentX = 0.5
                .GapPercentY = 0.5
                .AxisWidthPercent = 0
                'titles.................................................
                With .ChartTitle1
                    .Text = "My Chart Title1"
                    .Font = New Font("Arial", 10, FontStyle.Bold)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With

                With .ChartTitle2
                    .Text = "My Chart Title2"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With

                With .ChartTitleEx1
                    .Text = "My Chart Title Ex1"
                    .Font = New Font("Arial", 10, FontStyle.Bold)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With

                With .ChartTitleEx2
                    .Text = "My Chart Title Ex2"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With
                'axis setting...............................................
                'axisX
                With .AxisX
                    With .Title
                        .Text = "X 軸抬頭"
                        .Font = New Font("Arial", 10, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 90
                    End With
                    With .Pen
                        .Color = Color.Black
                        .Width = 2
                        .DashStyle = Drawing2D.DashStyle.Solid
                    End With
                    .Min = 0
                    .Max = 40
                    .MajorTickInterval = 1.0
                    .MinorTickInterval = 0.0
                    With .TickLabel
                        ' TickLabel.Text acts as a switch for mkaTickInfo: only "*" makes it label
                        ' major ticks with their values. With "@" this X axis gets tick marks but
                        ' no generated labels.
                        .Text = "@"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 90
                    End With
                End With
                'axisY.....................................................
                With .AxisY
                    With .Title
                        .Text = "Y 軸抬頭"
                        .Font = New Font("Arial", 10, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 270
                    End With
                    With .Pen
                        .Color = Color.Black
                        .Width = 2
                        .DashStyle = Drawing2D.DashStyle.Solid
                    End With
                    .Min = 0
                    .Max = 100
                    .MajorTickInterval = 10
                    .MinorTickInterval = 5

                    With .TickLabel
                        ' "*" tells mkaTickInfo to label each major Y tick with its numeric value
                        ' and to measure that label.
                        .Text = "*"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 0
                    End With
                End With
                'limit..............................................
                With .Limit5L
                    With .LimitUCL
                        .IsEnabled = True
                        .Data = 68
                        .Pen = New Pen(Color.Red, 2)
                        .Pen.DashStyle = Drawing2D.DashStyle.Solid
                        ' LegendText and Label.Text use the %DATA% token, which DrawLegend and
                        ' DrawLimit5L replace with the limit's Data; with this value they draw
                        ' UCL=68.
                        .LegendText = "UCL=%DATA%"
                        .bShowLabel = True
                        With .Label
                            .Text = "UCL=%DATA%"
                            .Font = New Font("Arial", 6, FontStyle.Regular)
                            .Brush = New SolidBrush(Color.Blue)
                        End With
                    End With

                    With .LimitUWL
                        .IsEnabled = True
                        .Data = 59
                        .Pen = New Pen(Color.Blue, 2)
                        .Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .LegendText = "UWL=%DATA%"
                        .bShowLabel = True
                        With .Label
                            ' This label holds a literal number and no %DATA% token, so
                            ' DrawLimit5L prints it exactly as written whatever Data holds.
                            .Text = "UWL=56"
                            .Font = New Font("Arial", 6, FontStyle.Regular)
                            .Brush = New SolidBrush(Color.Red)
                        End With
                    End With

                    With .LimitMean
                        .IsEnabled = True
                        .Data = 41
                        .Pen = New Pen(Color.Red, 2)
                        .Pen.DashStyle = Drawing2D.DashStyle.Dot
                        .LegendText = "Mean=%DATA%"
                        .bShowLabel = True
                        With .Label
                            .Text = "Mean=%DATA%"
                            .Font = New Font("Arial", 6, FontStyle.Regular)
                            .Brush = New SolidBrush(Color.Red)
                        End With
                    End With

                    With .LimitLWL
                        .IsEnabled = True
                        .Data = 23
                        .Pen = New Pen(Color.Blue, 2)
                        .Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .LegendText = "LWL=%DATA%"
                        .bShowLabel = True
                        With .Label
                            .Text = "LWL=%DATA%"
                            .Font = New Font("Arial", 6, FontStyle.Regular)
                            .Brush = New SolidBrush(Color.Red)
                        End With
                    End With

                    With .LimitLCL
                        .IsEnabled = True
                        .Data = 14
                        .Pen = New Pen(Color.Red, 2)
                        .Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .LegendText = "LCL=%DATA%"
                        .bShowLabel = True
                        With .Label
                            .Text = "LCL=%DATA%"
                            .Font = New Font("Arial", 6, FontStyle.Regular)
                            .Brush = New SolidBrush(Color.Blue)
                        End With
                    End With

                End With
                'legend................................................
                With .Legend
                    .bBorder = True
                    .BorderBrush = New SolidBrush(Color.Black)

                    With .Caption
                        .Text = "圖  例"
                        .Font = New Font("Arial", 10, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 0
                    End With
                    .Pen = New Pen(Color.Black, 2)
                    .Font = New Font("Arial", 8, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .IconWidth = 8
                End With
                'remark................................................
                With .Remark
                    .IsEnabled = True
                    .bBorder = True
                    .BorderBrush = New SolidBrush(Color.Black)
                    .Pen = New Pen(Color.Black, 2)

                    .Font = New Font("Arial", 8, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)

                    With .Caption
                        .Text = "說  明"
                        .Font = New Font("Arial", 10, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                        .Angle = 0
                    End With

                    .Text = Space(0)
                    .Text &= "1. 這是第一行說明" & vbCrLf
                    .Text &= "2. 這是第二行說明" & vbCrLf
                    .Text &= "End of Remark" & vbCrLf
                End With
                'data...................................................
                With .DataTable
                    ' Clear removes rows but keeps columns, so the PageNo and Seq columns that
                    ' SetDataPage adds survive between calls.
                    .Clear()
                End With
                ' Rows whose Deleted value, trimmed and upper-cased, reads TRUE or Y are skipped
                ' by AutoScaleY and SetDataPage; see IsADisabledRow.
                .DisableColumnName = "Deleted"
                'data series.........................................
                'data1
                .aDataSeriesYInfo(0) = New LstChartInfoDataSeriesInfo
                ' Only slots 0 and 1 are assigned here, and aDataSeriesYInfo_l is not touched. The
                ' loops in AutoScaleY and DrawLegend walk exactly aDataSeriesYInfo_l slots.
                With .aDataSeriesYInfo(0)
                    .IsEnabled = True
                    .bLine = True
                    .Pen = New Pen(Color.Black, 2)
                    .LegendText = "DATA1"
                    .bDataLabel = False
                    With .DataLabel
                        .Text = "%DATA%"
                        .Angle = 0
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Black)
                    End With
                    With .Symbol
                        ' In LstChartInfoDataSymbolShapeID, 1 is Circle and 2 is Square, matching
                        ' the two shapes DrawDataSymbol1 handles.
                        .ShapeID = 1
                        .Size = 2
                        .bFill = False
                        .bBolder = True
                        .Pen = New Pen(Color.Black, 1)
                        .Brush = New SolidBrush(Color.Black)
                    End With
                    .DataColumnName = "DATA1"
                End With
                'data2
                .aDataSeriesYInfo(1) = New LstChartInfoDataSeriesInfo
                With .aDataSeriesYInfo(1)
                    .IsEnabled = True
                    .bLine = True
                    .Pen = New Pen(Color.Green, 2)
                    .LegendText = "DATA2"
                    .bDataLabel = False
                    With .DataLabel
                        .Text = "%DATA%"
                        .Angle = 0
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Green)
                    End With
                    With .Symbol
                        .ShapeID = 2
                        .Size = 2
                        .bFill = False
                        .bBolder = True
                        .Pen = New Pen(Color.Green, 1)
                        .Brush = New SolidBrush(Color.Green)
                    End With
                    .DataColumnName = "DATA2"
                End With

            End With
            Return True
        End Function

        ''' <summary>
        ''' Chooses AxisY Min, Max and tick intervals that cover every enabled limit and every
        ''' enabled series value in non-disabled rows. It takes the largest absolute extreme and
        ''' scales it by a power of ten into the band just above 1 up to 10. It then rounds that up
        ''' to one of the steps 1.2, 1.5, 2, 2.5, 3, 4, 5, 6, 8 or 10 and scales back. Example with
        ''' limits off and data 4 to 37: 3.7 at n0 = -1 rounds to step 4, giving Max 40, Min 0,
        ''' major 10 and minor 2.
        ''' </summary>
        Public Sub AutoScaleY(Optional ByVal tmpLimitDataMultipler As Single = 1.2, Optional ByVal tmpSuggestYMinData As Double = 0, Optional ByVal tmpSuggestYMaxData As Double = 0)

            Dim tmpK1 As Decimal
            Dim n0 As Integer = 0
            Dim K100 As Decimal
            Dim i As Integer
            Dim msg As String = Space(0)

            Dim DataYMax As Decimal = 0
            Dim DataYMin As Decimal = 0
            Dim bFilledMax As Boolean = False
            Dim bFilledMin As Boolean = False

            Dim tmpK As Double
            Dim tmpK_Int As Integer = 0

            Dim tmpAxisMajor, tmpAxisMinor, tmpAxisMax, tmpAxisMin As Decimal

            'from limits
            With Me.Limit5L
                ' Each enabled limit widens the running extremes. The bFilled flags let the first
                ' value seen set both ends, so the range starts from real values rather than from
                ' the zero initialisers.
                With .LimitUCL
                    If .IsEnabled Then
                        If .Data > DataYMax Or bFilledMax = False Then
                            DataYMax = .Data
                            bFilledMax = True
                        End If
                        If .Data < DataYMin Or bFilledMin = False Then
                            DataYMin = .Data
                            bFilledMin = True
                        End If
                        msg &= "UCL:" & .Data & vbCrLf
                    End If
                End With
                With .LimitUWL
                    If .IsEnabled Then
                        If .Data > DataYMax Or bFilledMax = False Then
                            DataYMax = .Data
                            bFilledMax = True
                        End If
                        If .Data < DataYMin Or bFilledMin = False Then
                            DataYMin = .Data
                            bFilledMin = True
                        End If
                        msg &= "UwL:" & .Data & vbCrLf
                    End If
                End With
                With .LimitMean
                    If .IsEnabled Then
                        If .Data > DataYMax Or bFilledMax = False Then
                            DataYMax = .Data
                            bFilledMax = True
                        End If
                        If .Data < DataYMin Or bFilledMin = False Then
                            DataYMin = .Data
                            bFilledMin = True
                        End If
                        msg &= "Mean:" & .Data & vbCrLf
                    End If
                End With
                With .LimitLWL
                    If .IsEnabled Then
                        If .Data > DataYMax Or bFilledMax = False Then
                            DataYMax = .Data
                            bFilledMax = True
                        End If
                        If .Data < DataYMin Or bFilledMin = False Then
                            DataYMin = .Data
                            bFilledMin = True
                        End If
                        msg &= "LWL:" & .Data & vbCrLf
                    End If
                End With
                With .LimitLCL
                    If .IsEnabled Then
                        If .Data > DataYMax Or bFilledMax = False Then
                            DataYMax = .Data
                            bFilledMax = True
                        End If
                        If .Data < DataYMin Or bFilledMin = False Then
                            DataYMin = .Data
                            bFilledMin = True
                        End If
                        msg &= "LCL:" & .Data & vbCrLf
                    End If
                End With
            End With
            ' The limit extremes are multiplied by tmpLimitDataMultipler (default 1.2) before any
            ' data is read. The factor scales both ends, so limits 68 and 14 become 81.6 and 16.8,
            ' and a negative lower limit moves further down.
            If bFilledMax Then DataYMax *= tmpLimitDataMultipler
            If bFilledMin Then DataYMin *= tmpLimitDataMultipler
            'get data range from data 
            Dim i_i As Integer
            Dim drThis As DataRow
            Dim colName As String
            ' Data values are compared against the extremes already taken from the limits, so the
            ' data can only widen that range, never narrow it.
            For Each drThis In Me.DataTable.Rows
                ' Rows flagged in DisableColumnName are left out of scaling entirely.
                If Me.IsADisabledRow(drThis) Then Continue For
                For i_i = 0 To Me.aDataSeriesYInfo_l - 1
                    If Not Me.aDataSeriesYInfo(i_i).IsEnabled Then Continue For
                    colName = Me.aDataSeriesYInfo(i_i).DataColumnName
                    ' DBNull cells are skipped. Any other value is compared with the Decimal
                    ' extremes through late binding, so the column must hold numbers or text that
                    ' converts to a number, or the comparison throws.
                    If IsDBNull(drThis(colName)) Then Continue For
                    If drThis(colName) > DataYMax Or bFilledMax = False Then
                        DataYMax = drThis(colName)
                        bFilledMax = True
                    End If
                    If drThis(colName) < DataYMin Or bFilledMin = False Then
                        DataYMin = drThis(colName)
                        bFilledMin = True
                    End If
                    msg &= drThis(colName) & ",  "
                Next
                msg &= vbCrLf
            Next
            ' Suggested bounds only extend the range. A nonzero suggested max above the data max
            ' replaces it, and a nonzero suggested min below the data min replaces it. Zero, the
            ' default, means no suggestion, so 0 itself cannot be suggested this way.
            If tmpSuggestYMaxData <> 0 AndAlso DataYMax < tmpSuggestYMaxData Then
                DataYMax = tmpSuggestYMaxData
            End If
            If tmpSuggestYMinData <> 0 AndAlso DataYMin > tmpSuggestYMinData Then
                DataYMin = tmpSuggestYMinData
            End If
            'do auto scale opertations

            msg &= "=================================================" & vbCrLf
            msg &= "DataMax=" & DataYMax & vbCrLf
            msg &= "DataMin=" & DataYMin & vbCrLf

            ' The scale comes from the larger magnitude of the two ends, so the symmetric axis
            ' built below reaches both. Example: max 5 and min -30 give tmpK1 = 30.
            If Math.Abs(DataYMax) > Math.Abs(DataYMin) Then
                tmpK1 = Math.Abs(DataYMax)
            Else
                tmpK1 = Math.Abs(DataYMin)
            End If
            n0 = 0
            ' Normalises tmpK1 into (1, 10] and records the power of ten in n0, so that tmpK1 /
            ' 10^n0 is the original magnitude. Values in (1, 10] keep n0 = 0; 0.034 becomes 3.4
            ' with n0 = 2; 250 becomes 2.5 with n0 = -2; exactly 1 becomes 10 with n0 = 1.
            If tmpK1 > 1 And tmpK1 <= 10 Then
                n0 = 0
            ElseIf tmpK1 <= 1 Then
                ' At most six multiplications are done. A magnitude of exactly 0 never passes 1,
                ' so the loop completes with n0 = 7 and tmpK1 still 0, which falls into the first
                ' case below.
                For n0 = 1 To 6
                    tmpK1 = tmpK1 * 10
                    If tmpK1 > 1 Then Exit For
                Next
            Else
                ' At most six divisions cover magnitudes up to 10^7. For anything larger the loop
                ' completes with n0 = -7 and tmpK1 still above 10, which falls into Case Else.
                For n0 = -1 To -6 Step -1
                    tmpK1 = tmpK1 / 10
                    If tmpK1 <= 10 Then Exit For
                Next
            End If

            msg &= "調整倍率後的絕對數值:" & tmpK1 & "[" & n0 & "]" & vbCrLf
            ' Rounds tmpK1 up to the next step K100 and picks tick spacings that divide it evenly.
            ' A value exactly on a boundary moves to the next step: 1.5 is not below 1.5, so it
            ' takes K100 = 2 with major 0.5 and minor 0.1.
            Select Case tmpK1
                Case Is < 1.2D
                    K100 = 1.2D
                    tmpAxisMajor = 0.2
                    tmpAxisMinor = 0.1
                Case Is < 1.5D
                    K100 = 1.5D
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 2
                    K100 = 2
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 2.5D
                    K100 = 2.5D
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 3
                    K100 = 3
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 4
                    K100 = 4
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.2
                Case Is < 5
                    K100 = 5
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.2
                Case Is < 6
                    K100 = 6
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
                Case Is < 8
                    K100 = 8
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
                Case Else
                    K100 = 10
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
            End Select

            'find to adjust AxisMax&AxisMin, AxisMajor, AxisMinor'
            With AxisY
                ' Three shapes of axis. Non-negative data gives 0 to +K; a positive max with a
                ' negative min gives the symmetric -K to +K; a max of zero or below gives -K to 0.
                ' K and the intervals are divided by 10^n0 to undo the normalisation, so K100 4
                ' with n0 = -1 gives 40.
                If DataYMax > 0 Then
                    If DataYMin >= 0 Then
                        .Max = K100 / (10 ^ n0)
                        .Min = 0
                        .MajorTickInterval = tmpAxisMajor / (10 ^ n0)
                        .MinorTickInterval = tmpAxisMinor / (10 ^ n0)
                    Else
                        .Max = K100 / (10 ^ n0)
                        .Min = -K100 / (10 ^ n0)
                        .MajorTickInterval = tmpAxisMajor / (10 ^ n0)
                        .MinorTickInterval = tmpAxisMinor / (10 ^ n0)
                    End If
                Else
                    ' With no enabled limits and no usable data, or with all-zero values, both
                    ' extremes stay 0. n0 then ends at 7, giving Max 0 and Min -1.2E-7.
                    .Max = 0
                    .Min = -K100 / (10 ^ n0)
                    .MajorTickInterval = tmpAxisMajor / (10 ^ n0)
                    .MinorTickInterval = tmpAxisMinor / (10 ^ n0)
                End If
            End With
            With AxisY
                msg &= "Y軸刻度:Min=" & .Min & ","
                msg &= "Max=" & .Max & ","
                msg &= "Major=" & .MajorTickInterval & ","
                msg &= "Minor=" & .MinorTickInterval & vbCrLf
            End With
        End Sub


        ''' <summary>
        ''' Keeps the current AxisY Min and Max and recomputes only the major and minor tick
        ''' intervals from them. It uses the same power-of-ten normalisation and step table as
        ''' AutoScaleY. Example: Max 250 and Min 0 normalise to 2.5 with n0 = -2, giving major 0.5
        ''' and minor 0.1, scaled back to 50 and 10.
        ''' </summary>
        Public Sub AutoTickIntervalY()

            Dim tmpK1 As Decimal
            Dim n0 As Integer = 0
            Dim msg As String = Space(0)

            Dim tmpAxisMajor, tmpAxisMinor, tmpAxisMax, tmpAxisMin As Decimal

            tmpAxisMax = AxisY.Max
            tmpAxisMin = AxisY.Min

            If Math.Abs(tmpAxisMax) > Math.Abs(tmpAxisMin) Then
                tmpK1 = Math.Abs(tmpAxisMax)
            Else
                tmpK1 = Math.Abs(tmpAxisMin)
            End If
            n0 = 0
            If tmpK1 > 1 And tmpK1 <= 10 Then
                n0 = 0
            ElseIf tmpK1 <= 1 Then
                For n0 = 1 To 6
                    tmpK1 = tmpK1 * 10
                    If tmpK1 > 1 Then Exit For
                Next
            Else
                For n0 = -1 To -6 Step -1
                    tmpK1 = tmpK1 / 10
                    If tmpK1 <= 10 Then Exit For
                Next
            End If

            msg &= "調整倍率後的絕對數值:" & tmpK1 & "[" & n0 & "]" & vbCrLf
            ' Same table as AutoScaleY without K100, since the range is kept; the intervals depend
            ' only on which band the normalised magnitude falls in.
            Select Case tmpK1
                Case Is < 1.2D
                    tmpAxisMajor = 0.2
                    tmpAxisMinor = 0.1
                Case Is < 1.5D
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 2
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 2.5D
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 3
                    tmpAxisMajor = 0.5
                    tmpAxisMinor = 0.1
                Case Is < 4
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.2
                Case Is < 5
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.2
                Case Is < 6
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
                Case Is < 8
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
                Case Else
                    tmpAxisMajor = 1
                    tmpAxisMinor = 0.5
            End Select


            With AxisY
                ' Dividing by 10^n0 returns the intervals to axis units. With Min and Max both 0
                ' the magnitude is 0, n0 ends at 7, and the intervals become 2E-8 and 1E-8.
                .MajorTickInterval = tmpAxisMajor / (10 ^ n0)
                .MinorTickInterval = tmpAxisMinor / (10 ^ n0)
            End With
            With AxisY
                msg &= "Major=" & .MajorTickInterval & ","
                msg &= "Minor=" & .MinorTickInterval & vbCrLf
            End With
        End Sub


        ''' <summary>
        ''' Numbers the non-disabled rows into pages of NumDataPerPage. The page goes in PageNo and
        ''' the 1-based position within the page goes in Seq; disabled rows get 0 in both. Example
        ''' with 3 per page and five enabled rows: PageNo 1,1,1,2,2, Seq 1,2,3,1,2, and MaxPageNo 2.
        ''' </summary>
        Public Sub SetDataPage()
            ' The two columns are added on first use with no type given, so they take DataColumn's
            ' default String type and the numbers are stored as text.
            If Me.DataTable.Columns("PageNo") Is Nothing Then
                Me.DataTable.Columns.Add("PageNo")
            End If
            If Me.DataTable.Columns("Seq") Is Nothing Then
                Me.DataTable.Columns.Add("Seq")
            End If
            ' The columns are ensured before this exit, so PageNo and Seq exist even when paging
            ' is off.
            If Me.NumDataPerPage = 0 Then Exit Sub

            Dim drThis As DataRow
            Dim bDisabled As Boolean
            Dim PageNo As Integer = 1
            Dim PageIndex As Integer = 0
            For Each drThis In Me.DataTable.Rows
                bDisabled = Me.IsADisabledRow(drThis)
                If bDisabled Then
                    drThis("PageNo") = 0
                    drThis("Seq") = 0
                Else
                    ' PageIndex counts only enabled rows, so disabled rows between them do not use
                    ' up page slots.
                    PageIndex += 1
                    If PageIndex > Me.NumDataPerPage Then
                        PageIndex = 1
                        PageNo += 1
                    End If
                    drThis("PageNo") = PageNo
                    drThis("Seq") = PageIndex
                End If
            Next
            ' With no enabled rows, PageNo never advances and MaxPageNo becomes 1.
            Me.MaxPageNo = PageNo
        End Sub

        ''' <summary>
        ''' Returns True only when DisableColumnName is non-empty, the chart's DataTable has that
        ''' column, and the row's value, trimmed and upper-cased, is TRUE or Y. A Boolean True
        ''' converts to the text True and so matches; 1, yes and DBNull do not.
        ''' </summary>
        Public Function IsADisabledRow(ByRef tmpDataRow As DataRow) As Boolean
            Dim bDisabled As Boolean = False
            If Len(Me.DisableColumnName) > 0 AndAlso Me.DataTable.Columns(Me.DisableColumnName) IsNot Nothing Then
                If Not IsDBNull(tmpDataRow(Me.DisableColumnName)) AndAlso (UCase(Trim(tmpDataRow(Me.DisableColumnName))) = "TRUE" Or UCase(Trim(tmpDataRow(Me.DisableColumnName))) = "Y") Then
                    bDisabled = True
                End If
            End If
            Return bDisabled
        End Function

        ''' <summary>
        ''' Same test as IsADisabledRow, applied to a DataRowView for callers working through a
        ''' DataView. The column-existence check still runs against Me.DataTable.
        ''' </summary>
        Public Function IsADisabledRowView(ByRef tmpDataRowView As DataRowView) As Boolean
            Dim bDisabled As Boolean = False
            If Len(Me.DisableColumnName) > 0 AndAlso Me.DataTable.Columns(Me.DisableColumnName) IsNot Nothing Then
                If Not IsDBNull(tmpDataRowView(Me.DisableColumnName)) AndAlso (UCase(Trim(tmpDataRowView(Me.DisableColumnName))) = "TRUE" Or UCase(Trim(tmpDataRowView(Me.DisableColumnName))) = "Y") Then
                    bDisabled = True
                End If
            End If
            Return bDisabled
        End Function


        ''' <summary>
        ''' Linear map from an X data value to a pixel X inside rectAxis. Example: Min 0, Max 40,
        ''' rectAxis.Left 100 and Width 400 map value 10 to 100 + 10 * 400 / 40 = 200. Values
        ''' outside Min..Max map outside the rectangle, since nothing clamps them.
        ''' </summary>
        Public Function GetAxisDataXPos(ByRef tmpDataX As Double) As Double
            Dim TempX As Double
            TempX = (tmpDataX - Me.AxisX.Min) * Me.rectAxis.Width / (Me.AxisX.Max - Me.AxisX.Min) + Me.rectAxis.Left
            Return TempX
        End Function

        ''' <summary>
        ''' Same mapping for Y, with the direction flipped because pixel Y grows downward: Min sits
        ''' on rectAxis.Bottom and Max on Top. Example: Min 0, Max 100, Bottom 500 and Height 300
        ''' map value 25 to 500 - 25 * 300 / 100 = 425.
        ''' </summary>
        Public Function GetAxisDataYPos(ByRef tmpDataY As Double) As Double
            Dim TempY As Double
            ' When Max equals Min the divisor is zero. Because the left operand is Double, the
            ' result is infinity or NaN rather than an exception.
            TempY = Me.rectAxis.Bottom - (tmpDataY - Me.AxisY.Min) * Me.rectAxis.Height / (Me.AxisY.Max - Me.AxisY.Min)
            Return TempY
        End Function

        ''' <summary>
        ''' Converts a data pair to a pixel point by running each coordinate through its own axis
        ''' map.
        ''' </summary>
        Public Function GetAxisDataPos(ByRef tmpDataX As Double, ByRef tmpDataY As Double) As PointF
            Dim TempPoint As PointF
            TempPoint.X = GetAxisDataXPos(tmpDataX)
            TempPoint.Y = GetAxisDataYPos(tmpDataY)
            Return TempPoint
        End Function

        ''' <summary>
        ''' Same conversion for a PointF. The Single coordinates widen to Double for the axis maps,
        ''' and the results narrow back to Single in the returned point.
        ''' </summary>
        Public Function GetAxisDataPos(ByRef tmpDataPointf As PointF) As PointF
            Dim TempPoint As PointF
            TempPoint.X = GetAxisDataXPos(tmpDataPointf.X)
            TempPoint.Y = GetAxisDataYPos(tmpDataPointf.Y)
            Return TempPoint
        End Function


    End Class

    ''' <summary>
    ''' Default setup for a form's chart. Unlike SetQC5LChartInfo, it leaves all five limits
    ''' disabled, so they neither draw nor affect AutoScaleY. It sets DataTable to Nothing and
    ''' defines three series on columns Tag1, Tag2 and Tag3. Returns True on every path.
    ''' </summary>
    Public Function InitLstChartInfo(tmpfrmLstChart As frmLstChart) As Boolean
        With tmpfrmLstChart.mLstChartInfo
            'basic..................................................
            .GapPercentX = 0.5
            .GapPercentY = 0.5
            .AxisWidthPercent = 0
            'titles.................................................
            With .ChartTitle1
                .Text = "My Chart Title1"
                .Font = New Font("Arial", 10, FontStyle.Bold)
                .Brush = New SolidBrush(Color.Black)
                .Angle = 0
            End With

            With .ChartTitle2
                .Text = "My Chart Title2"
                .Font = New Font("Arial", 10, FontStyle.Regular)
                .Brush = New SolidBrush(Color.Black)
                .Angle = 0
            End With

            With .ChartTitleEx1
                .Text = "My Chart Title Ex1"
                .Font = New Font("Arial", 10, FontStyle.Bold)
                .Brush = New SolidBrush(Color.Black)
                .Angle = 0
            End With

            With .ChartTitleEx2
                .Text = "My Chart Title Ex2"
                .Font = New Font("Arial", 10, FontStyle.Regular)
                .Brush = New SolidBrush(Color.Black)
                .Angle = 0
            End With
            'axis setting...............................................
            'axisX
            With .AxisX
                With .Title
                    .Text = "X 軸抬頭"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 90
                End With
                With .Pen
                    .Color = Color.Black
                    .Width = 2
                    .DashStyle = Drawing2D.DashStyle.Solid
                End With
                .Min = 0
                .Max = 40
                .MajorTickInterval = 1.0
                .MinorTickInterval = 0.0
                With .TickLabel
                    .Text = "@"
                    .Font = New Font("Arial", 6, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 90
                End With
            End With
            'axisY.....................................................
            With .AxisY
                With .Title
                    .Text = "Y 軸抬頭"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 270
                End With
                With .Pen
                    .Color = Color.Black
                    .Width = 2
                    .DashStyle = Drawing2D.DashStyle.Solid
                End With
                .Min = 0
                .Max = 100
                .MajorTickInterval = 10
                .MinorTickInterval = 5

                With .TickLabel
                    .Text = "*"
                    .Font = New Font("Arial", 6, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With
            End With
            'limit..............................................
            With .Limit5L
                With .LimitUCL
                    ' The limits keep sample values and styles but stay off; setting IsEnabled
                    ' later is enough to make one draw with these settings.
                    .IsEnabled = False
                    .Data = 68
                    .Pen = New Pen(Color.Red, 2)
                    .Pen.DashStyle = Drawing2D.DashStyle.Solid
                    .LegendText = "UCL=%DATA%"
                    .bShowLabel = True
                    With .Label
                        .Text = "UCL=%DATA%"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Blue)
                    End With
                End With

                With .LimitUWL
                    .IsEnabled = False
                    .Data = 59
                    .Pen = New Pen(Color.Blue, 2)
                    .Pen.DashStyle = Drawing2D.DashStyle.Solid
                    .LegendText = "UWL=%DATA%"
                    .bShowLabel = True
                    With .Label
                        .Text = "UWL=56"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Red)
                    End With
                End With

                With .LimitMean
                    .IsEnabled = False
                    .Data = 41
                    .Pen = New Pen(Color.Red, 2)
                    .Pen.DashStyle = Drawing2D.DashStyle.Dot
                    .LegendText = "Mean=%DATA%"
                    .bShowLabel = True
                    With .Label
                        .Text = "Mean=%DATA%"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Red)
                    End With
                End With

                With .LimitLWL
                    .IsEnabled = False
                    .Data = 23
                    .Pen = New Pen(Color.Blue, 2)
                    .Pen.DashStyle = Drawing2D.DashStyle.Solid
                    .LegendText = "LWL=%DATA%"
                    .bShowLabel = True
                    With .Label
                        .Text = "LWL=%DATA%"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Red)
                    End With
                End With

                With .LimitLCL
                    .IsEnabled = False
                    .Data = 14
                    .Pen = New Pen(Color.Red, 2)
                    .Pen.DashStyle = Drawing2D.DashStyle.Solid
                    .LegendText = "LCL=%DATA%"
                    .bShowLabel = True
                    With .Label
                        .Text = "LCL=%DATA%"
                        .Font = New Font("Arial", 6, FontStyle.Regular)
                        .Brush = New SolidBrush(Color.Blue)
                    End With
                End With

            End With
            'legend................................................
            With .Legend
                .bBorder = True
                .BorderBrush = New SolidBrush(Color.Black)

                With .Caption
                    .Text = "圖  例"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With
                .Pen = New Pen(Color.Black, 2)
                .Font = New Font("Arial", 8, FontStyle.Regular)
                .Brush = New SolidBrush(Color.Black)
                .IconWidth = 8
            End With
            'remark................................................
            With .Remark
                .IsEnabled = True
                .bBorder = True
                .BorderBrush = New SolidBrush(Color.Black)
                .Pen = New Pen(Color.Black, 2)

                .Font = New Font("Arial", 8, FontStyle.Regular)
                .Brush = New SolidBrush(Color.Black)

                With .Caption
                    .Text = "說  明"
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                    .Angle = 0
                End With

                .Text = Space(0)
                .Text &= "1. 這是第一行說明" & vbCrLf
                .Text &= "2. 這是第二行說明" & vbCrLf
                .Text &= "End of Remark" & vbCrLf
            End With
            'data...................................................
            .DataTable = Nothing

            ' DataTable was just set to Nothing, so IsADisabledRow, SetDataPage and AutoScaleY
            ' cannot run on this chart until a table is assigned.
            .DisableColumnName = "Deleted"
            'data series.........................................
            'data1
            .aDataSeriesYInfo(0) = New LstChartInfoDataSeriesInfo
            With .aDataSeriesYInfo(0)
                .IsEnabled = True
                .bLine = True
                .Pen = New Pen(Color.Black, 2)
                .LegendText = "Tag1"
                .bDataLabel = False
                With .DataLabel
                    .Text = "%DATA%"
                    .Angle = 0
                    .Font = New Font("Arial", 6, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Black)
                End With
                With .Symbol
                    .ShapeID = 1
                    .Size = 2
                    .bFill = False
                    .bBolder = True
                    .Pen = New Pen(Color.Black, 1)
                    .Brush = New SolidBrush(Color.Black)
                End With
                .DataColumnName = "Tag1"
            End With
            'data2
            .aDataSeriesYInfo(1) = New LstChartInfoDataSeriesInfo
            With .aDataSeriesYInfo(1)
                .IsEnabled = True
                .bLine = True
                .Pen = New Pen(Color.Green, 2)
                .LegendText = "Tag2"
                .bDataLabel = False
                With .DataLabel
                    .Text = "%DATA%"
                    .Angle = 0
                    .Font = New Font("Arial", 6, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Green)
                End With
                With .Symbol
                    .ShapeID = 2
                    .Size = 2
                    .bFill = False
                    .bBolder = True
                    .Pen = New Pen(Color.Green, 1)
                    .Brush = New SolidBrush(Color.Green)
                End With
                .DataColumnName = "Tag2"
            End With
            'data3
            .aDataSeriesYInfo(2) = New LstChartInfoDataSeriesInfo
            ' This third series reuses Tag2's green pen and colours but uses ShapeID 3. DrawLegend
            ' hands the symbol to DrawUtil.DrawDataSymbol, whereas DrawDataSymbol1 draws only
            ' shapes Circle and Square.
            With .aDataSeriesYInfo(2)
                .IsEnabled = True
                .bLine = True
                .Pen = New Pen(Color.Green, 2)
                .LegendText = "Tag3"
                .bDataLabel = False
                With .DataLabel
                    .Text = "%DATA%"
                    .Angle = 0
                    .Font = New Font("Arial", 6, FontStyle.Regular)
                    .Brush = New SolidBrush(Color.Green)
                End With
                With .Symbol
                    .ShapeID = 3
                    .Size = 2
                    .bFill = False
                    .bBolder = True
                    .Pen = New Pen(Color.Green, 1)
                    .Brush = New SolidBrush(Color.Green)
                End With
                .DataColumnName = "Tag3"
            End With
        End With
        Return True
    End Function

    ''' <summary>
    ''' Paints a whole chart onto tmpGraphics in a fixed order: background, layout, titles, both
    ''' axes, limits, paging, series, legend and remark. Later steps draw over earlier ones, so
    ''' limit lines sit on top of gridlines and the series sit on top of the limits.
    ''' </summary>
    Public Sub DrawChart(ByVal tmpDrawTarget As Object, ByRef tmpGraphics As Graphics, ByVal tmpLstChartInfo As LstChartInfo)
        Dim p As New Pen(Color.Black, 3)


        tmpGraphics.Clear(Color.White)

        ' Every later step reads rectAxis, rectTop, rectLegend, the other rect* fields, GapX and
        ' GapY, so PrepareToDraw runs before all of them. The axis painters also read the
        ' aTickInfo tables that mkaTickInfo fills.
        PrepareToDraw(tmpLstChartInfo, tmpDrawTarget, tmpGraphics)
        DrawTitles(tmpLstChartInfo, tmpGraphics)

        DrawAxisX(tmpLstChartInfo, tmpGraphics)
        DrawAxisY(tmpLstChartInfo, tmpGraphics)
        DrawLimit5L(tmpLstChartInfo, tmpGraphics)

        ' Paging is recomputed on every draw, just before the series, so PageNo and Seq reflect
        ' the current rows and the current NumDataPerPage.
        tmpLstChartInfo.SetDataPage()
        DrawDataSeries(tmpLstChartInfo, tmpGraphics)

        DrawLegend(tmpLstChartInfo, tmpGraphics)
        DrawRemark(tmpLstChartInfo, tmpGraphics)
    End Sub

    ''' <summary>
    ''' Draws the header band. A logo image goes at the left of rectTop, with ChartTitle1 and
    ''' ChartTitle2 stacked beside it. ChartTitleEx1 and ChartTitleEx2 are stacked toward
    ''' rectLegend.Right and bottom-aligned with the main titles.
    ''' </summary>
    Public Sub DrawTitles(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)
        Dim tmpDrawRect As Rectangle
        Dim tempsizef As SizeF
        Dim tempsizef_sub As SizeF
        Dim tempsizef_ex1 As SizeF
        Dim tempsizef_ex2 As SizeF
        Dim maxWidth As Single
        Dim maxWidthEx As Single
        Dim MaxH As Single
        Dim MaxHex As Single
        Dim tmpx As Long
        Dim tmpy As Long

        With tmpLstChartInfo
            ' The logo is loaded from JALVANORLogo.jpg, relative to the current directory, on each
            ' call. Image.FromFile throws if the file is absent, which stops the draw. The image
            ' is disposed right after drawing, so the file is not held open.
            Dim tmpLogo As Image = Image.FromFile("JALVANORLogo.jpg")

            ' The logo box starts at the plot area's left edge, spans the full header height and
            ' is 10% of the header width; DrawImage stretches the image to fill it.
            tmpDrawRect = New Rectangle(.rectAxis.Left, .rectTop.Top, CInt(.rectTop.Width * 0.1), .rectTop.Height)
            tmpGraphics.DrawImage(tmpLogo, tmpDrawRect)
            tmpLogo.Dispose()

            tmpy = .rectTop.Top

            If Len(.ChartTitle1.Text) > 0 Then

                tempsizef = tmpGraphics.MeasureString(.ChartTitle1.Text, .ChartTitle1.Font)
                ' Main titles start two GapY units to the right of the logo box.
                tmpx = tmpDrawRect.Right + .GapY * 2
                tmpGraphics.DrawString(.ChartTitle1.Text, .ChartTitle1.Font, .ChartTitle1.Brush, tmpx, tmpy)
                ' Each drawn title moves the next one down by its measured height plus one GapY.
                ' maxWidth keeps the wider of the two titles for the overlap check below, and
                ' stays 0 when both are empty.
                tmpy = tmpy + tempsizef.Height + .GapY
                maxWidth = tempsizef.Width
            End If

            If Len(.ChartTitle2.Text) > 0 Then
                tempsizef = tmpGraphics.MeasureString(.ChartTitle2.Text, .ChartTitle2.Font)
                tmpx = tmpDrawRect.Right + .GapY * 2
                tmpGraphics.DrawString(.ChartTitle2.Text, .ChartTitle2.Font, .ChartTitle2.Brush, tmpx, tmpy)
                tmpy = tmpy + tempsizef.Height + .GapY
                If tempsizef.Width > maxWidth Then maxWidth = tempsizef.Width
            End If

            tempsizef_ex1 = tmpGraphics.MeasureString(.ChartTitleEx1.Text, .ChartTitleEx1.Font)
            tempsizef_ex2 = tmpGraphics.MeasureString(.ChartTitleEx2.Text, .ChartTitleEx2.Font)
            If tempsizef_ex1.Width > tempsizef_ex2.Width Then
                maxWidthEx = tempsizef_ex1.Width
            Else
                maxWidthEx = tempsizef_ex2.Width
            End If

            ' The Ex titles are right-aligned to rectLegend.Right using the wider of the two. If
            ' that would start inside the main titles plus two GapX, they are pushed right.
            tmpx = .rectLegend.Right - maxWidthEx
            If tmpx < tmpDrawRect.Right + maxWidth + 2 * .GapX Then tmpx = tmpDrawRect.Right + maxWidth + 2 * .GapX
            ' Backs up from the bottom of the main title block by both Ex heights and two gaps, so
            ' the Ex block ends on the same line. Example: two 16-pixel titles with GapY 4 leave
            ' tmpy at top + 40; subtracting 16 + 16 + 8 puts Ex1 at the top.
            tmpy = tmpy - tempsizef_ex1.Height - tempsizef_ex2.Height - .GapY * 2

            If Len(.ChartTitleEx1.Text) > 0 Then
                tmpGraphics.DrawString(.ChartTitleEx1.Text, .ChartTitleEx1.Font, .ChartTitleEx1.Brush, tmpx, tmpy)
                tmpy = tmpy + tempsizef_ex1.Height + .GapY
            End If

            If Len(.ChartTitleEx2.Text) > 0 Then
                tmpGraphics.DrawString(.ChartTitleEx2.Text, .ChartTitleEx2.Font, .ChartTitleEx2.Brush, tmpx, tmpy)
                tmpy = tmpy + tempsizef_ex2.Height + .GapY
            End If

        End With
    End Sub

    ''' <summary>
    ''' Draws the top and bottom borders of rectAxis, then one mark per entry in AxisX.aTickInfo,
    ''' then the X axis title centred in rectTitleX.
    ''' </summary>
    Public Sub DrawAxisX(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)
        Dim i As Integer
        Dim p As New Pen(Color.Black)
        Dim ptT1 As New PointF(0, 0)
        Dim ptT2 As PointF
        Dim ptP1 As New PointF(0, 0)
        Dim ptP2 As New PointF(0, 0)
        ptT2 = New PointF(0, 0)
        Dim tmpData As Double
        Dim tmpDataQueue As Double = 0
        Dim tmpFStep As Single
        Dim tmpstr As String
        Dim tmpsizef As SizeF
        Dim tempsizef As SizeF
        Dim legBound As Rectangle
        Dim tmpDrawRect As Rectangle

        With tmpLstChartInfo

            'Draw AXIS X
            p = CType(.AxisX.Pen.Clone, Pen)
            ' The clone leaves the chart's axis pen untouched, while this local copy is disposed
            ' after the border lines.
            p.Width = .AxisX.Pen.Width

            'draw frame line
            tmpGraphics.DrawLine(p, .rectAxis.Left, .rectAxis.Bottom, .rectAxis.Right, .rectAxis.Bottom)
            tmpGraphics.DrawLine(p, .rectAxis.Left, .rectAxis.Top, .rectAxis.Right, .rectAxis.Top)
            p.Dispose()

            Dim bIsMajorTick As Boolean
            Dim tmpDataThis As Double
            Dim tmpTextThis As String
            Dim tmpTextSizeF As SizeF
            ' Tick entries come from mkaTickInfo; when aTickInfo_l is 0, no tick marks or labels
            ' are drawn.
            If .AxisX.aTickInfo_l > 0 Then
                For i = 0 To .AxisX.aTickInfo_l - 1
                    bIsMajorTick = .AxisX.aTickInfo(i).IsMajorTick
                    tmpDataThis = .AxisX.aTickInfo(i).Data
                    tmpTextThis = .AxisX.aTickInfo(i).Text
                    tmpTextSizeF = .AxisX.aTickInfo(i).TextSizeF
                    ptP1 = New PointF(.GetAxisDataXPos(tmpDataThis), .rectAxis.Bottom)

                    If bIsMajorTick Then
                        ' When bGridLine is set, a major tick becomes a dotted, half-width
                        ' gridline across the full plot height. Otherwise it is a short solid mark
                        ' rising 4 GapY from the bottom.
                        If .AxisX.bGridLine Then
                            ptT1 = New PointF(.GetAxisDataXPos(tmpDataThis), .rectAxis.Top)
                            p = CType(.AxisX.Pen.Clone, Pen)
                            p.Width = p.Width * 0.5
                            p.DashStyle = Drawing2D.DashStyle.Dot
                        Else
                            ptT1 = New PointF(.GetAxisDataXPos(tmpDataThis), .rectAxis.Bottom - .GapY * 4)
                            p = CType(.AxisX.Pen.Clone, Pen)
                            p.Width = p.Width * 0.5
                            p.DashStyle = Drawing2D.DashStyle.Solid
                        End If


                        tmpGraphics.DrawLine(p, ptP1, ptT1)
                        p.Dispose()

                        If Len(tmpTextThis) > 0 Then
                            ' A positive angle rotates the label about a point just below the
                            ' tick. At 90 degrees in GDI+ (Y pointing down), the text runs
                            ' downward and its height extends to the left of the origin. Shifting
                            ' the origin right by half the text height therefore centres the
                            ' rotated label on the tick.
                            If .AxisX.TickLabel.Angle > 0 Then 'calc data point label
                                ptT2 = New PointF(ptP1.X + 0.5 * tmpTextSizeF.Height, ptP1.Y + .GapY)
                                tmpGraphics.TranslateTransform(ptT2.X, ptT2.Y)
                                tmpGraphics.RotateTransform(.AxisX.TickLabel.Angle)
                                tmpGraphics.DrawString(tmpTextThis, .AxisX.TickLabel.Font, .AxisX.TickLabel.Brush, 0, 0)
                                ' ResetTransform clears the whole world transform, including any
                                ' transform set on the Graphics before DrawChart, not only the
                                ' rotation added here.
                                tmpGraphics.ResetTransform()
                            Else
                                ' Unrotated labels are centred on the tick by half their width and
                                ' placed one GapY below the axis.
                                ptT2 = New PointF(ptP1.X - 0.5 * tmpTextSizeF.Width, ptP1.Y + .GapY)
                                tmpGraphics.DrawString(tmpTextThis, .AxisX.TickLabel.Font, .AxisX.TickLabel.Brush, ptT2.X, ptT2.Y)
                            End If
                        End If
                    Else
                        ' Minor ticks rise 2 GapY from the bottom, drawn with a new pen of the
                        ' axis colour. A fresh Pen has width 1, so halving it gives 0.5.
                        ptT1 = New PointF(.GetAxisDataXPos(tmpDataThis), .rectAxis.Bottom - .GapY * 2)
                        p = New Pen(.AxisX.Pen.Color)
                        p.Width = p.Width * 0.5
                        p.DashStyle = Drawing2D.DashStyle.Solid
                        tmpGraphics.DrawLine(p, ptP1, ptT1)
                        p.Dispose()
                    End If
                Next            'i = 0 To .aTickInfo_l - 1
            End If

            ' Draw AXIS X title
            If Len(.AxisX.Title.Text) > 0 Then
                ' The title is centred horizontally in rectTitleX and drawn at its top edge
                ' without rotation.
                tmpsizef = tmpGraphics.MeasureString(.AxisX.Title.Text, .AxisX.Title.Font)
                ptT1 = New PointF(.rectTitleX.Left + 0.5 * (.rectTitleX.Width - tmpsizef.Width), .rectTitleX.Top)
                tmpGraphics.DrawString(.AxisX.Title.Text, .AxisX.Title.Font, .AxisX.Title.Brush, ptT1.X, ptT1.Y)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Y counterpart of DrawAxisX. It draws the left and right borders of rectAxis, tick marks
    ''' growing rightward from the left edge, and labels to the left of the axis. The title is
    ''' placed in rectTitleY by DrawUtil.DrawTextInRect with Title.Angle.
    ''' </summary>
    Public Sub DrawAxisY(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)
        Dim i As Integer
        Dim p As New Pen(Color.Black)
        Dim ptT1 As New PointF(0, 0)
        Dim ptT2 As PointF
        Dim ptP1 As New PointF(0, 0)
        Dim ptP2 As New PointF(0, 0)
        ptT2 = New PointF(0, 0)
        Dim tmpDraw As New DrawUtil
        Dim tmpData As Double
        Dim tmpDataQueue As Double = 0
        Dim tmpFStep As Single
        Dim tmpstr As String
        Dim tmpsizef As SizeF
        Dim tempsizef As SizeF
        Dim legBound As Rectangle
        Dim tmpDrawRect As Rectangle

        With tmpLstChartInfo
            'Draw AXIS Y
            p = CType(.AxisY.Pen.Clone, Pen)
            p.Width = .AxisY.Pen.Width

            'draw frame line
            tmpGraphics.DrawLine(p, .rectAxis.Left, .rectAxis.Bottom, .rectAxis.Left, .rectAxis.Top)
            tmpGraphics.DrawLine(p, .rectAxis.Right, .rectAxis.Bottom, .rectAxis.Right, .rectAxis.Top)
            p.Dispose()

            Dim bIstMajorTick As Boolean
            Dim tmpDataThis As Double
            Dim tmpTextThis As String
            Dim tmpTextSizeF As SizeF
            If .AxisY.aTickInfo_l > 0 Then
                For i = 0 To .AxisY.aTickInfo_l - 1
                    bIstMajorTick = .AxisY.aTickInfo(i).IsMajorTick
                    tmpDataThis = .AxisY.aTickInfo(i).Data
                    tmpTextThis = .AxisY.aTickInfo(i).Text
                    tmpTextSizeF = .AxisY.aTickInfo(i).TextSizeF

                    ' Tick marks start on the left border at the tick's mapped Y position.
                    ptP1 = New PointF(.rectAxis.Left, .GetAxisDataYPos(tmpDataThis))

                    If bIstMajorTick Then
                        ' Major ticks are a dotted, half-width gridline to the right border when
                        ' bGridLine is set; otherwise they are a solid mark 4 GapX long.
                        If .AxisY.bGridLine Then
                            ptT1 = New PointF(.rectAxis.Right, .GetAxisDataYPos(tmpDataThis))
                            p = CType(.AxisY.Pen.Clone, Pen)
                            p.Width = p.Width * 0.5
                            p.DashStyle = Drawing2D.DashStyle.Dot
                        Else
                            ptT1 = New PointF(.rectAxis.Left + .GapX * 4, .GetAxisDataYPos(tmpDataThis))
                            p = CType(.AxisY.Pen.Clone, Pen)
                            p.Width = p.Width * 0.5
                            p.DashStyle = Drawing2D.DashStyle.Solid
                        End If

                        tmpGraphics.DrawLine(p, ptP1, ptT1)
                        p.Dispose()

                        If Len(tmpTextThis) > 0 Then
                            ' For rotated labels, the origin is placed one text height plus GapX
                            ' left of the axis and raised by half the text width. That width was
                            ' measured horizontally, so it is scaled by DpiY/DpiX to the vertical
                            ' pixel span it covers once turned; at 96 by 96 dpi the factor is 1.
                            If .AxisY.TickLabel.Angle > 0 Then 'calc data point label
                                ptT2 = New PointF(ptP1.X - (tmpTextSizeF.Height) - .GapX, ptP1.Y - 0.5 * tmpTextSizeF.Width * tmpGraphics.DpiY / tmpGraphics.DpiX)
                                tmpGraphics.TranslateTransform(ptT2.X, ptT2.Y)
                                tmpGraphics.RotateTransform(.AxisY.TickLabel.Angle)
                                tmpGraphics.DrawString(tmpTextThis, .AxisY.TickLabel.Font, .AxisY.TickLabel.Brush, 0, 0)
                                ' Undoing the rotation and then the translation, in reverse order,
                                ' restores the transform that was in effect before, unlike the
                                ' ResetTransform used in DrawAxisX.
                                tmpGraphics.RotateTransform(-.AxisY.TickLabel.Angle)
                                tmpGraphics.TranslateTransform(-ptT2.X, -ptT2.Y)
                            Else
                                ' Unrotated labels are right-aligned one GapX left of the axis and
                                ' vertically centred on the tick.
                                ptT2 = New PointF(ptP1.X - (tmpTextSizeF.Width) - .GapX, ptP1.Y - 0.5 * tmpTextSizeF.Height)
                                tmpGraphics.DrawString(tmpTextThis, .AxisY.TickLabel.Font, .AxisY.TickLabel.Brush, ptT2.X, ptT2.Y)
                            End If
                        End If
                    Else
                        ' Minor ticks are solid marks 2 GapX long drawn with a width-0.5 pen.
                        ptT1 = New PointF(.rectAxis.Left + .GapX * 2, .GetAxisDataYPos(tmpDataThis))
                        p = New Pen(.AxisY.Pen.Color)
                        p.Width = p.Width * 0.5
                        p.DashStyle = Drawing2D.DashStyle.Solid
                        tmpGraphics.DrawLine(p, ptP1, ptT1)
                        p.Dispose()
                    End If
                Next
            End If

            ' Draw AXIS Y title
            If Len(.AxisY.Title.Text) > 0 Then
                tmpsizef = tmpGraphics.MeasureString(.AxisY.Title.Text, .AxisY.Title.Font) 'tmpaxisy title
                tmpDraw.DrawTextInRect(tmpGraphics, .rectTitleY, .AxisY.Title.Text, .AxisY.Title.Font, .AxisY.Title.Brush, .AxisY.Title.Angle)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws each enabled limit as a horizontal line across rectAxis at its Data value, in the
    ''' order UCL, UWL, Mean, LWL, LCL. Each can carry an optional label that is right-aligned at
    ''' the line's right end and sits just above it.
    ''' </summary>
    Public Sub DrawLimit5L(ByRef tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)

        Dim p1 As PointF
        Dim p2 As New PointF
        Dim tmpPointT As PointF
        Dim tmpsizef As SizeF
        Dim tmpString As String

        With tmpLstChartInfo
            '05t UCL
            With .Limit5L.LimitUCL
                If .IsEnabled Then
                    ' Lines are not clipped: a Data value outside AxisY Min..Max maps above or
                    ' below rectAxis. For example, 120 on a 0..100 axis lands 20% of the plot
                    ' height above its top.
                    p2 = New PointF(tmpLstChartInfo.rectAxis.Left, tmpLstChartInfo.GetAxisDataYPos(.Data))
                    p1 = New PointF(tmpLstChartInfo.rectAxis.Right, p2.Y)
                    tmpGraphics.DrawLine(.Pen, p2, p1)
                    ' A label is drawn only when bShowLabel is set and the label text is
                    ' non-empty.
                    If .bShowLabel And Len(.Label.Text) > 0 Then
                        ' %DATA% is replaced with the Double value converted to text, so Data 68
                        ' gives UCL=68 and 41.5 gives Mean=41.5. Text with no token is drawn
                        ' unchanged.
                        tmpString = .Label.Text.Replace("%DATA%", .Data)
                        tmpsizef = tmpGraphics.MeasureString(CStr(tmpString), .Label.Font)
                        ' The label's bottom-right corner sits at the line's right end, so the
                        ' text ends at rectAxis.Right just above the line.
                        tmpPointT = New PointF(p1.X - tmpsizef.Width, p1.Y - tmpsizef.Height)
                        tmpGraphics.DrawString(tmpString, .Label.Font, .Label.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                End If
            End With
            '05t UWL
            With .Limit5L.LimitUWL
                ' The remaining four limits repeat the UCL steps with their own pen, label and
                ' value.
                If .IsEnabled Then
                    p2 = New PointF(tmpLstChartInfo.rectAxis.Left, tmpLstChartInfo.GetAxisDataYPos(.Data))
                    p1 = New PointF(tmpLstChartInfo.rectAxis.Right, p2.Y)
                    tmpGraphics.DrawLine(.Pen, p2, p1)
                    If .bShowLabel And Len(.Label.Text) > 0 Then
                        tmpString = .Label.Text.Replace("%DATA%", .Data)
                        tmpsizef = tmpGraphics.MeasureString(CStr(tmpString), .Label.Font)
                        tmpPointT = New PointF(p1.X - tmpsizef.Width, p1.Y - tmpsizef.Height)
                        tmpGraphics.DrawString(tmpString, .Label.Font, .Label.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                End If
            End With
            '05t Mean
            With .Limit5L.LimitMean
                If .IsEnabled Then
                    p2 = New PointF(tmpLstChartInfo.rectAxis.Left, tmpLstChartInfo.GetAxisDataYPos(.Data))
                    p1 = New PointF(tmpLstChartInfo.rectAxis.Right, p2.Y)
                    tmpGraphics.DrawLine(.Pen, p2, p1)
                    If .bShowLabel And Len(.Label.Text) > 0 Then
                        tmpString = .Label.Text.Replace("%DATA%", .Data)
                        tmpsizef = tmpGraphics.MeasureString(CStr(tmpString), .Label.Font)
                        tmpPointT = New PointF(p1.X - tmpsizef.Width, p1.Y - tmpsizef.Height)
                        tmpGraphics.DrawString(tmpString, .Label.Font, .Label.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                End If
            End With
            '05t LWL
            With .Limit5L.LimitLWL
                If .IsEnabled Then
                    p2 = New PointF(tmpLstChartInfo.rectAxis.Left, tmpLstChartInfo.GetAxisDataYPos(.Data))
                    p1 = New PointF(tmpLstChartInfo.rectAxis.Right, p2.Y)
                    tmpGraphics.DrawLine(.Pen, p2, p1)
                    If .bShowLabel And Len(.Label.Text) > 0 Then
                        tmpString = .Label.Text.Replace("%DATA%", .Data)
                        tmpsizef = tmpGraphics.MeasureString(CStr(tmpString), .Label.Font)
                        tmpPointT = New PointF(p1.X - tmpsizef.Width, p1.Y - tmpsizef.Height)
                        tmpGraphics.DrawString(tmpString, .Label.Font, .Label.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                End If
            End With

            '05t LCL
            With .Limit5L.LimitLCL
                If .IsEnabled Then
                    p2 = New PointF(tmpLstChartInfo.rectAxis.Left, tmpLstChartInfo.GetAxisDataYPos(.Data))
                    p1 = New PointF(tmpLstChartInfo.rectAxis.Right, p2.Y)
                    tmpGraphics.DrawLine(.Pen, p2, p1)
                    If .bShowLabel And Len(.Label.Text) > 0 Then
                        tmpString = .Label.Text.Replace("%DATA%", .Data)
                        tmpsizef = tmpGraphics.MeasureString(CStr(tmpString), .Label.Font)
                        tmpPointT = New PointF(p1.X - tmpsizef.Width, p1.Y - tmpsizef.Height)
                        tmpGraphics.DrawString(tmpString, .Label.Font, .Label.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                End If
            End With
        End With

    End Sub


    ''' <summary>
    ''' Draws one data symbol centred on tmpPointF. Size is in points and is converted to pixels per
    ''' axis using the Graphics DPI. The box extends Size in each direction, so Size is a
    ''' half-width. Example: Size 2 at 96 dpi is 2.67 px, so a symbol at (100, 50) gets a 5 by 5 box
    ''' starting at (97, 47).
    ''' </summary>
    Public Sub DrawDataSymbol1(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics, ByVal tmpPointF As PointF, ByVal tmpDataSymbol As DrawUtil.DataSymbol)
        Dim tmpSize As SizeF
        Dim rect As Rectangle
        Dim tmpbrush As New SolidBrush(Color.White)

        ' ShapeID 0 means no symbol, so the method returns before drawing anything.
        If tmpDataSymbol.ShapeID = 0 Then Exit Sub
        Dim GapX As Double
        Dim GapY As Double
        GapX = tmpLstChartInfo.GapX
        GapY = tmpLstChartInfo.GapY

        With tmpDataSymbol
            tmpSize.Width = CSng(PointToPixel(.Size, tmpGraphics.DpiX))
            tmpSize.Height = CSng(PointToPixel(.Size, tmpGraphics.DpiY))
            ' Rectangle takes integers, so the Single coordinates are rounded on conversion, and
            ' small symbols can shift by up to half a pixel.
            rect = New Rectangle(CSng(tmpPointF.X - tmpSize.Width), CSng(tmpPointF.Y - tmpSize.Height), CSng(tmpSize.Width * 2), CSng(tmpSize.Height * 2))

            ' Only Circle and Square are drawn; any other ShapeID passes through the Select and
            ' draws nothing.
            Select Case .ShapeID
                Case DrawUtil.DataSymbolShapeID.Circle
                    If .bFill Then tmpGraphics.FillEllipse(.Brush, rect)
                    ' With bBolder an unfilled symbol is first filled white and then outlined, so
                    ' the outline sits on a clean background.
                    If .bBolder Then
                        If Not .bFill Then tmpGraphics.FillEllipse(tmpbrush, rect)
                        tmpGraphics.DrawEllipse(.Pen, rect)
                    End If
                ' Square follows the same fill and outline pattern as Circle.
                Case DrawUtil.DataSymbolShapeID.Square
                    If .bFill Then tmpGraphics.FillRectangle(.Brush, rect)
                    If .bBolder Then
                        If Not .bFill Then tmpGraphics.FillRectangle(tmpbrush, rect)
                        tmpGraphics.DrawRectangle(.Pen, rect)
                    End If

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws the legend box: an optional border, a centred caption, then one row per series slot
    ''' (line sample, symbol and text). After the series comes one row per enabled limit, in the
    ''' order UWL, UCL, Mean, LCL, LWL. Rows stack downward by the height of an "A" in the legend
    ''' font, and everything is clipped to rectLegend.
    ''' </summary>
    Public Sub DrawLegend(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)

        Dim tmpDraw As New DrawUtil
        Dim i As Integer
        Dim p1 As PointF
        Dim p2 As PointF
        Dim tmpValue As Double
        Dim rect As Rectangle
        Dim iconP_Y0 As PointF
        Dim tmpPointT As PointF
        Dim tmpsizef As SizeF
        Dim tmpString As String
        Dim tmpItemHeight As Double
        Dim tmpX As Double
        Dim tmpY As Double
        Dim tmpXAdjust As Double

        With tmpLstChartInfo

            ' A border also indents the row content by GapX, so the samples do not touch the
            ' frame.
            If .Legend.bBorder Then
                tmpGraphics.DrawRectangle(.Legend.Pen, .rectLegend.X, .rectLegend.Y, .rectLegend.Width, .rectLegend.Height)
                tmpXAdjust = .GapX
            Else
                tmpXAdjust = 0
            End If

            ' Row height is taken from a single letter in the legend font, so every row is the
            ' same height regardless of its text.
            tmpsizef = tmpGraphics.MeasureString("A", .Legend.Font)
            tmpItemHeight = tmpsizef.Height

            ' Clipping to rectLegend cuts off rows that do not fit instead of letting them spill.
            ' The ResetClip at the end removes all clipping, including any region set on the
            ' Graphics before.
            tmpGraphics.Clip = New Region(.rectLegend)
            tmpX = .rectLegend.Left + tmpXAdjust
            tmpY = .rectLegend.Top

            If Len(.Legend.Caption.Text) > 0 Then
                tmpsizef = tmpGraphics.MeasureString(.Legend.Caption.Text, .Legend.Caption.Font)
                ' The caption is centred when it fits the box width; otherwise it is left-aligned
                ' at the indent so its start stays visible.
                If .rectLegend.Width >= tmpsizef.Width Then
                    tmpX = .rectLegend.Left + 0.5 * (.rectLegend.Width - tmpsizef.Width)
                Else
                    tmpX = .rectLegend.Left + tmpXAdjust
                End If

                tmpGraphics.DrawString(.Legend.Caption.Text, .Legend.Caption.Font, .Legend.Caption.Brush, CSng(tmpX), CSng(tmpY))

                tmpX = .rectLegend.Left + tmpXAdjust
                tmpY += tmpsizef.Height
            End If

            'data series
            For i = 0 To .aDataSeriesYInfo_l - 1
                ' Each sample icon is IconWidth GapX units wide and one row tall, and Rectangle
                ' rounds the Double sizes to integers.
                rect = New Rectangle(tmpX, tmpY, .Legend.IconWidth * .GapX, tmpItemHeight)
                'data line
                If .aDataSeriesYInfo(i).bLine Then
                    ' The line sample runs through the vertical middle of the icon box, drawn in
                    ' the series pen.
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.aDataSeriesYInfo(i).Pen, iconP_Y0, p1)
                End If

                'symbol
                If .aDataSeriesYInfo(i).Symbol.ShapeID > 0 Then
                    p1 = New PointF(rect.Left + 0.5 * rect.Width, rect.Top + 0.5 * rect.Height)
                    ' The symbol is drawn at the icon centre by DrawUtil.DrawDataSymbol, not by
                    ' DrawDataSymbol1, with Nothing as its last argument.
                    tmpDraw.DrawDataSymbol(tmpGraphics, p1, .aDataSeriesYInfo(i).Symbol, Nothing)
                End If

                'legend text
                If Len(.aDataSeriesYInfo(i).LegendText) > 0 Then
                    ' The legend text starts one GapX right of the icon, level with the row's top.
                    tmpPointT = New PointF(rect.Right + .GapX, rect.Top)
                    tmpGraphics.DrawString(.aDataSeriesYInfo(i).LegendText, .Legend.Font, .Legend.Brush, tmpPointT.X, tmpPointT.Y)
                End If

                ' The next row starts directly below this one, and tmpX stays at the indent.
                tmpX = rect.Left
                tmpY = rect.Bottom
            Next

            'draw limit
            'UWL
            With .Limit5L.LimitUWL
                ' Limit rows use the same icon geometry, drawn with the limit's pen, and %DATA% is
                ' replaced by the limit's value, so the legend shows, for example, UWL=59.
                If .IsEnabled Then
                    rect = New Rectangle(tmpX, tmpY, tmpLstChartInfo.Legend.IconWidth * tmpLstChartInfo.GapX, tmpItemHeight)
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.Pen, iconP_Y0, p1)
                    If Len(.LegendText) > 0 Then
                        tmpString = .LegendText.Replace("%DATA%", .Data)
                        tmpPointT = New PointF(rect.Right + tmpLstChartInfo.GapX, rect.Top)
                        tmpGraphics.DrawString(tmpString, tmpLstChartInfo.Legend.Font, tmpLstChartInfo.Legend.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                    tmpX = rect.Left
                    tmpY = rect.Bottom

                End If
            End With

            'UCL
            With .Limit5L.LimitUCL
                ' Unlike the other limits, the UCL row is skipped entirely when LegendText is
                ' empty, instead of drawing a line sample with no text.
                If .IsEnabled And Len(.LegendText) > 0 Then
                    rect = New Rectangle(tmpX, tmpY, tmpLstChartInfo.Legend.IconWidth * tmpLstChartInfo.GapX, tmpItemHeight)
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.Pen, iconP_Y0, p1)
                    If Len(.LegendText) > 0 Then
                        tmpString = .LegendText.Replace("%DATA%", .Data)
                        tmpPointT = New PointF(rect.Right + tmpLstChartInfo.GapX, rect.Top)
                        tmpGraphics.DrawString(tmpString, tmpLstChartInfo.Legend.Font, tmpLstChartInfo.Legend.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                    tmpX = rect.Left
                    tmpY = rect.Bottom

                End If
            End With
            'mean
            With .Limit5L.LimitMean
                If .IsEnabled Then
                    rect = New Rectangle(tmpX, tmpY, tmpLstChartInfo.Legend.IconWidth * tmpLstChartInfo.GapX, tmpItemHeight)
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.Pen, iconP_Y0, p1)
                    If Len(.LegendText) > 0 Then
                        tmpString = .LegendText.Replace("%DATA%", .Data)
                        tmpPointT = New PointF(rect.Right + tmpLstChartInfo.GapX, rect.Top)
                        tmpGraphics.DrawString(tmpString, tmpLstChartInfo.Legend.Font, tmpLstChartInfo.Legend.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                    tmpX = rect.Left
                    tmpY = rect.Bottom
                End If
            End With
            'LCL
            With .Limit5L.LimitLCL
                If .IsEnabled Then
                    rect = New Rectangle(tmpX, tmpY, tmpLstChartInfo.Legend.IconWidth * tmpLstChartInfo.GapX, tmpItemHeight)
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.Pen, iconP_Y0, p1)
                    If Len(.LegendText) > 0 Then
                        tmpString = .LegendText.Replace("%DATA%", .Data)
                        tmpPointT = New PointF(rect.Right + tmpLstChartInfo.GapX, rect.Top)
                        tmpGraphics.DrawString(tmpString, tmpLstChartInfo.Legend.Font, tmpLstChartInfo.Legend.Brush, tmpPointT.X, tmpPointT.Y)
                    End If
                    tmpX = rect.Left
                    tmpY = rect.Bottom
                End If
            End With
            'LWL
            With .Limit5L.LimitLWL
                If .IsEnabled Then
                    rect = New Rectangle(tmpX, tmpY, tmpLstChartInfo.Legend.IconWidth * tmpLstChartInfo.GapX, tmpItemHeight)
                    iconP_Y0 = New PointF(rect.Left, rect.Top + 0.5 * rect.Height)
                    p1 = New PointF(rect.Right, iconP_Y0.Y)
                    tmpGraphics.DrawLine(.Pen, iconP_Y0, p1)
                    If Len(.LegendText) > 0 Then
                        tmpString = .LegendText.Replace("%DATA%", .Data)
                        tmpPointT = New PointF(rect.Right + tmpLstChartInfo.GapX, rect.Top)
                        tmpGraphics.DrawString(tmpString, tmpLstChartInfo.Legend.Font, tmpLstChartInfo.Legend.Brush, tmpPointT.X, tmpPointT.Y)
                    End If

                    tmpX = rect.Left
                    tmpY = rect.Bottom
                End If
            End With
            tmpGraphics.ResetClip()
        End With
    End Sub

    ''' <summary>
    ''' Draws the remark box when Remark.IsEnabled is set: an optional border, a centred caption,
    ''' then Remark.Text one line per vbCrLf-separated piece, all clipped to rectRemark.
    ''' </summary>
    Public Sub DrawRemark(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)
        Dim i As Integer
        Dim tmpLineText As String

        With tmpLstChartInfo
            If .Remark.IsEnabled = False Then Exit Sub

            Dim strary() As String

            Dim tmpNewLineText As String

            Dim tpRemark As String
            Dim tmpXAdjust As Double
            Dim tmpYAdjust As Double
            Dim TmpItemHeight As Double
            Dim tmpX As Double
            Dim tmpY As Double

            Dim p1 As PointF
            Dim p2 As PointF
            Dim tmpValue As Double
            Dim rect As Rectangle
            Dim iconP_Y0 As PointF
            Dim tmpPointT As PointF
            Dim tmpsizef As SizeF
            Dim tmpString As String

            ' A border indents the text lines by GapX.
            If .Remark.bBorder Then
                tmpGraphics.DrawRectangle(.Remark.Pen, .rectRemark)
                tmpXAdjust = .GapX
            Else
                tmpXAdjust = 0
            End If

            ' Clipping to the box cuts long text off at its edges; the ResetClip below clears it,
            ' along with any clipping set before.
            tmpGraphics.Clip = New Region(.rectRemark)
            tmpX = .rectRemark.Left
            tmpY = .rectRemark.Top

            If Len(.Remark.Caption.Text) > 0 Then
                tmpsizef = tmpGraphics.MeasureString(.Remark.Caption.Text, .Remark.Caption.Font)
                ' The caption is centred if it fits; otherwise it is left-aligned at the indent.
                If .rectRemark.Width >= tmpsizef.Width Then
                    tmpX = .rectRemark.Left + 0.5 * (.rectRemark.Width - tmpsizef.Width)
                Else
                    tmpX = .rectRemark.Left + tmpXAdjust
                End If

                tmpGraphics.DrawString(.Remark.Caption.Text, .Remark.Caption.Font, .Remark.Caption.Brush, CSng(tmpX), CSng(tmpY))

                tmpX = .rectRemark.Left + tmpXAdjust
                tmpY += tmpsizef.Height
            End If

            If Len(.Remark.Text) > 0 Then
                ' Splits on vbCrLf. A trailing vbCrLf, as in the default text, yields a final
                ' empty piece, so three lines produce four pieces and the last one only advances
                ' tmpY.
                strary = Split(.Remark.Text, vbCrLf)
                ' Each line is measured in the remark font, and the next line starts that much
                ' lower. Drawing at a point does not wrap text, so lines wider than the box are
                ' clipped.
                For i = 0 To UBound(strary)
                    tmpsizef = tmpGraphics.MeasureString(strary(i), .Remark.Font)
                    Dim tmpDrawRect2 As New Rectangle(CInt(tmpX), CInt(tmpY), CInt(.rectRemark.Width - tmpXAdjust), CInt(tmpsizef.Height))
                    tmpGraphics.DrawString(strary(i), .Remark.Font, .Remark.Brush, tmpDrawRect2.X, tmpDrawRect2.Y)
                    tmpX = .rectRemark.Left + tmpXAdjust
                    ' When there is no caption, the first line starts at rectRemark.Left; every
                    ' following line starts at the indent set just above.
                    tmpY += tmpsizef.Height
                Next

            End If

            tmpGraphics.ResetClip()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds tmpAxis.aTickInfo from Min to Max and returns the tick count. It steps by
    ''' MinorTickInterval, or by MajorTickInterval when the minor one is 0. A tick is major when its
    ''' value is an exact multiple of MajorTickInterval. Example: Min 0, Max 100, major 10 and minor
    ''' 5 give 21 ticks, 11 of them major.
    ''' </summary>
    Function mkaTickInfo(ByRef tmpAxis As LstChartInfoAxis, ByRef tmpGraphics As Graphics) As Integer
        With tmpAxis
            ' The counters and label maxima start from zero, so values from a previous build do
            ' not carry into this one.
            .aTickInfo_l = 0
            .MaxTickLabelTextHeight = 0
            .MaxTickLabelTextWidth = 0
            ' With both intervals zero there is no step, so an empty tick list is returned instead
            ' of looping forever.
            If .MinorTickInterval = 0 And .MajorTickInterval = 0 Then Return 0

            Dim tmpX As Decimal
            Dim tmpSizef As SizeF
            tmpX = .Min
            ' Decimal addition is exact, so Max is included when Max - Min is a whole number of
            ' steps. The range must need no more than 513 ticks to fit aTickInfo.
            Do While tmpX <= .Max
                .aTickInfo_l += 1
                .aTickInfo(.aTickInfo_l - 1) = New LstChartInfoTickData
                With .aTickInfo(.aTickInfo_l - 1)
                    .Data = tmpX
                    If tmpAxis.MajorTickInterval > 0 Then
                        ' Mod uses the tick value itself, not its offset from Min, so major ticks
                        ' fall on multiples of the interval counted from zero. With Min 0.5, major
                        ' 1 and minor 0.5, the ticks at 1, 2 and 3 are major, while 0.5 and 1.5
                        ' are minor.
                        If tmpX Mod tmpAxis.MajorTickInterval = 0 Then
                            .IsMajorTick = True
                            ' "*" means the tick is labelled with its own value, and that label is
                            ' measured to update MaxTickLabelTextWidth and MaxTickLabelTextHeight.
                            ' Any other TickLabel text leaves major ticks unlabelled.
                            If tmpAxis.TickLabel.Text = "*" Then
                                ' Decimal.ToString keeps the value's scale, so the labels carry
                                ' the decimals held by Min and the intervals.
                                .Text = tmpX.ToString
                                tmpSizef = tmpGraphics.MeasureString(CStr(.Text), tmpAxis.TickLabel.Font)
                                tmpSizef.Width = tmpSizef.Width
                                tmpSizef.Height = tmpSizef.Height
                                .TextSizeF = tmpSizef
                                If tmpSizef.Width > tmpAxis.MaxTickLabelTextWidth Then
                                    tmpAxis.MaxTickLabelTextWidth = tmpSizef.Width
                                End If
                                If tmpSizef.Height > tmpAxis.MaxTickLabelTextHeight Then
                                    tmpAxis.MaxTickLabelTextHeight = tmpSizef.Height
                                End If
                            Else
                                ' Unlabelled ticks get empty text and a zero size; the axis
                                ' painters test the text with Len before drawing a label.
                                .Text = Space(0)
                                .TextSizeF.Width = 0
                                .TextSizeF.Height = 0
                            End If
                        Else
                            .IsMajorTick = False
                            .Text = Space(0)
                            .TextSizeF.Width = 0
                            .TextSizeF.Height = 0
                        End If
                    Else
                        .IsMajorTick = False
                        .Text = Space(0)
                        .TextSizeF.Width = 0
                        .TextSizeF.Height = 0
                    End If
                End With

                ' The step is the minor interval when it is positive, and the major interval
                ' otherwise.
                If tmpAxis.MinorTickInterval > 0 Then
                    tmpX += tmpAxis.MinorTickInterval
                ElseIf tmpAxis.MajorTickInterval > 0 Then
                    tmpX += tmpAxis.MajorTickInterval
                End If

            Loop
            Return .aTickInfo_l
        End With
    End Function

    ''' <summary>
    ''' Converts pixels to typographic points at 72 points per inch: 16 px at 96 dpi is 12 pt.
    ''' </summary>
    Function PixelToPoint(ByVal tmpPixelScale As Double, ByVal tmpDpi As Double) As Double
        PixelToPoint = tmpPixelScale * 72 / tmpDpi
    End Function

    ''' <summary>
    ''' Inverse of PixelToPoint: 12 pt at 96 dpi is 16 px. DrawDataSymbol1 uses it to size symbols.
    ''' </summary>
    Function PointToPixel(ByVal tmpPointScale As Double, ByVal tmpDpi As Double) As Double
        PointToPixel = tmpPointScale * tmpDpi / 72
    End Function

End Module
