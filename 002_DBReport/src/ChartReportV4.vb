''' <summary>
''' Models and draws a chart report over a DataTable as nested classes: series definitions, numeric
''' and date-time axes with their tick lists, legend, remark and cursor, all gathered in
''' ChartReportDef. ChartReportDef.Prepare runs first: it auto-scales each axis whose AutoScaleMode
''' is above 0 from the report data and fills that axis's tick array. DrawChart then paints onto a
''' Graphics in a fixed order: titles, axis frame with ticks and labels, cursor line, series or
''' regression line, legend, then cursor labels. Every value becomes a pixel through an axis's
''' GetPos, which reads that axis's Gain and Offset, while the Draw methods read the rect fields of
''' ChartReportDef, so both must hold the layout before drawing. The mouse lookup functions run the
''' same mapping backwards over CurChartDataView and return a row index into that view, the same
''' view the XY cursor label reads at CursorPosition.
''' </summary>
Public Class ChartReport

  Public Function RoundAdd(ByVal tmpValue1 As Double, ByVal tmpValue2 As Double) As Double
    Dim tmpExponent As Integer
    Dim tmpSum As Double = tmpValue1 + tmpValue2
    tmpExponent = CInt(Math.Log10(tmpValue2) - 2)
    Dim tmpResult As Double
    RoundAdd = tmpResult
  End Function

  ''' <summary>
  ''' Per-point record: a pixel point and rectangle plus the index of the row it came from, which is
  ''' -1 while no row has been given.
  ''' </summary>
  Public Class DataPointInfo
    Public PointF As New PointF
    Public RectF As New RectangleF
    Public DataRowIndex As Integer = -1
  End Class

  ''' <summary>
  ''' Settings for one series drawn against the date-time axis: the column plotted, legend text,
  ''' symbol, optional joining line and optional cursor data label. AutoScaleY skips series whose
  ''' IsDisabled is set, while DrawLegend, the cursor labels and the date-time mouse lookup walk
  ''' every entry of aDataSeriesDef regardless.
  ''' </summary>
  Public Class DataSeriesDef
    Public DataColumnName As String
    Public LegendText As String
    Public Symbol As New DrawUtil.DataSymbol
    Public bLine As Boolean
    Public LinePen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public bDataLabel As Boolean
    Public DataLabel As DrawUtil.Label
    ''' <summary>
    ''' Format code for the value shown by the cursor label and read in the date-time mouse lookup;
    ''' when it is empty DataLabel.FormatStyle is used instead, and when both are empty Format falls
    ''' back to its general number form.
    ''' </summary>
    Public FormatStyle As String
    ''' <summary>
    ''' Starts as "New"; CopyTo gives the copy one of the short codes "New", "Old", "Avg", "Max",
    ''' "Min", "Sum" or "Int".
    ''' </summary>
    Public CalMethod As String
    Public aNotAvailableString() As Object
    Public bIgnoreNoData As Boolean
    Public bIgnoreNotAvailableData As Boolean

    Public IsDisabled As Boolean
    Public MinData As Double
    Public MaxData As Double
    Public aDataPointInfo() As DataPointInfo

    ''' <summary>
    ''' Replaces the field initialisers with fresh objects and empty strings, so the Len checks and
    ''' Format calls elsewhere see "" rather than Nothing. DataLabel has no initialiser of its own,
    ''' so this constructor is what gives DataLabel.CopyTo, used by CopyTo and the cursor routines,
    ''' an object to work on. aDataPointInfo stays Nothing until points are stored.
    ''' </summary>
    Public Sub New()
      With Me
        .DataColumnName = Space(0)
        .LegendText = Space(0)
        .Symbol = New DrawUtil.DataSymbol
        .bLine = False
        .LinePen = New System.Drawing.Pen(System.Drawing.Color.Black, 2)
        .bDataLabel = False
        .DataLabel = New DrawUtil.Label
        .FormatStyle = Space(0)
        .IsDisabled = False
        .MinData = 0
        .MaxData = 0
        .CalMethod = "New"
        Me.bIgnoreNoData = True
        Me.bIgnoreNotAvailableData = True
        .aDataPointInfo = Nothing
      End With
    End Sub

    ''' <summary>
    ''' Builds a new series from this one. Symbol and DataLabel are duplicated through their own
    ''' CopyTo, while LinePen and the aDataPointInfo array are the very objects of the source, so
    ''' changing the pen colour on the copy also changes the source. aNotAvailableString and the two
    ''' bIgnore flags are not carried over, so the copy keeps the constructor's Nothing, True and
    ''' True.
    ''' </summary>
    Public Function CopyTo() As DataSeriesDef
      Dim tmpDataSeriesDef As New DataSeriesDef
      With tmpDataSeriesDef
        .DataColumnName = Me.DataColumnName
        .LegendText = Me.LegendText
        .Symbol = Me.Symbol.CopyTo
        .bLine = Me.bLine
        .LinePen = Me.LinePen
        .bDataLabel = Me.bDataLabel
        .DataLabel = Me.DataLabel.CopyTo
        .FormatStyle = Me.FormatStyle.Clone
        .IsDisabled = Me.IsDisabled
        .MinData = Me.MinData
        .MaxData = Me.MaxData
        .aDataPointInfo = Me.aDataPointInfo
        '
        Select Case Me.CalMethod
          Case CalMethodEnum.kCalLatest
            .CalMethod = "New"
          Case CalMethodEnum.kCalOldest
            .CalMethod = "Old"
          Case CalMethodEnum.kCalAverage
            .CalMethod = "Avg"
          Case CalMethodEnum.kCalMax
            .CalMethod = "Max"
          Case CalMethodEnum.kCalMin
            .CalMethod = "Min"
          Case CalMethodEnum.kCalSum
            .CalMethod = "Sum"
          Case CalMethodEnum.kCalSlope
            .CalMethod = "Int"
          Case Else
            .CalMethod = "New"
        End Select
      End With
      CopyTo = tmpDataSeriesDef
    End Function

  End Class

  ''' <summary>
  ''' Settings for the single series of an XY chart: two columns read as X and Y, each with its own
  ''' format code, and the symbol and optional line that DrawXYDataSeries draws.
  ''' </summary>
  Public Class XYDataSeriesDef
    Public XDataColumnName As String
    Public YDataColumnName As String
    Public Symbol As New DrawUtil.DataSymbol
    Public bLine As Boolean
    Public LinePen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public bDataLabel As Boolean
    Public DataLabel As DrawUtil.Label
    ''' <summary>
    ''' Format codes handed to ReadDoubleValueInDataRowView by the XY cursor label and the XY mouse
    ''' lookup, one per axis.
    ''' </summary>
    Public FormatStyleX As String
    Public FormatStyleY As String
    Public CalMethod As String

    Public IsDisabled As Boolean
    Public XMinData As Double
    Public XMaxData As Double
    Public YMinData As Double
    Public YMaxData As Double
    Public aDataPointInfo() As DataPointInfo

    ''' <summary>
    ''' Fresh symbol, pen and label objects and empty strings, so the copy and drawing code never
    ''' meet Nothing in these fields; aDataPointInfo stays Nothing until points are stored.
    ''' </summary>
    Public Sub New()
      With Me
        .XDataColumnName = Space(0)
        .YDataColumnName = Space(0)
        .Symbol = New DrawUtil.DataSymbol
        .bLine = False
        .LinePen = New System.Drawing.Pen(System.Drawing.Color.Black, 2)
        .bDataLabel = False
        .DataLabel = New DrawUtil.Label
        .FormatStyleX = Space(0)
        .FormatStyleY = Space(0)
        .IsDisabled = False
        .XMinData = 0
        .XMaxData = 0
        .YMinData = 0
        .YMaxData = 0
        .aDataPointInfo = Nothing
      End With
    End Sub
    ''' <summary>
    ''' Copies the argument, not Me, into a new instance; Me's own fields take no part in the
    ''' result. Symbol, LinePen and DataLabel end up as the same objects as in the argument, and
    ''' CalMethod is not carried over.
    ''' </summary>
    Public Function CopyTo(ByVal tmpXYDataSeriesDef As XYDataSeriesDef) As XYDataSeriesDef
      Dim tmpXYDataSeriesDef1 As New XYDataSeriesDef
      With tmpXYDataSeriesDef1
        .XDataColumnName = tmpXYDataSeriesDef.XDataColumnName
        .YDataColumnName = tmpXYDataSeriesDef.YDataColumnName
        .Symbol = tmpXYDataSeriesDef.Symbol
        .bLine = tmpXYDataSeriesDef.bLine
        .LinePen = tmpXYDataSeriesDef.LinePen
        .bDataLabel = tmpXYDataSeriesDef.bDataLabel
        .DataLabel = tmpXYDataSeriesDef.DataLabel
        .FormatStyleX = tmpXYDataSeriesDef.FormatStyleX
        .FormatStyleY = tmpXYDataSeriesDef.FormatStyleY
        .IsDisabled = tmpXYDataSeriesDef.IsDisabled
        .XMinData = tmpXYDataSeriesDef.XMinData
        .XMaxData = tmpXYDataSeriesDef.XMaxData
        .YMinData = tmpXYDataSeriesDef.YMinData
        .YMaxData = tmpXYDataSeriesDef.YMaxData

        ' When the source holds points, the array is re-created at the same length, so resizing
        ' the copy's array leaves the source's alone, but each element ends up as the source's own
        ' DataPointInfo object. A Nothing or zero-length source array is shared as it is.
        .aDataPointInfo = tmpXYDataSeriesDef.aDataPointInfo
        If Not IsNothing(tmpXYDataSeriesDef.aDataPointInfo) Then
          If tmpXYDataSeriesDef.aDataPointInfo.Length > 0 Then
            ReDim .aDataPointInfo(tmpXYDataSeriesDef.aDataPointInfo.Length - 1)
            Dim tmpi As Integer
            For tmpi = 0 To tmpXYDataSeriesDef.aDataPointInfo.Length - 1
              .aDataPointInfo(tmpi) = New DataPointInfo
              .aDataPointInfo(tmpi) = tmpXYDataSeriesDef.aDataPointInfo(tmpi)
            Next tmpi
          End If
        End If

      End With
      CopyTo = tmpXYDataSeriesDef1
    End Function
  End Class

  ''' <summary>
  ''' One tick on a numeric axis, made by mkaTickInfo. DrawAxis writes the measured label size and
  ''' the rectangle it drew the label in back into TextSizeF and rectText.
  ''' </summary>
  Public Class TickInfo
    Public IsMajorTick As Boolean
    Public Data As Double
    Public Text As String
    Public TextSizeF As SizeF
    Public rectText As Rectangle
  End Class

  ''' <summary>
  ''' One tick on the date-time axis. Text holds the short number of the major unit, such as the
  ''' hour, and ExtText a second label drawn under it, such as the date where a day begins; the size
  ''' and rectangle fields are written back by DrawAxis.
  ''' </summary>
  Public Class TickDateTimeInfo
    Public IsMajorTick As Boolean
    Public Data As DateTime
    Public Text As String
    Public ExtText As String
    Public TextSizeF As SizeF
    Public ExtTextSizeF As SizeF
    Public rectText As Rectangle
    Public rectExtText As Rectangle
  End Class

  ''' <summary>
  ''' Numeric axis: range, tick steps, pens, labels and the linear pixel mapping used by GetPos.
  ''' Prepare sets Min, Max and the steps when AutoScaleMode is above 0, and mkaTickInfo then turns
  ''' them into aTickInfo, which DrawAxis reads.
  ''' </summary>
  Public Class Axis
    Public Title As New DrawUtil.Label
    Public Pen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    ''' <summary>
    ''' Prepare auto-scales the axis only while this is above 0; at 0 the Min, Max and steps already
    ''' stored are used as they stand.
    ''' </summary>
    Public AutoScaleMode As Integer = 1
    ''' <summary>
    ''' Being Decimal, the repeated additions in mkaTickInfo are exact: ten steps of 0.1 from 0
    ''' reach exactly 1, where a Double sum would reach 0.9999999999999999 and the tick at Max would
    ''' be lost.
    ''' </summary>
    Public Min As Decimal
    Public Max As Decimal
    Public MajorTickInterval As Decimal
    Public MinorTickInterval As Decimal
    Public bGridLine As Boolean = True
    Public GridPen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    '
    Public bTickLabel As Boolean = True
    Public TickLabel As New DrawUtil.Label
    Public CalMethod As String
    Public aNotAvailableString() As Object
    Public bIgnoreNoData As Boolean
    Public bIgnoreNotAvailableData As Boolean

    Public MaxTickLabelTextWidth As Double
    Public MaxTickLabelTextHeight As Double
    ''' <summary>
    ''' Pixel mapping read by GetPos: pixels per unit and the pixel of the origin. Both start at 0,
    ''' which maps every value to 0 until they are assigned.
    ''' </summary>
    Public Gain As Double = 0
    Public Offset As Double = 0

    ''' <summary>
    ''' Built by mkaTickInfo and walked by DrawAxis; it stays Nothing until the first mkaTickInfo
    ''' call.
    ''' </summary>
    Public aTickInfo() As TickInfo

    ''' <summary>
    ''' Copies the settings but none of the computed layout: Gain, Offset, the label size maxima and
    ''' aTickInfo keep their defaults in the copy, so its ticks and mapping must be built again
    ''' before it is drawn. Pen and GridPen are the same objects as in the source; Title and
    ''' TickLabel are duplicated through CopyTo.
    ''' </summary>
    Public Function Copy() As Axis
      Dim tmpAxis As New Axis
      Dim cx As Integer
      Dim tmpNotAvailString As Object
      With tmpAxis
        .Title = Me.Title.CopyTo
        .Pen = Me.Pen
        .AutoScaleMode = Me.AutoScaleMode
        .Min = Me.Min
        .Max = Me.Max
        .MajorTickInterval = Me.MajorTickInterval
        .MinorTickInterval = Me.MinorTickInterval
        .bGridLine = Me.bGridLine
        .GridPen = Me.GridPen
        .bTickLabel = Me.bTickLabel
        .TickLabel = Me.TickLabel.CopyTo
        .CalMethod = Me.CalMethod
        cx = 0
        ' The not-available list is rebuilt element by element into a new array, so growing the
        ' copy's list leaves the source's alone, though each element is the same object. A Nothing
        ' source leaves the copy's list Nothing.
        If Not IsNothing(Me.aNotAvailableString) Then
          .aNotAvailableString = Nothing
          For Each tmpNotAvailString In Me.aNotAvailableString
            ReDim Preserve .aNotAvailableString(cx)
            .aNotAvailableString(cx) = tmpNotAvailString
            cx = cx + 1
          Next
        End If
        .bIgnoreNoData = Me.bIgnoreNoData
        .bIgnoreNotAvailableData = Me.bIgnoreNotAvailableData
      End With

      Copy = tmpAxis

    End Function

    ''' <summary>
    ''' Gives both labels a font, brush and alignment before any drawing: the title in 10-point bold
    ''' Arial, tick labels in 8-point bold Arial, both centred and unrotated, with empty text and
    ''' format.
    ''' </summary>
    Public Sub New()
      With Me.Title
        .Text = Space(0)
        .Font = New Font("Arial", 10, FontStyle.Bold)
        .Brush = New SolidBrush(Color.Black)
        .Alignment = DrawUtil.Label.LabelAlignEnum.Center
        .Angle = 0
        .TextType = Space(0)
        .FormatStyle = Space(0)
      End With
      With Me.TickLabel
        .Text = Space(0)
        .Font = New Font("Arial", 8, FontStyle.Bold)
        .Brush = New SolidBrush(Color.Black)
        .Alignment = DrawUtil.Label.LabelAlignEnum.Center
        .Angle = 0
        .TextType = Space(0)
        .FormatStyle = Space(0)
      End With
      Me.CalMethod = "New"
    End Sub

    ''' <summary>
    ''' Lists a tick at every MinorTickInterval from Min up to and including Max, marks as major
    ''' those that IsDataOnMajorTickInterval places on a major step, and formats a label for each
    ''' when bTickLabel is set, though DrawAxis prints only the labels of major ticks. Example: Min
    ''' 0, Max 1, minor 0.1 and major 0.5 give 11 ticks, with majors at 0, 0.5 and 1.
    ''' </summary>
    Public Sub mkaTickInfo()
      Dim tmpTickInfoCount As Integer
      Dim tmpTickData As Decimal = Me.Min

      tmpTickInfoCount = 0
      ' No more than 501 ticks are made; that cap is also what ends the loop when
      ' MinorTickInterval is 0 or negative and the running value never passes Max.
      Do While tmpTickData <= Me.Max And tmpTickInfoCount <= 500
        Dim tmpIsMajorTick As Boolean
        If Me.IsDataOnMajorTickInterval(tmpTickData, _
                                        Me.MajorTickInterval) Then
          tmpIsMajorTick = True
        Else
          tmpIsMajorTick = False
        End If

        ' ReDim Preserve sizes the array to the count so far, so the first pass cuts an older
        ' array down to one element and stale ticks from an earlier call disappear. When Min is
        ' above Max the body never runs and the previous array stays as it was.
        ReDim Preserve Me.aTickInfo(tmpTickInfoCount)
        Me.aTickInfo(tmpTickInfoCount) = New TickInfo
        With Me.aTickInfo(tmpTickInfoCount)
          .IsMajorTick = tmpIsMajorTick
          .Data = tmpTickData
          If Me.bTickLabel Then
            ' With an empty FormatStyle, Format gives the general number text in the current
            ' culture.
            .Text = Format(.Data, Me.TickLabel.FormatStyle)
          End If
        End With

        tmpTickData = tmpTickData + Me.MinorTickInterval
        tmpTickInfoCount = tmpTickInfoCount + 1
      Loop

    End Sub

    ''' <summary>
    ''' True when tmpData is a whole multiple of the interval within a tolerance of 0.01 percent of
    ''' the interval, tested on both sides of the remainder. Examples with interval 0.5: 1.5 leaves
    ''' remainder 0, true; 0.7 leaves 0.2, false.
    ''' </summary>
    Public Function IsDataOnMajorTickInterval(ByVal tmpData As Double, _
                                              ByVal tmpMajorTickInterval As Double) _
                                              As Boolean
      ' An interval of 0 marks no tick as major and keeps the Mod below from dividing by zero.
      If tmpMajorTickInterval = 0 Then
        IsDataOnMajorTickInterval = False
        Exit Function
      End If
      If tmpData = tmpMajorTickInterval Then
        IsDataOnMajorTickInterval = True
        Exit Function
      End If
      Dim tmpAbsData As Double = Math.Abs(tmpData)
      Dim tmpAbsMajorTickInterval As Double = Math.Abs(tmpMajorTickInterval)
      ' The remainder is taken on absolute values, so -1.5 with interval 0.5 also leaves 0 and
      ' counts as major.
      Dim tmpTickIntervalOnData As Double = Math.Abs(tmpAbsData Mod tmpAbsMajorTickInterval)
      If tmpTickIntervalOnData < tmpMajorTickInterval * 0.0001 Then
        IsDataOnMajorTickInterval = True
      Else
        ' A remainder just under a full interval also counts: 0.9999999 Mod 0.5 is 0.4999999,
        ' which lies 1e-7 from 0.5, under the 5e-5 tolerance, so the tick is major.
        If Math.Abs(tmpMajorTickInterval - tmpTickIntervalOnData) < tmpMajorTickInterval * 0.0001 Then
          IsDataOnMajorTickInterval = True
        Else
          IsDataOnMajorTickInterval = False
        End If
      End If
    End Function

    ''' <summary>
    ''' Turns an axis value into a pixel coordinate as (value − origin) × Gain + Offset. The X form
    ''' measures from Min, so Min lands at Offset; the Y form measures from Max, so Max lands at
    ''' Offset and Min at Offset + (Min − Max) × Gain. Any mode text other than "X" takes the Y
    ''' form.
    ''' </summary>
    Public Function GetPos(ByVal tmpXYMode As String, _
                           ByVal tmpData As Double) As Double
      'tmpXYMode : either "X" or "Y"
      '
      Dim tmpPos As Double
      If tmpXYMode = "X" Then
        tmpPos = (tmpData - Me.Min) * Me.Gain + Me.Offset
      Else
        tmpPos = (tmpData - Me.Max) * Me.Gain + Me.Offset
      End If
      GetPos = tmpPos

    End Function
  End Class

  ''' <summary>
  ''' Date-time axis: range, major and minor steps in calendar units, label settings and the mapping
  ''' used by GetPos, which counts Span.Unit units from Min. Prepare sets Min and Max and, when
  ''' AutoScaleMode is above 0, both steps; mkaTickDateTimeInfo then fills aTickDateTimeInfo for
  ''' DrawAxis.
  ''' </summary>
  Public Class DateTimeAxis
    Public Title As New DrawUtil.Label
    Public Pen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public AutoScaleMode As Integer = 1
    Public Min As Date
    Public Max As Date
    ''' <summary>
    ''' The tick code compares Unit with "Second", "Minute", "Hour", "Day", "Month" and "Year";
    ''' Value is the number of units in one step, such as 15 for a 15-minute step.
    ''' </summary>
    Public MajorTickDateTimeInterval As New DateTimeUtil.DateTimeInterval
    Public MinorTickDateTimeInterval As New DateTimeUtil.DateTimeInterval
    Public bGridLine As Boolean = True
    Public GridPen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public bTickLabel As Boolean = True
    Public TickLabel As New DrawUtil.Label
    Public bDataLabel As Boolean
    Public DataLabel As New DrawUtil.Label
    Public CalMethod As String
    Public aNotAvailableString() As Object
    Public bIgnoreNoData As Boolean
    Public bIgnoreNotAvailableData As Boolean
    Public RegressionDef As New AggregateUtil.ColumnRegressionDef

    Public aTickDateTimeInfo() As TickDateTimeInfo

    Public MaxTickLabelTextWidth As Double
    Public MaxTickLabelTextHeight As Double
    ''' <summary>
    ''' Only Span.Unit is read, by GetPos, to pick the unit in which distance from Min is counted;
    ''' Gain is then pixels per one such unit.
    ''' </summary>
    Public Span As New DateTimeUtil.DateTimeInterval
    Public Gain As Double = 0.0#
    Public Offset As Double = 0.0#

    ''' <summary>
    ''' Works like Axis.Copy: both steps, the labels and RegressionDef are duplicated through their
    ''' own Copy or CopyTo, the pens are shared, and Span, Gain, Offset, the label size maxima and
    ''' aTickDateTimeInfo keep their defaults in the copy.
    ''' </summary>
    Public Function Copy() As DateTimeAxis
      Dim tmpDateTtimeAxis As New DateTimeAxis
      Dim cx As Integer
      Dim tmpNotAvailString As Object
      With tmpDateTtimeAxis
        .Title = Me.Title.CopyTo
        .Pen = Me.Pen
        .AutoScaleMode = Me.AutoScaleMode
        .Min = Me.Min
        .Max = Me.Max
        .MajorTickDateTimeInterval = Me.MajorTickDateTimeInterval.Copy
        .MinorTickDateTimeInterval = Me.MinorTickDateTimeInterval.Copy
        .bGridLine = Me.bGridLine
        .GridPen = Me.GridPen
        .bTickLabel = Me.bTickLabel
        .TickLabel = Me.TickLabel.CopyTo
        .bDataLabel = Me.bDataLabel
        .DataLabel = Me.DataLabel.CopyTo
        .CalMethod = Me.CalMethod

        cx = 0
        If Not IsNothing(Me.aNotAvailableString) Then
          .aNotAvailableString = Nothing
          For Each tmpNotAvailString In Me.aNotAvailableString
            ReDim Preserve .aNotAvailableString(cx)
            .aNotAvailableString(cx) = tmpNotAvailString
            cx = cx + 1
          Next
        End If
        .bIgnoreNoData = Me.bIgnoreNoData
        .bIgnoreNotAvailableData = Me.bIgnoreNotAvailableData

        .RegressionDef = Me.RegressionDef.Copy
      End With

      Copy = tmpDateTtimeAxis
    End Function
    ''' <summary>
    ''' Builds the date-time tick list in three parts: an entry at Min, the minor and major ticks
    ''' strictly between Min and Max, and an entry at Max. The end entries are flagged minor and,
    ''' for any of the six unit names, carry a date in ExtText. Inner major ticks carry the unit
    ''' number, and an ExtText only where the next larger unit begins, so the date appears once per
    ''' day, month or year rather than under every tick.
    ''' </summary>
    Public Sub mkaTickDateTimeInfo()
      Dim tmpTickInfoCount As Integer
      Dim tmpDateTime As Date

      Dim tmpXDateTimeInterval As New DateTimeUtil.DateTimeInterval
      Dim tmpReportDateTime As DBReportInfoUtil.DBReportInfoReportDateTime
      Dim tmpIsMajorTick As Boolean
      Dim tmpIsMinorTick As Boolean
      ' These Value-1 copies of both steps test whether a time lies on any whole unit boundary,
      ' such as any full hour, whatever the configured step, such as 6 hours.
      Dim tmpMajorTickDateTimeInterval As New DateTimeUtil.DateTimeInterval
      Dim tmpMinorTickDateTimeInterval As New DateTimeUtil.DateTimeInterval
      tmpReportDateTime = New DBReportInfoUtil.DBReportInfoReportDateTime
      '
      Me.aTickDateTimeInfo = Nothing
      tmpTickInfoCount = 0
      Dim tmpMajorTickUnitText As String
      Dim tmpMajorTickUnitValue As String
      With tmpMajorTickDateTimeInterval
        .Value = 1
        .Unit = Me.MajorTickDateTimeInterval.Unit
      End With
      With tmpMinorTickDateTimeInterval
        .Value = 1
        .Unit = Me.MinorTickDateTimeInterval.Unit
      End With
      '
      ' Min:
      '
      tmpDateTime = Me.Min
      tmpMajorTickUnitValue = Space(0)
      tmpMajorTickUnitText = Space(0)
      ' Min on a whole boundary of the major unit gets the unit number as Text and the date as
      ' ExtText, preceded by the time for Second and Minute units; Min 09:00 with an Hour unit
      ' gives Text "9" and a date-only ExtText.
      If tmpMajorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime) Then
        Select Case Me.MajorTickDateTimeInterval.Unit
          Case "Second"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Second)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
            tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                   tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Minute"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Minute)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
            tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                   tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Hour"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Hour)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Day"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Day)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Month"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Month)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Year"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Year)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

        End Select

      Else
        ' Min off a boundary gets a single space as Text, which is non-empty so DrawAxis still
        ' measures and draws a label under it, and an ExtText with the time and then the date on
        ' separate lines. The time part is left out when Min falls at midnight and the major unit
        ' is Hour or coarser.
        tmpMajorTickUnitValue = Space(1)
        tmpMajorTickUnitText = Space(0)
        If tmpDateTime.Hour = 0 And _
           tmpDateTime.Minute = 0 And _
           tmpDateTime.Second = 0 And _
           (Me.MajorTickDateTimeInterval.Unit = "Year" Or _
           Me.MajorTickDateTimeInterval.Unit = "Month" Or _
           Me.MajorTickDateTimeInterval.Unit = "Day" Or _
           Me.MajorTickDateTimeInterval.Unit = "Hour") Then

        Else
          '
          ' Hour:Minute:Second
          tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
        End If

        If tmpMajorTickUnitText.Length = 0 Then
          tmpMajorTickUnitText = tmpMajorTickUnitText & _
                                 tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
        Else
          ' Month/Day/Year
          tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                 tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
        End If
      End If
      ' The array was set to Nothing above, so this ReDim Preserve starts it afresh; the count
      ' runs one ahead of the index, so each entry goes to count − 1.
      tmpTickInfoCount = tmpTickInfoCount + 1
      ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
      Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
      With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
        .Data = tmpDateTime
        .Text = tmpMajorTickUnitValue
        .ExtText = tmpMajorTickUnitText
        ' DrawAxis draws no tick line at Min or Max whatever this flag says, since the frame
        ' already marks both ends.
        .IsMajorTick = False
      End With
      '
      tmpIsMinorTick = Me.MinorTickDateTimeInterval.IsDateTimeOnInterval(Me.Min)
      If tmpIsMinorTick Then
        tmpDateTime = Me.MinorTickDateTimeInterval.AddToDateTime(Me.Min)
      Else
        tmpDateTime = tmpMinorTickDateTimeInterval.RoundDateTime(Me.Min, False)
        tmpDateTime = tmpMinorTickDateTimeInterval.AddToDateTime(tmpDateTime)
        Dim tmpCount As Integer
        tmpCount = 0
        ' The search stops after 60 single-unit moves; when it finds no boundary the test below
        ' sees tmpDateTime off the step and no inner ticks are made.
        Do While tmpCount < 60
          If Me.MinorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime) Then
            Exit Do
          End If
          tmpDateTime = tmpMinorTickDateTimeInterval.AddToDateTime(tmpDateTime)
          tmpCount = tmpCount + 1
        Loop
      End If
      ' Inner ticks are made only when the search above ended on a minor boundary; otherwise the
      ' list holds only the Min and Max entries.
      If Me.MinorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime) Then
        Dim tmpCount As Integer
        tmpCount = 0
        ' Walks forward by the configured minor step while still before Max, making at most 500
        ' inner ticks; the Max entry itself is added after the loop.
        Do While tmpCount < 500 And tmpDateTime < Me.Max
          tmpIsMinorTick = Me.MinorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime)
          tmpIsMajorTick = Me.MajorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime)
          If tmpIsMinorTick Or tmpIsMajorTick Then
            tmpMajorTickUnitValue = Space(0)
            tmpMajorTickUnitText = Space(0)
            If tmpIsMajorTick Then
              Select Case Me.MajorTickDateTimeInterval.Unit
                Case "Second"
                  ' The unit number goes into Text through implicit conversion to String, so 10:30
                  ' on a Minute axis gives "30".
                  tmpMajorTickUnitValue = tmpDateTime.Second
                  ' ExtText is set only where the next larger unit begins and the tick lies past
                  ' Min: on a Minute axis the tick at 11:00 carries the time and then the date,
                  ' while 11:10 carries nothing extra.
                  If tmpDateTime.Second = 0 And tmpDateTime > Me.Min Then
                    tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
                    tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                           tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
                  End If
                Case "Minute"
                  tmpMajorTickUnitValue = tmpDateTime.Minute
                  If tmpDateTime.Minute = 0 And tmpDateTime > Me.Min Then
                    tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
                    tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                           tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

                  End If
                Case "Hour"
                  tmpMajorTickUnitValue = tmpDateTime.Hour
                  If tmpDateTime.Hour = 0 And tmpDateTime > Me.Min Then
                    tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
                  End If
                Case "Day"
                  tmpMajorTickUnitValue = tmpDateTime.Day
                  ' Day ticks add the date only on the first day of a month and Month ticks only
                  ' in January; Year ticks never get an ExtText.
                  If tmpDateTime.Day = 1 And tmpDateTime > Me.Min Then
                    tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

                  End If
                Case "Month"
                  tmpMajorTickUnitValue = tmpDateTime.Month
                  If tmpDateTime.Month = 1 And tmpDateTime > Me.Min Then
                    tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
                  End If
                Case "Year"
                  tmpMajorTickUnitValue = tmpDateTime.Year
              End Select
            End If

            tmpTickInfoCount = tmpTickInfoCount + 1
            ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
            Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
            With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
              .Data = tmpDateTime
              .Text = tmpMajorTickUnitValue
              .ExtText = tmpMajorTickUnitText
              .IsMajorTick = tmpIsMajorTick
            End With
          Else
            ' A time on neither step ends the walk early; the Max entry is still added below.
            Exit Do
          End If
          tmpDateTime = Me.MinorTickDateTimeInterval.AddToDateTime(tmpDateTime)
          tmpCount = tmpCount + 1
        Loop
      Else
        '
        ' DebugMode:
        '
        If gDebugMode > 0 Then
          ' When gDebugMode is above 0, execution breaks here for the debugger because no inner
          ' tick could be placed; otherwise the list goes on with only the Max entry.
          Stop
        End If
      End If
      '
      ' Max
      '

      tmpDateTime = Me.Max
      tmpMajorTickUnitValue = Space(0)
      tmpMajorTickUnitText = Space(0)

      ' Max is labelled by the same rules as Min: on a whole boundary the unit number and the
      ' date, otherwise a space and the time then the date, with the time dropped at midnight for
      ' Hour and coarser units.
      If tmpMajorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime) Then
        Select Case Me.MajorTickDateTimeInterval.Unit
          Case "Second"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Second)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
            tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                   tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
          Case "Minute"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Minute)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
            tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                   tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
          Case "Hour"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Hour)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
          Case "Day"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Day)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

          Case "Month"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Month)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
          Case "Year"
            tmpMajorTickUnitValue = CStr(tmpDateTime.Year)
            tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
        End Select
      Else
        tmpMajorTickUnitValue = Space(1)
        tmpMajorTickUnitText = Space(0)
        If tmpDateTime.Hour = 0 And _
           tmpDateTime.Minute = 0 And _
           tmpDateTime.Second = 0 And _
           (Me.MajorTickDateTimeInterval.Unit = "Year" Or _
           Me.MajorTickDateTimeInterval.Unit = "Month" Or _
           Me.MajorTickDateTimeInterval.Unit = "Day" Or _
           Me.MajorTickDateTimeInterval.Unit = "Hour") Then

        Else
          tmpMajorTickUnitText = tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 4, 6)
        End If
        If tmpMajorTickUnitText.Length = 0 Then
          tmpMajorTickUnitText = tmpMajorTickUnitText & _
                                 tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)
        Else
          tmpMajorTickUnitText = tmpMajorTickUnitText & vbCrLf & _
                                 tmpReportDateTime.GetFormattedDateTime(tmpDateTime, 1, 3)

        End If
      End If
      tmpTickInfoCount = tmpTickInfoCount + 1
      ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
      Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
      With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
        .Data = tmpDateTime
        .Text = tmpMajorTickUnitValue
        .ExtText = tmpMajorTickUnitText
        .IsMajorTick = False
      End With
    End Sub
    ''' <summary>
    ''' Builds the date-time ticks by stepping the major interval from Min, labelling each step's
    ''' major tick with its unit number, and fills each gap with unlabelled minor ticks every minor
    ''' step up to but not including the next major. Example: Min 00:00, Max 02:00, a 1-hour major
    ''' and 15-minute minor step give majors at 0, 1 and 2 with three minors in each of the two
    ''' gaps, 9 ticks in all.
    ''' </summary>
    Public Sub mkaTickDateTimeInfo1()
      Dim tmpTickInfoCount As Integer
      Dim tmpDateTime As Date

      tmpTickInfoCount = 0
      Dim tmpCount As Integer
      Dim tmpMinorDateTime As Date
      tmpCount = 0
      tmpDateTime = Me.Min
      ' The outer walk stops after 501 major steps and each inner walk after 501 minor steps,
      ' which also ends the loops when a step does not move the time forward.
      Do While tmpDateTime <= Me.Max And tmpCount <= 500
        If tmpDateTime >= Me.Min Then
          tmpTickInfoCount = tmpTickInfoCount + 1
          ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
          Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
          With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
            .IsMajorTick = True
            .Data = tmpDateTime
            Select Case Me.MajorTickDateTimeInterval.Unit
              Case "Year"
                .Text = tmpDateTime.Year
              Case "Month"
                .Text = tmpDateTime.Month
              Case "Day"
                .Text = tmpDateTime.Day
              Case "Hour"
                .Text = tmpDateTime.Hour
              Case "Minute"
                .Text = tmpDateTime.Minute
              Case "Second"
                .Text = tmpDateTime.Second
              Case Else
                ' An unknown unit name leaves the major label empty.
                .Text = Space(0)
            End Select
          End With
        End If
        tmpMinorDateTime = Me.MajorTickDateTimeInterval.AddToDateTime(tmpDateTime)
        ' No minor ticks are added after a major tick at or past Max.
        If tmpDateTime < Me.Max Then
          ' minor tick
          Dim tmpMinorCount As Integer
          tmpMinorCount = 0
          Dim tmpMinorTickDateTime As Date
          tmpMinorTickDateTime = Me.MinorTickDateTimeInterval.AddToDateTime(tmpDateTime)
          Do While tmpMinorTickDateTime < tmpMinorDateTime And tmpMinorCount <= 500
            tmpTickInfoCount = tmpTickInfoCount + 1
            ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
            Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
            With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
              .IsMajorTick = False
              .Data = tmpMinorTickDateTime
              .Text = Space(0)
            End With

            tmpMinorTickDateTime = Me.MinorTickDateTimeInterval.AddToDateTime(tmpMinorTickDateTime)
            tmpMinorCount = tmpMinorCount + 1
          Loop
        End If

        tmpDateTime = tmpMinorDateTime
        tmpCount = tmpCount + 1
      Loop

    End Sub

    ''' <summary>
    ''' Builds the date-time ticks by visiting every single minor unit from Min to Max, so its work
    ''' equals the span counted in that unit, for example 86,400 passes for one day on a Second
    ''' unit, with no pass limit. A visited time is kept when it lies on either configured step or
    ''' equals Min or Max; major ticks carry the unit number and the end entries get time and date
    ''' text added. It finishes by showing the whole list in a message box.
    ''' </summary>
    Public Sub mkaTickDateTimeInfo2()
      Dim tmpTickInfoCount As Integer
      Dim tmpDateTime As Date

      Dim tmpMinorDateTimeInterval As New DateTimeUtil.DateTimeInterval
      Dim tmpIsMinorTick As Boolean
      Dim tmpIsMajorTick As Boolean
      Dim tmpMajorDateTimeInterval As New DateTimeUtil.DateTimeInterval
      '
      Me.aTickDateTimeInfo = Nothing
      tmpTickInfoCount = 0
      Dim tmpMsg As String
      Dim tmpDay As Integer = 1

      tmpMinorDateTimeInterval.Unit = Me.MinorTickDateTimeInterval.Unit
      tmpMinorDateTimeInterval.Value = 1

      tmpDateTime = Me.Min
      Dim tmpTickDateTimeInfo1 As TickDateTimeInfo
      Do While tmpDateTime >= Me.Min And tmpDateTime <= Me.Max
        tmpIsMinorTick = Me.MinorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime)
        tmpIsMajorTick = Me.MajorTickDateTimeInterval.IsDateTimeOnInterval(tmpDateTime)

        If tmpIsMinorTick Or tmpIsMajorTick Or _
          tmpDateTime = Me.Min Or tmpDateTime = Me.Max Then
          tmpTickInfoCount = tmpTickInfoCount + 1
          ReDim Preserve Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
          Me.aTickDateTimeInfo(tmpTickInfoCount - 1) = New TickDateTimeInfo
          With Me.aTickDateTimeInfo(tmpTickInfoCount - 1)
            .Data = tmpDateTime
            If tmpIsMajorTick Then
              .IsMajorTick = True
              Select Case Me.MajorTickDateTimeInterval.Unit
                Case "Year"
                  .Text = tmpDateTime.Year
                Case "Month"
                  .Text = tmpDateTime.Month
                Case "Day"
                  .Text = tmpDateTime.Day
                Case "Hour"
                  .Text = tmpDateTime.Hour
                Case "Minute"
                  .Text = tmpDateTime.Minute
                Case "Second"
                  .Text = tmpDateTime.Second
              End Select
            End If
            ' At Min or Max a major tick's label gains the date, preceded by the time for Second
            ' and Minute units; an end that is not a major tick is checked against a whole
            ' major-unit boundary and gets the unit number and date there, or a space followed by
            ' the full time and date when it is off every boundary.
            If tmpDateTime = Me.Min Or tmpDateTime = Me.Max Then
              If tmpIsMajorTick Then
                Select Case Me.MajorTickDateTimeInterval.Unit
                  Case "Second"
                    .Text = .Text & vbCrLf & Format(tmpDateTime, "HH:mm:ss")
                    .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")
                  Case "Minute"
                    .Text = .Text & vbCrLf & Format(tmpDateTime, "HH:mm")
                    .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")
                  Case Else
                    .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")
                End Select
              Else
                With tmpMajorDateTimeInterval
                  .Value = 1
                  .Unit = Me.MajorTickDateTimeInterval.Unit
                End With
                If tmpMajorDateTimeInterval.IsDateTimeOnInterval(tmpDateTime) Then
                  Select Case Me.MajorTickDateTimeInterval.Unit
                    Case "Year"
                      .Text = tmpDateTime.Year
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")
                    Case "Month"
                      .Text = tmpDateTime.Month
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                    Case "Day"
                      .Text = tmpDateTime.Day
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                    Case "Hour"
                      .Text = tmpDateTime.Hour
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                    Case "Minute"
                      .Text = tmpDateTime.Minute
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "HH:mm")
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                    Case "Second"
                      .Text = tmpDateTime.Second
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "HH:mm:ss")
                      .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                  End Select
                Else
                  .Text = .Text & " "
                  .Text = .Text & vbCrLf & Format(tmpDateTime, "HH:mm:ss")
                  .Text = .Text & vbCrLf & Format(tmpDateTime, "MM/dd/yyyy")

                End If
              End If

            End If

          End With
        End If

        ' Moves by one minor unit rather than the configured minor step, so a 15-minute step is
        ' found by visiting every minute.
        tmpDateTime = tmpMinorDateTimeInterval.AddToDateTime(tmpDateTime)
      Loop
      '
      Dim tmpCount As Integer
      tmpMsg = Space(0)
      ' Lists each tick as its index, an asterisk for major ticks, its text and its time, and
      ' shows the list in a modal message box that holds the caller until it is closed.
      tmpMsg = "AxisDateTime mkaTickInfo():" & vbCrLf
      tmpMsg = tmpMsg & "TickLabelFormatStyle=" & Me.TickLabel.FormatStyle & vbCrLf
      For tmpCount = 0 To UBound(Me.aTickDateTimeInfo, 1)
        tmpTickDateTimeInfo1 = Me.aTickDateTimeInfo(tmpCount)
        tmpMsg = tmpMsg & "[" & CStr(tmpCount) & _
                 IIf(tmpTickDateTimeInfo1.IsMajorTick, "*", " ") & "]"
        tmpMsg = tmpMsg & " " & tmpTickDateTimeInfo1.Text
        tmpMsg = tmpMsg & " (" & CStr(tmpTickDateTimeInfo1.Data) & ")"
        tmpMsg = tmpMsg & vbCrLf
      Next
      MsgBox(tmpMsg)

    End Sub

    ''' <summary>
    ''' Counts the distance from Min to the given time in Span.Unit units through
    ''' CalcDateTimeInterval, read back from Value, and maps it as Value × Gain + Offset, so Min
    ''' lands at Offset. Example: with Span.Unit "Hour", Min 00:00 and the time 06:00 give Value 6;
    ''' with Gain 10 and Offset 50 the position is 110.
    ''' </summary>
    Public Function GetPos(ByVal tmpDateTime As DateTime) As Double
      Dim tmpTimeSpan As New DateTimeUtil.DateTimeInterval
      Dim tmpPos As Double
      '
      tmpTimeSpan.Unit = Me.Span.Unit
      tmpTimeSpan.Value = 0
      tmpTimeSpan.CalcDateTimeInterval(Me.Min, tmpDateTime)
      '
      tmpPos = tmpTimeSpan.Value * Me.Gain + Me.Offset
      GetPos = tmpPos

    End Function

    ''' <summary>
    ''' The labels, pens and steps come from the field initialisers; only the calculation method and
    ''' the two ignore flags are set here.
    ''' </summary>
    Public Sub New()
      With Me
        .CalMethod = "New"
        .bIgnoreNoData = True
        .bIgnoreNotAvailableData = True
      End With
    End Sub

  End Class

  ''' <summary>
  ''' Legend box settings read by DrawLegend. IconWidth is the width of each series sample in units
  ''' of GapX, so 6 with a GapX of 5 gives a 30-pixel sample.
  ''' </summary>
  Public Class Legend
    Public bShow As Boolean = True
    Public bBorder As Boolean = True
    Public BorderPen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public Font As New Font("Arial", 10)
    Public Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Public Caption As New DrawUtil.Label
    Public IconWidth As Double = 6
    '
    Public Function Copy() As Legend
      Dim tmpLegend As New Legend
      With tmpLegend
        .bShow = Me.bShow
        .bBorder = Me.bBorder
        .BorderPen = Me.BorderPen
        .Font = Me.Font
        .Brush = Me.Brush
        .Caption = Me.Caption.CopyTo
        .IconWidth = Me.IconWidth
      End With
      Copy = tmpLegend
    End Function
  End Class

  Public Class Remark
    Public IsEnabled As Boolean
    Public bBorder As Boolean
    Public BorderBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Public Pen As New System.Drawing.Pen(System.Drawing.Color.Black, 2)
    Public Caption As New DrawUtil.Label
    Public Font As New Font("Arial", 10)
    Public Brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Public Text As String
  End Class

  ''' <summary>
  ''' Result of DrawCursorDataLabel for one series: its index, the value read at the cursor row,
  ''' whether that value was numeric, its formatted text, its point on the chart and the label box
  ''' placed for it.
  ''' </summary>
  Public Class CursorDataLabelInfo
    Public IndexOfaDataSeriesDef As Integer
    Public Data As Double
    Public bHasData As Boolean
    Public Text As String
    Public PointF As New PointF
    Public RectangleF As RectangleF
  End Class

  ''' <summary>
  ''' Cursor state shared by the drawing code: CursorPosition indexes CurChartDataView,
  ''' CursorDataRowView is the row the labels read, and aDataLabelInfo is rebuilt on every
  ''' DrawCursorDataLabel call.
  ''' </summary>
  Public Class Cursor
    Public bShowCursor As Boolean
    Public CursorPosition As Integer
    Public CursorDataRowView As System.Data.DataRowView
    Public CursorLinePen As Pen
    Public aDataLabelInfo() As CursorDataLabelInfo
    Public DateTimeLabel As New DrawUtil.Label
    Public DataLabel As New DrawUtil.Label

    ''' <summary>
    ''' Shows the cursor, points it at the first row of the view, and gives the line a light green
    ''' 1-pixel pen; both labels get black text in a 12-point font with no format code, and no row
    ''' is selected until CursorDataRowView is assigned.
    ''' </summary>
    Public Sub New()
      Me.bShowCursor = True
      Me.CursorPosition = 0
      Me.CursorDataRowView = Nothing
      Me.CursorLinePen = New Pen(Color.LightGreen, 1)
      Me.aDataLabelInfo = Nothing
      With Me.DateTimeLabel
        .Text = Space(0)
        .TextType = "DateTime"
        .Brush.Color = Color.Black
        .Font = New Font("MS Sans Serif", 12)
        .FormatStyle = ""
      End With
      With Me.DataLabel
        .Text = Space(0)
        .TextType = Space(0)
        .Brush.Color = Color.Black
        .Font = New Font("MS Sans Serif", 12)
        .FormatStyle = ""
      End With

    End Sub
  End Class

  Partial Public Class ChartReportDef
    ''' <summary>
    ''' The two chart titles, drawn by DrawTop one below the other inside rectTop.
    ''' </summary>
    Public Title1 As New DrawUtil.Label
    Public Title2 As New DrawUtil.Label
    ''' <summary>
    ''' Compared only with "XYChart", and with "DateTimeChart" in the mouse lookup; DrawChart,
    ''' DrawAxis and ExpandMacro treat any text other than "XYChart" as a date-time chart.
    ''' </summary>
    Public ChartType As String
    Public PageSettings As New System.Drawing.Printing.PageSettings

    Public DateTimeSpanPerPage As String = "All"
    Public DateTimeOffsetPerPage As New DateTimeUtil.DateTimeInterval
    ''' <summary>
    ''' With Value 0 there is no limit: DrawXYDataSeries breaks its line on a time gap only when
    ''' Value is above 0.
    ''' </summary>
    Public DateTimeIntervalForContinuousData As New DateTimeUtil.DateTimeInterval

    ''' <summary>
    ''' Series plotted against the date-time axis, in legend and cursor order; Nothing until series
    ''' are added.
    ''' </summary>
    Public aDataSeriesDef() As DataSeriesDef
    ''' <summary>
    ''' XYDataSeriesDef and AxisX serve XY charts, AxisDateTime the other chart type, and AxisY
    ''' both; none of the four is created by the constructor.
    ''' </summary>
    Public XYDataSeriesDef As XYDataSeriesDef
    Public AxisY As Axis
    Public AxisX As Axis

    Public AxisDateTime As DateTimeAxis

    Public AggregationDef As New DBReportInfoUtil.DBReportInfoReportAggregationDef
    Public RegressDef As New AggregateUtil.RegressUtil
    Public ReplaceBlankDef As New AggregateUtil.ReplaceBlankUtil
    '
    Public GapPercentX As Single = 0.5
    Public GapPercentY As Single = 1
    Public AxisWidthPercent As Single = 70
    Public AxisHeightPercent As Single = 85
    Public MinAxisWidth As Single = 80
    Public MinAxisHeight As Single = 60
    Public bShowDataGrid As Boolean = True
    '
    Public Legend As New Legend
    Public Remark As New Remark
    '
    Public GapX As Double
    Public GapY As Double
    '
    Public Cursor As New Cursor

    ''' <summary>
    ''' Rows drawn and searched by the XY series, the regression line, the cursor labels and the
    ''' mouse lookup.
    ''' </summary>
    Public CurChartDataView As System.Data.DataView
    Public PrintingMargins As New System.Drawing.Printing.Margins

    ''' <summary>
    ''' Layout rectangles in pixels read by the Draw methods; rectAxis is the plot frame whose edges
    ''' carry the axes and against which clicks are tested.
    ''' </summary>
    Public rectPrintingArea As Rectangle
    Public rectTop As Rectangle
    Public rectAxis As Rectangle
    Public rectLegend As Rectangle
    Public rectRemark As Rectangle

    Public rectTitleY As Rectangle
    Public rectTickLabelY As Rectangle
    Public rectTitleX As Rectangle
    Public rectTickLabelX As Rectangle
    Public DateTimeStart As DateTime
    Public DateTimeEnd As DateTime
    Public TotalPageNo As Integer
    Public CurPageNo As Integer

    ''' <summary>
    ''' Gives both titles 12-point bold Arial, centred and unrotated, sets a portrait page with
    ''' margins of 80 on three sides and 40 at the bottom, in the hundredths of an inch that
    ''' PageSettings uses, and starts the per-page offset and the continuity interval at 0 seconds.
    ''' </summary>
    Sub New()
      '
      With Me.Title1
        .Text = Space(0)
        .Font = New Font("Arial", 12, FontStyle.Bold)
        .Brush = New SolidBrush(Color.Black)
        .Alignment = DrawUtil.Label.LabelAlignEnum.Center
        .Angle = 0
        .TextType = Space(0)
        .FormatStyle = Space(0)
      End With
      With Me.Title2
        .Text = Space(0)
        .Font = New Font("Arial", 12, FontStyle.Bold)
        .Brush = New SolidBrush(Color.Black)
        .Alignment = DrawUtil.Label.LabelAlignEnum.Center
        .Angle = 0
        .TextType = Space(0)
        .FormatStyle = Space(0)
      End With
      With Me.PageSettings
        .Landscape = False
        .Margins.Left = 80
        .Margins.Right = 80
        .Margins.Top = 80
        .Margins.Bottom = 40
      End With
      With Me.DateTimeOffsetPerPage
        .Value = 0
        .Unit = "Second"
      End With
      With Me.DateTimeIntervalForContinuousData
        .Value = 0 ' No Limit
        .Unit = "Second"
      End With
      Me.aDataSeriesDef = Nothing

      ' An empty view rather than Nothing, so the Count checks in the drawing and lookup code find
      ' 0 rows instead of failing on Nothing.
      Me.CurChartDataView = New System.Data.DataView
    End Sub

    ''' <summary>
    ''' Copies from the argument into a new definition by reference: titles, page settings, series
    ''' array, AxisY, AxisDateTime and the aggregation, regression and blank-replacement settings
    ''' are the same objects as in the argument. ChartType, AxisX, XYDataSeriesDef, Legend, Remark,
    ''' Cursor, the gaps and the layout rectangles are not copied and keep the constructor's values.
    ''' </summary>
    Public Function CopyTo(ByVal tmpChartReportDef As ChartReportDef) As ChartReportDef
      Dim tmpChartReportDef1 As New ChartReportDef
      With tmpChartReportDef1
        .Title1 = tmpChartReportDef.Title1
        .Title2 = tmpChartReportDef.Title2
        .PageSettings = tmpChartReportDef.PageSettings
        .DateTimeSpanPerPage = tmpChartReportDef.DateTimeSpanPerPage
        .DateTimeOffsetPerPage = tmpChartReportDef.DateTimeOffsetPerPage
        .DateTimeIntervalForContinuousData = tmpChartReportDef.DateTimeIntervalForContinuousData
        .aDataSeriesDef = tmpChartReportDef.aDataSeriesDef
        .AxisY = tmpChartReportDef.AxisY
        .AxisDateTime = tmpChartReportDef.AxisDateTime
        .AggregationDef = tmpChartReportDef.AggregationDef
        .RegressDef = tmpChartReportDef.RegressDef
        .ReplaceBlankDef = tmpChartReportDef.ReplaceBlankDef
      End With
      CopyTo = tmpChartReportDef1
    End Function

    ''' <summary>
    ''' Scales the axes and builds their tick lists. The chart type is read from the report's
    ''' ChartReportDef rather than Me.ChartType, so the two must agree for Prepare and DrawChart to
    ''' take the same path. XY charts scale X and Y from the XY series columns with AutoScaleData;
    ''' other types scale Y over every enabled series with AutoScaleY and set the date-time range
    ''' from the query or the data. A failed scale shows a message box and leaves that axis's values
    ''' as they were.
    ''' </summary>
    Public Sub Prepare(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport, _
                       ByVal tmpReportDataTable As DataTable, _
                       ByVal tmpDateTimeStart As DateTime, _
                       ByVal tmpDateTimeEnd As DateTime)
      ' An empty default view ends Prepare with axes and tick lists untouched; DrawChart then
      ' writes "No Data" on a PictureBox or Bitmap.
      If tmpDBReportInfoReport.ReportDataTable.DefaultView.Count = 0 Then
        Exit Sub
      End If
      With tmpDBReportInfoReport
        With .ReportDataTable.DefaultView
          Dim tmpDataRowView As System.Data.DataRowView
          Dim tmpKeyDateTimeFieldName As String

          tmpKeyDateTimeFieldName = tmpDBReportInfoReport.DateTimeDef.KeyDateTimeFieldName
          Select Case tmpDBReportInfoReport.ChartReportDef.ChartType
            Case "XYChart"
              With Me.AxisX
                If .AutoScaleMode > 0 Then
                  Dim tmpMin As Double
                  Dim tmpMax As Double
                  Dim tmpMajorTickInterval As Double
                  Dim tmpMinorTickInterval As Double
                  Dim tmpTickLabelFormatStyle As String
                  tmpTickLabelFormatStyle = Nothing
                  ' Suggested limits of 0 and 0 leave the range to the data.
                  If Me.AutoScaleData(tmpReportDataTable, _
                                      Me.XYDataSeriesDef.XDataColumnName, _
                                      0#, _
                                      0#, _
                                      tmpMin, _
                                      tmpMax, _
                                      tmpMajorTickInterval, _
                                      tmpMinorTickInterval, _
                                      tmpTickLabelFormatStyle) Then
                    .Min = tmpMin
                    .Max = tmpMax
                    .MajorTickInterval = tmpMajorTickInterval
                    .MinorTickInterval = tmpMinorTickInterval
                    With .TickLabel
                      ' Space(0) is the empty string, so only an unset format is replaced by the
                      ' computed one and a format chosen by the user survives auto scaling.
                      If .FormatStyle = Space(0) Then
                        .FormatStyle = tmpTickLabelFormatStyle
                      End If
                    End With
                  Else
                    MsgBox("AxisX auto scaling failed!", MsgBoxStyle.Critical, "webDBReport")
                  End If

                End If
                ' Runs whether or not scaling succeeded, so the ticks always match the axis fields
                ' as they now stand.
                .mkaTickInfo()
              End With
              With Me.AxisY
                If .AutoScaleMode > 0 Then
                  Dim tmpMin As Double
                  Dim tmpMax As Double
                  Dim tmpMajorTickInterval As Double
                  Dim tmpMinorTickInterval As Double
                  Dim tmpTickLabelFormatStyle As String
                  tmpTickLabelFormatStyle = Nothing
                  If Me.AutoScaleData(tmpReportDataTable, _
                                      Me.XYDataSeriesDef.YDataColumnName, _
                                      0#, _
                                      0#, _
                                      tmpMin, _
                                      tmpMax, _
                                      tmpMajorTickInterval, _
                                      tmpMinorTickInterval, _
                                      tmpTickLabelFormatStyle) Then
                    .Min = tmpMin
                    .Max = tmpMax
                    .MajorTickInterval = tmpMajorTickInterval
                    .MinorTickInterval = tmpMinorTickInterval
                    With .TickLabel
                      If .FormatStyle = Space(0) Then
                        .FormatStyle = tmpTickLabelFormatStyle
                      End If
                    End With
                  Else
                    MsgBox("AxisY auto scaling failed!", MsgBoxStyle.Critical, "webDBReport")
                  End If
                End If
                .mkaTickInfo()
              End With

            Case Else

              With Me.AxisY

                If .AutoScaleMode > 0 Then

                  Dim tmpMin As Double
                  Dim tmpMax As Double
                  Dim tmpMajorTickInterval As Double
                  Dim tmpMinorTickInterval As Double
                  Dim tmpTickLabelFormatStyle As String

                  tmpTickLabelFormatStyle = Nothing
                  If Me.AutoScaleY(tmpReportDataTable, 0, 0, _
                                 tmpMin, _
                                 tmpMax, _
                                 tmpMajorTickInterval, _
                                 tmpMinorTickInterval, _
                                 tmpTickLabelFormatStyle) Then
                    .Min = tmpMin
                    .Max = tmpMax
                    .MajorTickInterval = tmpMajorTickInterval
                    .MinorTickInterval = tmpMinorTickInterval
                    With .TickLabel
                      If .FormatStyle = Space(0) Then
                        .FormatStyle = tmpTickLabelFormatStyle
                      End If
                    End With
                  Else
                    '
                    ' Not num value found.
                    '
                    MsgBox("AxisY auto scaling failed!", MsgBoxStyle.Critical, "webDBReport")
                  End If
                End If

                .mkaTickInfo()
              End With
              Dim tmpAxisDateTimeMin As DateTime
              Dim tmpAxisDateTimeMax As DateTime
              With tmpDBReportInfoReport.DataQuery
                tmpAxisDateTimeMin = .QueryDateTimeStart
                tmpAxisDateTimeMax = .QueryDateTimeEnd
              End With
              ' Year 1 is the year of an unassigned DateTime, so an open query range falls back to
              ' the key times of the first and last rows of the default view; those are the
              ' earliest and latest times when the view is ordered by the key field.
              If tmpAxisDateTimeMin.Year = 1 Then
                tmpDataRowView = .Item(0)
                tmpAxisDateTimeMin = tmpDataRowView.Item(tmpKeyDateTimeFieldName)
                tmpDataRowView = .Item(.Count - 1)
                tmpAxisDateTimeMax = tmpDataRowView.Item(tmpKeyDateTimeFieldName)
              End If

              With Me.AxisDateTime
                .Min = tmpAxisDateTimeMin
                .Max = tmpAxisDateTimeMax
                If .AutoScaleMode > 0 Then
                  Dim tmpMajorTickInterval As DateTimeUtil.DateTimeInterval
                  Dim tmpMinorTickInterval As DateTimeUtil.DateTimeInterval
                  Dim tmpTickLabelFormatStyle As String
                  tmpMajorTickInterval = Nothing
                  tmpMinorTickInterval = Nothing
                  tmpTickLabelFormatStyle = Nothing
                  If Me.AutoScaleDateTime(tmpReportDataTable, tmpAxisDateTimeMin, tmpAxisDateTimeMax, _
                                          tmpMajorTickInterval, _
                                          tmpMinorTickInterval, _
                                          tmpTickLabelFormatStyle) Then
                    .MajorTickDateTimeInterval = tmpMajorTickInterval
                    .MinorTickDateTimeInterval = tmpMinorTickInterval
                    ' A zero-length range, such as a single row, is widened by one major step so
                    ' GetPos and the tick builder have a span; for that case AutoScaleDateTime
                    ' picks a 10-second major step, so Max becomes Min plus 10 seconds.
                    If .Min = .Max Then
                      .Max = .MajorTickDateTimeInterval.AddToDateTime(.Min)
                    End If
                    With .TickLabel
                      If .FormatStyle = Space(0) Then
                        .FormatStyle = tmpTickLabelFormatStyle
                      End If
                    End With
                  Else
                    '
                    ' Not num value found.
                    '
                    MsgBox("AxisDateTime auto scaling failed!", MsgBoxStyle.Critical, "webDBReport")
                  End If
                End If
                ' Rebuilds the date-time ticks from the final Min, Max and steps even when auto
                ' scaling is off or failed.
                .mkaTickDateTimeInfo()
              End With
          End Select
        End With
      End With
    End Sub

    ''' <summary>
    ''' Chooses a Y range and tick steps that cover every enabled series. The data range comes from
    ''' FindDataMaxAndDataMin over all rows, which starts both ends at 0, so the range always
    ''' contains zero. GetOptimizedExponent reduces the span to a mantissa and a power of ten, a
    ''' table turns the mantissa into a rounded span and steps, and these are scaled back. Example:
    ''' data 0 to 49 gives the range 0 to 50 with major 10, minor 2 and format "0".
    ''' </summary>
    Public Function AutoScaleY(ByVal tmpReportDataTable As DataTable, _
                               ByVal tmpSuggestDataMin As Double, _
                               ByVal tmpSuggestDataMax As Double, _
                               ByRef tmpDataMin As Double, _
                               ByRef tmpDataMax As Double, _
                               ByRef tmpMajorTickInterval As Double, _
                               ByRef tmpMinorTickInterval As Double, _
                               ByRef tmpTickLabelFormatStyle As String) As Boolean
      Dim tmpData As Double
      Dim tmpDataExponent As Integer
      Dim tmpData1 As Double
      Dim tmpData2 As Double
      Dim tmpData3 As Double
      Dim tmpData4 As Double
      Dim tmpData5 As Double
      Dim tmpData6 As Double
      Dim tmpData7 As Double
      Dim tmpIsGetMin As Boolean = False
      Dim tmpIsGetMax As Boolean = False
      Dim tmpTickLabelFormatStyleDecimalPlace As Integer
      Dim tmpData0 As Double
      Dim tmpDataSpan As Double
      Dim tmpMsg As String
      ' Non-zero suggested limits seed the range, and the data below can only widen it.
      If tmpSuggestDataMin <> 0 Or tmpSuggestDataMax <> 0 Then

        tmpData1 = tmpSuggestDataMin
        tmpIsGetMin = True
        tmpData2 = tmpSuggestDataMax
        tmpIsGetMax = True
      End If
      Dim tmpDataSeriesDef As DataSeriesDef
      Dim tmpDataColumnName As String
      For Each tmpDataSeriesDef In aDataSeriesDef
        With tmpDataSeriesDef
          If Not .IsDisabled Then
            tmpDataColumnName = .DataColumnName
            FindDataMaxAndDataMin(tmpReportDataTable, tmpDataColumnName, _
                                  tmpData4, tmpData3)
            ' tmpData3 and tmpData4 receive each series' minimum and maximum here and are reused
            ' as table values further down.
            If tmpIsGetMin = False Or tmpData3 < tmpData1 Then
              tmpData1 = tmpData3
              tmpIsGetMin = True
            End If
            If tmpIsGetMax = False Or tmpData4 > tmpData2 Then
              tmpData2 = tmpData4
              tmpIsGetMax = True
            End If
          End If
        End With
      Next

      ' All-zero data, or no enabled series, gets a fixed range of -1 to 1 with major 0.5, minor
      ' 0.1 and one decimal.
      If tmpData1 = 0 And tmpData2 = 0 Then
        tmpDataMin = -1.0#
        tmpDataMax = 1.0#
        tmpMinorTickInterval = 0.1
        tmpMajorTickInterval = 0.5
        tmpTickLabelFormatStyle = "0.0"
        AutoScaleY = True
        Exit Function
      End If
      ' Equal ends are pushed apart by 10 raised to the exponent GetOptimizedExponent returns for
      ' that value.
      If tmpData2 = tmpData1 Then
        tmpData0 = tmpData1
        tmpDataExponent = GetOptimizedExponent(tmpData0, tmpData)
        tmpData2 = tmpData0 + 10 ^ tmpDataExponent
        tmpData1 = tmpData0 - 10 ^ tmpDataExponent
      End If
      tmpData0 = Math.Abs(tmpData2 - tmpData1)
      ' tmpData receives the mantissa and tmpDataExponent the power of ten, so that span ×
      ' 10^exponent lies above 1 and at most 10: a span of 49 gives 4.9 and -1, a span of 0.037
      ' gives 3.7 and 2.
      tmpDataExponent = GetOptimizedExponent(tmpData0, tmpData)
      ' Picks the first listed span above the mantissa, or 10 for mantissas from 8 up, with its
      ' major and minor steps: 4.9 gives span 5, major 1 and minor 0.2.
      Select Case tmpData
        Case Is < 1.2
          tmpData5 = 1.2
          tmpData4 = 0.2
          tmpData3 = 0.1
        Case Is < 1.5
          tmpData5 = 1.5
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 2
          tmpData5 = 2
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 2.5
          tmpData5 = 2.5
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 3
          tmpData5 = 3
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 4
          tmpData5 = 4
          tmpData4 = 1
          tmpData3 = 0.2
        Case Is < 5
          tmpData5 = 5
          tmpData4 = 1
          tmpData3 = 0.2
        Case Is < 6
          tmpData5 = 6
          tmpData4 = 1
          tmpData3 = 0.5
        Case Is < 8
          tmpData5 = 8
          tmpData4 = 1
          tmpData3 = 0.5
        Case Else '>8
          tmpData5 = 10
          tmpData4 = 1
          tmpData3 = 0.5
      End Select
      '

      If tmpDataExponent >= 0 Then
        ' The label gets one decimal more than the exponent: exponent 0 gives "0.0", a span of
        ' 0.037 with exponent 2 gives "0.000", and any span above 10 gets "0".
        tmpTickLabelFormatStyle = "0." & Left("000000000000000000000000", tmpDataExponent + 1)
      Else
        tmpTickLabelFormatStyle = "0"
      End If
      ' Dividing by 10^exponent undoes the scaling: mantissa 4.9 with exponent -1 gives span 5 /
      ' 0.1 = 50, major 10 and minor 2.
      tmpDataSpan = tmpData5 / 10 ^ tmpDataExponent
      tmpMajorTickInterval = tmpData4 / 10 ^ tmpDataExponent
      tmpMinorTickInterval = tmpData3 / 10 ^ tmpDataExponent
      Dim tmpCount As Integer

      Dim tmpData8 As Double
      ' The axis start is a multiple of the major step at or below the data minimum, found by
      ' counting from 0. Format and Val round each step to the label's decimals, so repeated
      ' additions such as 0.1 + 0.1 + 0.1 stay at 0.3 instead of drifting.
      If tmpData1 = 0 Then
        tmpData7 = 0
      Else
        ' For a positive minimum the loop keeps the last multiple not above it: a minimum of 12
        ' with major 10 passes 10, stops at 20 and keeps 10.
        If tmpData1 > 0 Then
          tmpCount = 0
          tmpData8 = 0
          tmpData0 = 0
          Do While 1
            tmpData0 = tmpData0 + tmpMajorTickInterval
            tmpData0 = Val(Format(tmpData0, tmpTickLabelFormatStyle))
            If tmpData0 > tmpData1 Then
              tmpData7 = tmpData8
              Exit Do
            Else
              tmpData8 = tmpData0
            End If
            tmpCount = tmpCount + 1
            ' The pass limit grows with the exponent, 1000 × 10^|exponent| passes, and returns
            ' False when the minimum lies more steps than that from zero.
            If tmpCount > 1000 * 10 ^ Math.Abs(tmpDataExponent) Then
              ' Safe plan
              AutoScaleY = False
              Exit Function
            End If
          Loop
        Else

          '
          tmpCount = 0
          ' For a negative minimum the loop steps down from 0 to the first multiple strictly below
          ' it: -23 with major 10 gives -30, and -20 also gives -30.
          tmpData0 = 0
          Do While 1
            tmpData0 = tmpData0 - tmpMajorTickInterval
            tmpData0 = Val(Format(tmpData0, tmpTickLabelFormatStyle))
            If tmpData0 < tmpData1 Then
              tmpData7 = tmpData0
              Exit Do
            Else
              tmpData8 = tmpData0
            End If
            tmpCount = tmpCount + 1
            If tmpCount > 1000 * 10 ^ Math.Abs(tmpDataExponent) Then
              ' Safe plan
              AutoScaleY = False
              Exit Function
            End If
          Loop
        End If
      End If
      tmpData6 = tmpData7 + tmpDataSpan
      ' The end is the start plus the rounded span, with one more major step if that still falls
      ' short of the data maximum. Example: data -23 to 31 has span 54, mantissa 5.4, so span 60,
      ' major 10 and minor 5; the start is -30, the end -30 + 60 = 30 is below 31 and becomes 40.
      If tmpData6 < tmpData2 Then
        tmpData6 = tmpData6 + tmpMajorTickInterval
      End If
      AutoScaleY = True
      tmpDataMin = tmpData7
      tmpDataMax = tmpData6
      tmpMsg = Space(0)
      tmpMsg = tmpMsg & "tmpSuggestData: Min=" & CStr(tmpSuggestDataMin) & ", Max=" & CStr(tmpSuggestDataMax) & vbCrLf
      tmpMsg = tmpMsg & "--------------------------------------------------------------------------------------" & vbCrLf
      tmpMsg = tmpMsg & "myData: Min=" & CStr(tmpData1) & ", Max=" & CStr(tmpData2) & vbCrLf
      tmpMsg = tmpMsg & "myScaleData:Min=" & CStr(tmpData7) & ", Max=" & CStr(tmpData6) & ", Span=" & CStr(tmpDataSpan) & vbCrLf
      tmpMsg = tmpMsg & "tmpTickInterval:Major=" & CStr(tmpMajorTickInterval) & ", Minor=" & CStr(tmpMinorTickInterval) & vbCrLf
      tmpMsg = tmpMsg & "tmpData: Min=" & CStr(tmpDataMin) & ", Max=" & CStr(tmpDataMax) & ", TickLabelFormatStyle=" & tmpTickLabelFormatStyle & vbCrLf
    End Function

    ''' <summary>
    ''' Scales one column the same way as AutoScaleY, but reads its minimum and maximum with
    ''' DataTable.Compute over the rows passing the default view's RowFilter, so the range need not
    ''' contain zero, and finds the axis start by division instead of a counting loop. It returns
    ''' False only for a missing or empty table.
    ''' </summary>
    Public Function AutoScaleData(ByVal tmpReportDataTable As DataTable, _
                                  ByVal tmpDataColumnName As String, _
                                  ByVal tmpSuggestDataMin As Double, _
                                  ByVal tmpSuggestDataMax As Double, _
                                  ByRef tmpDataMin As Double, _
                                  ByRef tmpDataMax As Double, _
                                  ByRef tmpMajorTickInterval As Double, _
                                  ByRef tmpMinorTickInterval As Double, _
                                  ByRef tmpTickLabelFormatStyle As String) As Boolean
      Dim tmpData As Double
      Dim tmpDataExponent As Integer
      Dim tmpData1 As Double
      Dim tmpData2 As Double
      Dim tmpData3 As Double
      Dim tmpData4 As Double
      Dim tmpData5 As Double
      Dim tmpData6 As Double
      Dim tmpData7 As Double
      Dim tmpIsGetMin As Boolean = False
      Dim tmpIsGetMax As Boolean = False
      Dim tmpTickLabelFormatStyleDecimalPlace As Integer
      Dim tmpData0 As Double
      If IsNothing(tmpReportDataTable) Then
        AutoScaleData = False
        Exit Function
      End If
      If tmpReportDataTable.Rows.Count = 0 Then
        AutoScaleData = False
        Exit Function
      End If
      tmpIsGetMax = False
      tmpIsGetMin = False
      If tmpSuggestDataMin <> 0 Or tmpSuggestDataMax <> 0 Then
        tmpData1 = tmpSuggestDataMin
        tmpIsGetMin = True
        tmpData2 = tmpSuggestDataMax
        tmpIsGetMax = True
      End If
      Dim tmpDataExp As String
      Dim tmpDataColumnNameExp As String
      Dim tmpDataTable As DataTable
      tmpDataTable = tmpReportDataTable
      ' Square brackets let a column name with spaces or symbols stand in the Compute expression.
      tmpDataColumnNameExp = "Min([" & tmpDataColumnName & "])"
      tmpDataExp = tmpDataColumnNameExp
      Try
        ' Compute returns DBNull when no row has a value, and converting that to Double throws, as
        ' does an unknown column; each such case counts as 0.
        tmpData1 = tmpDataTable.Compute(tmpDataExp, tmpDataTable.DefaultView.RowFilter)
      Catch ex As Exception
        tmpData1 = 0
      End Try
      tmpIsGetMin = True

      tmpDataColumnNameExp = "Max([" & tmpDataColumnName & "])"
      tmpDataExp = tmpDataColumnNameExp
      Try
        tmpData2 = tmpDataTable.Compute(tmpDataExp, tmpDataTable.DefaultView.RowFilter)
      Catch ex As Exception
        tmpData2 = 0
      End Try
      tmpIsGetMax = True
      If tmpData1 = 0 And tmpData2 = 0 Then
        tmpDataMin = -1.0#
        tmpDataMax = 1.0#
        tmpMinorTickInterval = 0.1
        tmpMajorTickInterval = 0.5
        tmpTickLabelFormatStyle = "0.0"
        AutoScaleData = True
        Exit Function
      End If
      ' A single repeated value is widened by one unit of its own order of magnitude: 5 becomes 4
      ' to 6, 250 becomes 150 to 350, and 0.037 becomes 0.027 to 0.047.
      If tmpData2 = tmpData1 Then
        tmpData0 = tmpData1
        tmpDataExponent = GetOptimizedExponent(tmpData0, tmpData)
        tmpData2 = tmpData0 + 10 ^ (-tmpDataExponent)
        tmpData1 = tmpData0 - 10 ^ (-tmpDataExponent)

      End If
      tmpData0 = Math.Abs(tmpData2 - tmpData1)
      tmpDataExponent = GetOptimizedExponent(tmpData0, tmpData)
      ' Same table as AutoScaleY: the first listed span above the mantissa, or 10 from 8 up, with
      ' its major and minor steps.
      Select Case tmpData
        Case Is < 1.2
          tmpData5 = 1.2
          tmpData4 = 0.2
          tmpData3 = 0.1
        Case Is < 1.5
          tmpData5 = 1.5
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 2
          tmpData5 = 2
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 2.5
          tmpData5 = 2.5
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 3
          tmpData5 = 3
          tmpData4 = 0.5
          tmpData3 = 0.1
        Case Is < 4
          tmpData5 = 4
          tmpData4 = 1
          tmpData3 = 0.2
        Case Is < 5
          tmpData5 = 5
          tmpData4 = 1
          tmpData3 = 0.2
        Case Is < 6
          tmpData5 = 6
          tmpData4 = 1
          tmpData3 = 0.5
        Case Is < 8
          tmpData5 = 8
          tmpData4 = 1
          tmpData3 = 0.5
        Case Else '>8
          tmpData5 = 10
          tmpData4 = 1
          tmpData3 = 0.5
      End Select
      '
      ' ------------------------
      '
      If tmpDataExponent >= 0 Then
        tmpTickLabelFormatStyle = "0." & Left("000000000000000000000000", tmpDataExponent + 1)
      Else
        tmpTickLabelFormatStyle = "0"
      End If
      tmpData0 = tmpData5 / 10 ^ tmpDataExponent
      tmpMajorTickInterval = tmpData4 / 10 ^ tmpDataExponent
      tmpMinorTickInterval = tmpData3 / 10 ^ tmpDataExponent
      Dim tmpCount As Integer
      ' The start is the largest multiple of the major step not above a positive minimum, so 12
      ' with major 10 gives 10. A negative minimum always goes one whole step further down, even
      ' an exact multiple: -12 gives -20 and -10 also gives -20.
      If tmpData1 = 0 Then
        tmpData7 = 0
      ElseIf tmpData1 > 0 Then
        tmpCount = Int(tmpData1 / tmpMajorTickInterval)
        tmpData7 = tmpMajorTickInterval * tmpCount
      Else
        ' tmpData1 < 0 (Negative)
        tmpCount = Int(Math.Abs(tmpData1) / tmpMajorTickInterval)
        tmpData7 = -(tmpMajorTickInterval * (tmpCount + 1))
      End If
      ' Example: values 12 to 49 have span 37, mantissa 3.7 and exponent -1, giving span 40, major
      ' 10 and minor 2; the start 10 plus 40 gives 50, which covers 49.
      tmpData6 = tmpData7 + tmpData0
      If tmpData6 < tmpData2 Then
        tmpData6 = tmpData6 + tmpMajorTickInterval
      End If
      AutoScaleData = True
      tmpDataMin = tmpData7
      tmpDataMax = tmpData6
      Dim tmpMsg As String
      tmpMsg = Space(0)
      tmpMsg = tmpMsg & "tmpSuggestData: Min=" & CStr(tmpSuggestDataMin) & ", Max=" & CStr(tmpSuggestDataMax) & vbCrLf
      tmpMsg = tmpMsg & "--------------------------------------------------------------------------------------" & vbCrLf
      tmpMsg = tmpMsg & "myData: Min=" & CStr(tmpData1) & ", Max=" & CStr(tmpData2) & vbCrLf
      tmpMsg = tmpMsg & "myScaleData:Min=" & CStr(tmpData7) & ", Max=" & CStr(tmpData6) & ", Span=" & CStr(tmpData0) & vbCrLf
      tmpMsg = tmpMsg & "tmpTickInterval:Major=" & CStr(tmpMajorTickInterval) & ", Minor=" & CStr(tmpMinorTickInterval) & vbCrLf
      tmpMsg = tmpMsg & "tmpData: Min=" & CStr(tmpDataMin) & ", Max=" & CStr(tmpDataMax) & ", TickLabelFormatStyle=" & tmpTickLabelFormatStyle & vbCrLf
    End Function

    ''' <summary>
    ''' Picks the major and minor tick steps for a time range in two steps: it finds the finest
    ''' unit, from Second up to Year, in which the range counts no more than that unit's limit of
    ''' 60, 60, 24, 31, 12 or 100, then looks the count up in that unit's table. A range of more
    ''' than 100 years returns False. Example: 00:00 to 03:20 exceeds 60 in seconds and minutes,
    ''' fits in hours, and the Hour table gives a 30-minute major and a 10-minute minor step.
    ''' </summary>
    Public Function AutoScaleDateTime(ByVal tmpReportDataTable As DataTable, _
                                      ByVal tmpDateTimeMin As DateTime, _
                                      ByVal tmpDateTimeMax As DateTime, _
                                      ByRef tmpMajorTickInterval As DateTimeUtil.DateTimeInterval, _
                                      ByRef tmpMinorTickInterval As DateTimeUtil.DateTimeInterval, _
                                      ByRef tmpTickLabelFormatStyle As String) As Boolean
      Dim tmpCount As Integer
      Dim tmpMaxValue As Integer
      Dim tmpTimeSpan As Double
      Dim tmpXinterval, tmpYinterval As New DateTimeUtil.DateTimeInterval
      Dim tmpTimeInterval As DateTimeUtil.DateTimeInterval
      Dim tmpMajorTick As New DateTimeUtil.DateTimeInterval
      Dim tmpMinorTick As New DateTimeUtil.DateTimeInterval
      Dim tmpGotScaleXAxis As Boolean
      Dim tmpMinTimeData As DateTime
      Dim tmpMaxTimeData As DateTime
      tmpGotScaleXAxis = False
      tmpCount = 1
      tmpTimeInterval = New DateTimeUtil.DateTimeInterval

      Do While tmpCount <= 6
        Select Case tmpCount
          Case 1
            tmpTimeInterval.Unit = "Second"
            tmpMaxValue = 60
          Case 2
            tmpTimeInterval.Unit = "Minute"
            tmpMaxValue = 60
          Case 3
            tmpTimeInterval.Unit = "Hour"
            tmpMaxValue = 24
          Case 4
            tmpTimeInterval.Unit = "Day"
            tmpMaxValue = 31
          Case 5
            tmpTimeInterval.Unit = "Month"
            tmpMaxValue = 12
          Case 6
            tmpTimeInterval.Unit = "Year"
            tmpMaxValue = 100

        End Select

        ' Value, read back after CalcDateTimeInterval, is the range counted in the unit just set,
        ' which is then held against that unit's limit.
        tmpTimeInterval.CalcDateTimeInterval(tmpDateTimeMin, tmpDateTimeMax)
        If tmpTimeInterval.Value <= tmpMaxValue Then
          tmpGotScaleXAxis = True
          Exit Do
        End If
        tmpCount = tmpCount + 1

      Loop
      If tmpGotScaleXAxis = False Then
        AutoScaleDateTime = False
        Exit Function
      End If

      '
      ' Got the X bin and Physical value.
      '
      ' X Max, Min:
      If tmpDateTimeMin = tmpDateTimeMax Then
      End If
      ' Measures the range again in the chosen unit; the table below is keyed on this count.
      tmpMajorTick.Unit = tmpTimeInterval.Unit
      tmpMajorTick.CalcDateTimeInterval(tmpDateTimeMin, tmpDateTimeMax)

      ' At the low end of each table the steps are finer than the unit itself: one year or less
      ' gets monthly majors and daily minors, one day or less hourly majors and 15-minute minors,
      ' one hour or less 10-minute majors and 1-minute minors. The Second unit has no table and
      ' falls to Case Else with a 10-second major and a 1-second minor step, which is where a
      ' zero-length range lands.
      Select Case tmpMajorTick.Unit
        Case "Year"
          Select Case tmpMajorTick.Value
            Case Is <= 1
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
            Case Is <= 2
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
            Case Is <= 3
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")

            Case Is <= 4
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
            Case Is <= 5
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(2, "Month")
            Case Is <= 6
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(4, "Month")
            Case Is <= 10
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(4, "Month")
            Case Else
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Year")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(6, "Month")
          End Select

        Case "Month"
          Select Case tmpMajorTick.Value
            Case Is <= 1
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(12, "Hour")
            Case Is <= 2
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
            Case Is <= 3
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")

            Case Is <= 4
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
            Case Is <= 5
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
            Case Is <= 6
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
            Case Is <= 10
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
            Case Else
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Month")
          End Select

        Case "Day"
          Select Case tmpMajorTick.Value
            Case Is <= 1
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(15, "Minute")
            Case Is <= 2
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(2, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
            Case Is <= 3
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(6, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(3, "Hour")

            Case Is <= 4
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(8, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Hour")
            Case Is <= 5
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(12, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(3, "Hour")
            Case Is <= 6
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(6, "Hour")
            Case Is <= 10
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(12, "Hour")
            Case Is <= 31
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Day")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
            Case Else
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Day")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Day")
          End Select

        Case "Hour"
          Select Case tmpMajorTick.Value
            Case Is <= 1
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
            Case Is <= 2
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
            Case Is <= 3
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")

            Case Is <= 4
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
            Case Is <= 5
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
            Case Is <= 6
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
            Case Is <= 10
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Minute")
            Case Else
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Hour")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Minute")
          End Select
        Case "Minute"
          Select Case tmpMajorTick.Value
            Case Is <= 1
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Second")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Second")
            Case Is <= 2
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Second")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Second")
            Case Is <= 3
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Second")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Second")

            Case Is <= 4
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Second")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Second")
            Case Is <= 5
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Second")
            Case Is <= 6
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Second")
            Case Is <= 10
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Second")
            Case Is <= 30
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(2, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(30, "Second")
            Case Else
              tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(5, "Minute")
              tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Minute")
          End Select

        Case Else
          tmpMajorTickInterval = New DateTimeUtil.DateTimeInterval(10, "Second")
          tmpMinorTickInterval = New DateTimeUtil.DateTimeInterval(1, "Second")

      End Select
      AutoScaleDateTime = True

    End Function

    ''' <summary>
    ''' Splits a magnitude into a mantissa above 1 and at most 10 and a power of ten, so that
    ''' tmpOptimizedData = |tmpData| × 10^result. Values at or below 1 are multiplied by 10 until
    ''' above 1: 0.037 gives 3.7 and 2, and exactly 1 gives 10 and 1. Values above 10 are divided
    ''' until at most 10: 250 gives 2.5 and -2. Values from just above 1 up to 10 return unchanged
    ''' with 0, and the sign of tmpData is dropped.
    ''' </summary>
    Public Function GetOptimizedExponent(ByVal tmpData As Double, _
                                 ByRef tmpOptimizedData As Double) As Integer
      Dim tmpData2 As Double
      Dim tmpExponent As Integer
      Dim tmpOptimized As Boolean
      tmpData2 = Math.Abs(tmpData)
      ' Zero has no mantissa; the callers catch the all-zero case before using the result.
      If tmpData2 = 0 Then
        tmpOptimizedData = 0
        GetOptimizedExponent = 0
        Exit Function
      End If
      If tmpData2 > 1 And tmpData2 <= 10 Then
        tmpOptimizedData = tmpData2
        GetOptimizedExponent = 0
        Exit Function
      End If
      '
      Dim tmpCount As Integer
      tmpCount = 0
      tmpOptimized = False
      If tmpData2 <= 1 Then

        ' Eight multiplications reach values down to about 1e-8; below that the loop runs out with
        ' the value times 10^8, still at or below 1.
        For tmpCount = 1 To 8
          tmpData2 = tmpData2 * 10
          If tmpData2 > 1 Then
            tmpOptimizedData = tmpData2
            tmpOptimized = True
            Exit For
          End If
        Next
      Else
        ' Eight divisions reach values up to 1e9; above that the loop runs out with a value still
        ' above 10.
        For tmpCount = -1 To -8 Step -1
          tmpData2 = tmpData2 / 10
          If tmpData2 <= 10 Then
            tmpOptimizedData = tmpData2
            tmpOptimized = True
            Exit For
          End If
        Next

      End If
      ' Without a match the exponent is 0 and the mantissa lies outside 1 to 10, so the callers'
      ' tables fall to their first or last case.
      If tmpOptimized Then
        GetOptimizedExponent = tmpCount
      Else
        tmpOptimizedData = tmpData2
        GetOptimizedExponent = 0
      End If

    End Function

    ''' <summary>
    ''' Replaces each title's Text with its MacroText expanded by MacroUtil for the report: both
    ''' chart titles, the X-axis title of the current chart type and the Y-axis title. A label whose
    ''' MacroText is empty keeps the Text it has.
    ''' </summary>
    Public Sub ExpandMacro(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport)
      Dim tmpMacroUtil As New MacroUtil
      With Me.Title1
        If .MacroText.Length > 0 Then
          .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
        End If
      End With
      With Me.Title2
        If .MacroText.Length > 0 Then
          .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
        End If
      End With
      Select Case Me.ChartType
        Case "XYChart"
          With Me.AxisX.Title
            If .MacroText.Length > 0 Then
              .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
            End If
          End With
        Case Else
          With Me.AxisDateTime.Title
            If .MacroText.Length > 0 Then
              .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
            End If
          End With
      End Select
      With Me.AxisY.Title
        If .MacroText.Length > 0 Then
          .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
        End If
      End With

    End Sub

    ''' <summary>
    ''' Clears tmpGraphics to white and paints the whole chart on it. The target is told apart only
    ''' by TypeName: "PictureBox" turns on the cursor line and labels, and with no rows "No Data" is
    ''' written only on a PictureBox or Bitmap, while any other target is left blank.
    ''' </summary>
    Public Sub DrawChart(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport, _
                         ByVal tmpGraphicsTarget As Object, _
                         ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpPen As New System.Drawing.Pen(Color.Black, 1.0!)
      Dim tmpBrush As New System.Drawing.SolidBrush(Color.Blue)
      Dim tmpFont As Object = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
      Dim tmpLabel As New DrawUtil.Label
      Dim tmpDouble As Double
      tmpGraphics.Clear(Color.White)


      If tmpDBReportInfoReport.ReportDataTable.DefaultView.Count = 0 Then
        If TypeName(tmpGraphicsTarget) = "PictureBox" Or _
           TypeName(tmpGraphicsTarget) = "Bitmap" Then
          ' The message is centred across the printing area and drawn half the area's height down,
          ' in 14-point bold blue Arial.
          If Not IsNothing(Me.rectPrintingArea) Then
            With tmpLabel
              .Text = "No Data"
              .Font = tmpFont
              .Brush = tmpBrush
              .Alignment = DrawUtil.Label.LabelAlignEnum.Center
              tmpDouble = Me.rectPrintingArea.Height / 2

              .DrawLabelInRectangle(tmpGraphics, Me.rectPrintingArea, tmpDouble)
            End With
          End If
          Exit Sub
        End If
      Else

        ' The evaluation mark goes down first, so the axes and data are painted over it.
        If gVersionMode = 0 Then
          Me.DrawEvaluationMark(tmpGraphics)
        End If

        ' The frame, grid and ticks go down before the data so series are drawn over them;
        ' DrawAxis also writes each label's size and box back into the tick lists.
        Me.DrawTop(tmpGraphics)
        Me.DrawAxis(tmpGraphics)

        With tmpDBReportInfoReport
          If TypeName(tmpGraphicsTarget) = "PictureBox" And .ChartReportDef.ChartType <> "XYChart" Then
            ' The cursor line is drawn under the series and their symbols.
            Me.DrawCursorLine(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
          End If
          If .ChartReportDef.ChartType = "XYChart" Then
            ' The regression line goes under the XY points, so the symbols cover it.
            Me.DrawXYRegressionLine(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
            Me.DrawXYDataSeries(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
          Else
            Me.DrawDataSeries(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
            Me.DrawLegend(tmpGraphics)
          End If

          ' Cursor labels are drawn last so their boxes sit over everything else.
          If TypeName(tmpGraphicsTarget) = "PictureBox" Then
            If .ChartReportDef.ChartType = "XYChart" Then
              Me.DrawCursorXYDataLabel(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
            Else
              Me.DrawCursorDataLabel(tmpGraphics, .DateTimeDef.KeyDateTimeFieldName)
            End If
          End If
        End With
      End If

    End Sub
    ''' <summary>
    ''' Draws Title1 and then Title2 inside rectTop, passing a vertical offset that starts at 0 and
    ''' grows by GapY after Title1; an empty title is skipped and moves nothing.
    ''' </summary>
    Public Sub DrawTop(ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpPen As New System.Drawing.Pen(Color.Black, 1.0!)
      If IsNothing(Me.rectTop) Then
        Exit Sub
      End If
      Dim tmpTop As Double
      Dim tmpBottom As Double

      tmpTop = 0
      If Len(Me.Title1.Text) > 0 Then
        With Me.Title1
          .DrawLabelInRectangle(tmpGraphics, Me.rectTop, tmpTop)
          tmpTop = tmpTop + Me.GapY
        End With

      End If
      If Len(Me.Title2.Text) > 0 Then
        With Me.Title2
          .DrawLabelInRectangle(tmpGraphics, Me.rectTop, tmpTop)
        End With

      End If
    End Sub
    ''' <summary>
    ''' Draws the plot frame, then the X or date-time ticks along its bottom edge, then the Y ticks
    ''' along its left edge, with each title in its own rectangle. Major ticks become full grid
    ''' lines when bGridLine is set and otherwise ticks twice as long as minor ones. No tick line is
    ''' drawn at an axis's Min or Max, where the frame already runs, but their labels still are when
    ''' they have text.
    ''' </summary>
    Public Sub DrawAxis(ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpPen As New System.Drawing.Pen(Color.Black, 1.0!)
      Dim tmpPen1 As New System.Drawing.Pen(Color.Black, 2.0!)
      Dim tmpGraphicsPen As Pen

      ' Both vertical sides of the frame use the Y-axis pen and both horizontal sides the X or
      ' date-time axis pen.
      tmpGraphicsPen = Me.AxisY.Pen
      tmpGraphics.DrawLine(tmpGraphicsPen, _
                           New PointF(Me.rectAxis.X, Me.rectAxis.Y), _
                           New PointF(Me.rectAxis.X, Me.rectAxis.Bottom))
      tmpGraphicsPen = Me.AxisY.Pen
      tmpGraphics.DrawLine(tmpGraphicsPen, _
                           New PointF(Me.rectAxis.Right, Me.rectAxis.Y), _
                           New PointF(Me.rectAxis.Right, Me.rectAxis.Bottom))

      If Me.ChartType = "XYChart" Then
        tmpGraphicsPen = Me.AxisX.Pen
      Else
        tmpGraphicsPen = Me.AxisDateTime.Pen
      End If
      tmpGraphics.DrawLine(tmpGraphicsPen, _
                           New PointF(Me.rectAxis.X, Me.rectAxis.Y), _
                           New PointF(Me.rectAxis.Right, Me.rectAxis.Y))
      tmpGraphics.DrawLine(tmpGraphicsPen, _
                           New PointF(Me.rectAxis.X, Me.rectAxis.Bottom), _
                           New PointF(Me.rectAxis.Right, Me.rectAxis.Bottom))

      Dim tmpTickLabel As String
      Dim tmpLongestTickLabelX As String
      Dim tmpExtTickLabel As String
      Dim tmpTickLabelSizeF As SizeF
      Dim tmpRect As Rectangle
      Dim tmpLongestTickLabelSizeF As New SizeF
      Dim tmpTickPen As System.Drawing.Pen
      Dim tmpTickInfo As TickInfo
      Dim tmpTickDateTimeInfo As TickDateTimeInfo
      Dim tmpTickInfo2 As TickInfo
      Dim tmpTickDateTimeInfo2 As TickDateTimeInfo
      Dim tmpPos As PointF
      Dim tmpPos2 As PointF
      Dim tmpPosDataMaxX As Double

      Dim tmpOffsetY As Double
      Dim tmpIsDrawTickLine As Boolean
      If Me.ChartType = "XYChart" Then
        If Not IsNothing(Me.rectTitleX) Then
          tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisX.Title.Text, _
                                                       Me.AxisX.Title.Font)
          tmpOffsetY = 0
          Me.AxisX.Title.DrawLabelInRectangle(tmpGraphics, _
                                              Me.rectTitleX, tmpOffsetY)
        End If
        tmpTickPen = New System.Drawing.Pen(Me.AxisX.Pen.Color, 1)
        ' aTickInfo must have been built by mkaTickInfo; each entry is read here and gets its
        ' label size and box written back.
        For Each tmpTickInfo In Me.AxisX.aTickInfo
          tmpPos = New PointF(Me.AxisX.GetPos("X", tmpTickInfo.Data), _
                              Me.rectAxis.Bottom)

          If tmpTickInfo.Data = Me.AxisX.Min Or tmpTickInfo.Data = Me.AxisX.Max Then
            tmpIsDrawTickLine = False
          Else
            tmpIsDrawTickLine = True
          End If
          If tmpTickInfo.IsMajorTick Then
            If Me.AxisX.bGridLine Then
              ' draw grid line
              tmpPos2 = New PointF(tmpPos.X, Me.rectAxis.Top)

              tmpGraphicsPen = Me.AxisX.GridPen
            Else
              ' Without a grid, XY ticks point down out of the frame, 2 × GapY for major and GapY
              ' for minor, while date-time ticks further on point up into it.
              tmpPos2 = New PointF(tmpPos.X, tmpPos.Y + Me.GapY * 2)
              tmpGraphicsPen = tmpTickPen
            End If
            If Len(tmpTickInfo.Text) > 0 Then

              ' e.g. Date, Time, or dDLLDataName?
              Me.AxisX.TickLabel.Text = tmpTickInfo.Text
              tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisX.TickLabel.Text, _
                                                      Me.AxisX.TickLabel.Font)
              ' Each label is centred under its tick: a 40-pixel-wide label at x 200 spans 180 to
              ' 220.
              tmpRect = New Rectangle(tmpPos.X - tmpTickLabelSizeF.Width / 2, _
                                    tmpPos.Y, _
                                    tmpTickLabelSizeF.Width, _
                                    tmpTickLabelSizeF.Height)
              tmpOffsetY = 0
              Me.AxisX.TickLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, tmpOffsetY)
              tmpTickInfo.TextSizeF = tmpTickLabelSizeF
              tmpTickInfo.rectText = tmpRect
            End If
          Else
            ' draw minor tick line
            tmpPos2 = New PointF(tmpPos.X, tmpPos.Y + Me.GapY)
            tmpGraphicsPen = tmpTickPen
          End If
          If tmpIsDrawTickLine Then
            tmpGraphics.DrawLine(tmpGraphicsPen, tmpPos, tmpPos2)
          End If

        Next
      Else
        If Not IsNothing(Me.rectTitleX) Then
          tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisDateTime.Title.Text, _
                                                       Me.AxisDateTime.Title.Font)
          tmpOffsetY = 0
          Me.AxisDateTime.Title.DrawLabelInRectangle(tmpGraphics, _
                                              Me.rectTitleX, tmpOffsetY)
        End If
        tmpTickPen = New Pen(Me.AxisDateTime.Pen.Color, 1)
        ' Tracks the right end of the Text labels, starting half a GapX past the frame; the unit
        ' name is drawn there after the loop.
        tmpPosDataMaxX = Me.rectAxis.Right + Me.GapX * 0.5
        For Each tmpTickDateTimeInfo In Me.AxisDateTime.aTickDateTimeInfo
          tmpPos = New PointF(Me.AxisDateTime.GetPos(tmpTickDateTimeInfo.Data), _
                                           Me.rectAxis.Bottom)
          If tmpTickDateTimeInfo.Data = Me.AxisDateTime.Min Or _
             tmpTickDateTimeInfo.Data = Me.AxisDateTime.Max Then
            tmpIsDrawTickLine = False
          Else
            tmpIsDrawTickLine = True
          End If
          If tmpTickDateTimeInfo.IsMajorTick Then
            If Me.AxisDateTime.bGridLine Then
              ' draw grid line
              tmpPos2 = New PointF(tmpPos.X, Me.rectAxis.Top)
              tmpGraphicsPen = Me.AxisDateTime.GridPen
            Else
              tmpPos2 = New PointF(tmpPos.X, tmpPos.Y - Me.GapY * 2)
              tmpGraphicsPen = tmpTickPen
            End If
          Else
            ' draw minor tick line
            tmpPos2 = New PointF(tmpPos.X, tmpPos.Y - Me.GapY)
            tmpGraphicsPen = tmpTickPen
          End If

          If tmpIsDrawTickLine Then
            tmpGraphics.DrawLine(tmpGraphicsPen, tmpPos, tmpPos2)
          End If

          If Len(tmpTickDateTimeInfo.Text) > 0 Then

            ' e.g. Date, Time, or dDLLDataName?
            Me.AxisDateTime.TickLabel.Text = tmpTickDateTimeInfo.Text
            tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisDateTime.TickLabel.Text, _
                                                    Me.AxisDateTime.TickLabel.Font)
            tmpRect = New Rectangle(tmpPos.X - tmpTickLabelSizeF.Width / 2, _
                                  tmpPos.Y, _
                                  tmpTickLabelSizeF.Width, _
                                  tmpTickLabelSizeF.Height)
            tmpOffsetY = 0
            Me.AxisDateTime.TickLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, tmpOffsetY)
            ' A label reaching past that end pushes it to the label's right edge plus a full GapX,
            ' so the unit name starts clear of the last Text label.
            If tmpRect.Right + Me.GapX * 0.5 > tmpPosDataMaxX Then
              tmpPosDataMaxX = tmpRect.Right + Me.GapX
            End If
            tmpTickDateTimeInfo.TextSizeF = tmpTickLabelSizeF
            tmpTickDateTimeInfo.rectText = tmpRect
          End If
          If Len(tmpTickDateTimeInfo.ExtText) > 0 Then
            Me.AxisDateTime.TickLabel.Text = tmpTickDateTimeInfo.ExtText
            tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisDateTime.TickLabel.Text, _
                                                    Me.AxisDateTime.TickLabel.Font)
            tmpRect = New Rectangle(tmpPos.X - tmpTickLabelSizeF.Width / 2, _
                                  tmpPos.Y + tmpOffsetY, _
                                  tmpTickLabelSizeF.Width, _
                                  tmpTickLabelSizeF.Height)
            tmpOffsetY = 0
            Me.AxisDateTime.TickLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, tmpOffsetY)
            tmpTickDateTimeInfo.ExtTextSizeF = tmpTickLabelSizeF
            tmpTickDateTimeInfo.rectExtText = tmpRect
          End If

        Next
        ' ------------------------------------
        ' Draw Right
        '
        Dim tmpLabelText As String
        ' The major unit name, for example "Hour", is printed as the axis unit, level with the top
        ' of the tick label band, moved there by a transform as DrawLegend moves its texts.
        tmpLabelText = Me.AxisDateTime.MajorTickDateTimeInterval.Unit
        tmpTickLabelSizeF = TextRenderer.MeasureText(tmpLabelText, _
                                      Me.AxisDateTime.TickLabel.Font)
        tmpRect = New Rectangle(tmpPosDataMaxX, _
                              Me.rectTickLabelX.Top, _
                              tmpTickLabelSizeF.Width, _
                              tmpTickLabelSizeF.Height)
        tmpGraphics.TranslateTransform(tmpRect.X, tmpRect.Y)
        tmpGraphics.DrawString(tmpLabelText, _
                               Me.AxisDateTime.TickLabel.Font, _
                               Me.AxisDateTime.TickLabel.Brush, _
                               0, _
                               0)
        tmpGraphics.TranslateTransform(-tmpRect.X, -tmpRect.Y)
        '
      End If


      If Not IsNothing(Me.rectTitleY) Then
        tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisY.Title.Text, _
                                                     Me.AxisY.Title.Font)
        tmpOffsetY = 0
        Me.AxisY.Title.DrawLabelInRectangle(tmpGraphics, _
                                            Me.rectTitleY, tmpOffsetY)
      End If
      '
      ' draw Y Axis tick
      '

      tmpTickPen = New Pen(Me.AxisY.Pen.Color, 1)
      For Each tmpTickInfo In Me.AxisY.aTickInfo
        ' Y labels are right-aligned against the frame's left edge and centred on their tick: a
        ' label 30 wide and 14 high at y 100 fills x from 30 left of the edge up to the edge and y
        ' from 93 to 107.
        tmpPos = New PointF(Me.rectAxis.Left, Me.AxisY.GetPos("Y", tmpTickInfo.Data))

        If tmpTickInfo.Data = Me.AxisY.Min Or tmpTickInfo.Data = Me.AxisY.Max Then
          tmpIsDrawTickLine = False
        Else
          tmpIsDrawTickLine = True
        End If
        If tmpTickInfo.IsMajorTick Then
          If Me.AxisY.bGridLine Then
            ' draw grid line
            tmpPos2 = New PointF(Me.rectAxis.Right, tmpPos.Y)
            tmpGraphicsPen = Me.AxisY.GridPen
          Else
            ' Without a grid, Y ticks point right into the frame, 2 × GapX for major and GapX for
            ' minor.
            tmpPos2 = New PointF(tmpPos.X + Me.GapX * 2, tmpPos.Y)
            tmpGraphicsPen = tmpTickPen
          End If
          If Len(tmpTickInfo.Text) > 0 Then
            Me.AxisY.TickLabel.Text = tmpTickInfo.Text
            tmpTickLabelSizeF = TextRenderer.MeasureText(Me.AxisY.TickLabel.Text, _
                                                          Me.AxisY.TickLabel.Font)
            tmpRect = New Rectangle(tmpPos.X - tmpTickLabelSizeF.Width, _
                                  tmpPos.Y - tmpTickLabelSizeF.Height / 2, _
                                  tmpTickLabelSizeF.Width, _
                                  tmpTickLabelSizeF.Height)
            tmpOffsetY = 0
            Me.AxisY.TickLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, tmpOffsetY)
            tmpTickInfo.TextSizeF = tmpTickLabelSizeF
            tmpTickInfo.rectText = tmpRect
          End If
        Else
          ' draw minor tick line
          tmpPos2 = New PointF(tmpPos.X + Me.GapX, tmpPos.Y)
          tmpGraphicsPen = tmpTickPen
        End If
        If tmpIsDrawTickLine Then
          tmpGraphics.DrawLine(tmpGraphicsPen, tmpPos, tmpPos2)
        End If

      Next


    End Sub
    ''' <summary>
    ''' Plots each row of CurChartDataView that has both an X and a Y value as a symbol at
    ''' GetXYPointF, in view order, and joins it to the previous plotted point when bLine is set.
    ''' Rows with a null X or Y are skipped without breaking the line, so the next segment spans the
    ''' gap.
    ''' </summary>
    Public Sub DrawXYDataSeries(ByVal tmpGraphics As System.Drawing.Graphics, _
                                ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpCount As Integer
      Dim tmpDrawLine, tmpHasData As Boolean
      Dim tmpPos As PointF
      Dim tmpPos0 As PointF
      Dim tmpSize As New SizeF
      Dim tmpSize1 As New SizeF
      Dim tmpRect As Rectangle
      Dim tmpRowView As DataRowView
      Dim tmpX, tmpY As Double
      Dim tmpDateTime As Date
      Dim tmpIsDateTimeCheckPrev As Boolean
      Dim tmpDate As Date
      Dim tmpHasKeyDateTime As Boolean
      Dim tmpDrawDataSymbol As New DrawUtil
      ' An empty view draws nothing.
      If Me.CurChartDataView.Count = 0 Then Exit Sub

      Me.XYDataSeriesDef.aDataPointInfo = Nothing
      Dim tmpFieldNameX, tmpFieldNameY As String
      tmpFieldNameX = Me.XYDataSeriesDef.XDataColumnName
      tmpFieldNameY = Me.XYDataSeriesDef.YDataColumnName
      tmpPos0 = New PointF
      tmpIsDateTimeCheckPrev = False
      tmpDate = Nothing
      tmpHasKeyDateTime = False
      For tmpCount = 0 To Me.CurChartDataView.Count - 1
        tmpRowView = Me.CurChartDataView.Item(tmpCount)
        If tmpKeyDateTimeFieldName.Length > 0 Then
          ' The key time is read for every row, skipped ones included, whenever a key field is
          ' named.
          tmpDateTime = tmpRowView.Item(tmpKeyDateTimeFieldName)
        End If
        If IsDBNull(tmpRowView.Item(tmpFieldNameX)) Or _
           IsDBNull(tmpRowView.Item(tmpFieldNameY)) Then
          Continue For
        End If
        tmpX = tmpRowView.Item(tmpFieldNameX)
        tmpY = tmpRowView.Item(tmpFieldNameY)
        tmpPos = Me.GetXYPointF(tmpX, tmpY)

        tmpDrawLine = False
        ' A segment needs bLine and an earlier drawn point. When a key time field exists and
        ' DateTimeIntervalForContinuousData.Value is above 0, a time gap longer than Value breaks
        ' the line.
        If Me.XYDataSeriesDef.bLine And tmpIsDateTimeCheckPrev Then
          ' continue check next condition
          If tmpKeyDateTimeFieldName.Length > 0 And _
             Me.DateTimeIntervalForContinuousData.Value > 0 And _
             tmpHasKeyDateTime Then
            ' need date condition check
            If tmpDateTime > Me.DateTimeIntervalForContinuousData.AddToDateTime(tmpDate) Then
              tmpDrawLine = False
            Else
              tmpDrawLine = True
            End If
          Else
            ' no date condition check needed
            tmpDrawLine = True
          End If

        End If
        If tmpDrawLine Then
          tmpGraphics.DrawLine(Me.XYDataSeriesDef.LinePen, tmpPos0, tmpPos)
        End If

        tmpDrawDataSymbol.DrawDataSymbol(tmpGraphics, _
                                         tmpPos, _
                                         Me.XYDataSeriesDef.Symbol, _
                                         tmpRect)
        ' Only plotted rows update the previous point and time, so the time gap is measured from
        ' the last drawn point. Example: with Value 10 and Unit "Minute", a point at 10:25 after
        ' one at 10:10 falls later than 10:20 and starts a new segment.
        tmpPos0 = New PointF(tmpPos.X, tmpPos.Y)
        tmpIsDateTimeCheckPrev = True
        If tmpKeyDateTimeFieldName.Length > 0 Then
          tmpDate = tmpDateTime
          tmpHasKeyDateTime = True
        End If
      Next

    End Sub

    ''' <summary>
    ''' Fits a least-squares line y = slope × x + intercept to the rows holding both values and
    ''' draws it in brown across the X axis range, clipped to the Y range, with its equation written
    ''' at the left end. The first pass finds the means of X and Y, the second sums the products of
    ''' deviations Sxy and Sxx, and slope = Sxy / Sxx.
    ''' </summary>
    Public Sub DrawXYRegressionLine(ByVal tmpGraphics As System.Drawing.Graphics, _
                                    ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpIntercept As Double
      Dim tmpSlope As Double
      Dim tmpRegCount As Integer
      Dim tmpRowView As System.Data.DataRowView
      Dim tmpDrawFont As Font
      Dim tmpPen0 As New System.Drawing.Pen(Color.Brown, 1)
      If Me.CurChartDataView.Count < 0 Then Exit Sub
      Dim tmpCount As Integer
      Dim tmpPos0 As PointF
      Dim tmpPos1 As PointF
      Dim tmpResult As Object
      Dim tmpStr As String
      Dim tmpSxy As Double
      Dim tmpSxx As Double
      Dim tmpYDiff As Double
      Dim tmpXDiff As Double

      Dim tmpYValue As Double
      Dim tmpXValue As Double
      Dim tmpSumX As Double = 0
      Dim tmpAvgX As Double
      Dim tmpSumY As Double = 0
      Dim tmpAvgY As Double
      Dim tmpFieldNameX, tmpFieldNameY As String
      Dim tmpXMax, tmpYMax As Double
      Dim tmpXMin, tmpYMin As Double
      tmpFieldNameX = Me.XYDataSeriesDef.XDataColumnName
      tmpFieldNameY = Me.XYDataSeriesDef.YDataColumnName

      '
      ' Pass1
      '
      tmpSumX = 0
      tmpSumY = 0
      For tmpCount = 0 To Me.CurChartDataView.Count - 1
        tmpRowView = Me.CurChartDataView.Item(tmpCount)
        If IsDBNull(tmpRowView.Item(tmpFieldNameX)) Or _
           IsDBNull(tmpRowView.Item(tmpFieldNameY)) Then
          Continue For
        End If
        tmpXValue = tmpRowView.Item(tmpFieldNameX)
        tmpYValue = tmpRowView.Item(tmpFieldNameY)
        tmpRegCount = tmpRegCount + 1
        tmpSumX = tmpSumX + tmpXValue
        tmpSumY = tmpSumY + tmpYValue
      Next
      ' Fewer than two usable points give no line.
      If tmpRegCount < 2 Then Exit Sub
      tmpAvgX = tmpSumX / tmpRegCount
      tmpAvgY = tmpSumY / tmpRegCount


      '
      ' Pass2
      '
      tmpSxx = 0
      tmpSxy = 0
      For tmpCount = 0 To Me.CurChartDataView.Count - 1
        tmpRowView = Me.CurChartDataView.Item(tmpCount)
        If IsDBNull(tmpRowView.Item(tmpFieldNameX)) Or _
           IsDBNull(tmpRowView.Item(tmpFieldNameY)) Then
          Continue For
        End If
        tmpXValue = tmpRowView.Item(tmpFieldNameX)
        tmpYValue = tmpRowView.Item(tmpFieldNameY)
        tmpXDiff = tmpXValue - tmpAvgX
        tmpYDiff = tmpYValue - tmpAvgY
        tmpSxy = tmpSxy + tmpXDiff * tmpYDiff
        tmpSxx = tmpSxx + tmpXDiff * tmpXDiff
      Next
      ' When every X value is the same, Sxx is 0 and the slope has no value, so nothing is drawn.
      If tmpSxx = 0 Then
        Exit Sub
      Else
        tmpSlope = tmpSxy / tmpSxx
      End If


      ' Example: points (0,1), (1,3) and (2,5) have means (1,3), Sxy 4 and Sxx 2, so slope 2 and
      ' intercept 1.
      tmpIntercept = tmpAvgY - tmpSlope * tmpAvgX
      ' Each end starts at an X axis limit; if the line leaves the Y range there, the end is moved
      ' along the line to where it meets Y Min or Y Max. With AxisX 0 to 2 and AxisY 0 to 4, the
      ' example's right end at y 5 is moved to y 4 at x 1.5.
      tmpXMin = Me.AxisX.Min
      tmpYMin = tmpSlope * tmpXMin + tmpIntercept
      If tmpYMin < Me.AxisY.Min Then
        tmpYMin = Me.AxisY.Min
        tmpXMin = (tmpYMin - tmpIntercept) / tmpSlope
      ElseIf tmpYMin > Me.AxisY.Max Then
        tmpYMin = Me.AxisY.Max
        tmpXMin = (tmpYMin - tmpIntercept) / tmpSlope
      End If
      tmpPos0 = Me.GetXYPointF(tmpXMin, tmpYMin)

      tmpXMax = Me.AxisX.Max
      tmpYMax = tmpSlope * tmpXMax + tmpIntercept
      If tmpYMax < Me.AxisY.Min Then
        tmpYMax = Me.AxisY.Min
        tmpXMax = (tmpYMax - tmpIntercept) / tmpSlope
      ElseIf tmpYMax > Me.AxisY.Max Then
        tmpYMax = Me.AxisY.Max
        tmpXMax = (tmpYMax - tmpIntercept) / tmpSlope
      End If
      tmpPos1 = Me.GetXYPointF(tmpXMax, tmpYMax)
      tmpGraphics.DrawLine(tmpPen0, tmpPos0, tmpPos1)

      ' Values up to 1 in size get two significant decimals and larger ones the "F" format: slope
      ' 2 and intercept 1 print as "y=2.00x+ 1.0" where the culture uses two decimal digits.
      tmpStr = "y=" & Format(tmpSlope, Me.GetFormatStyleCodeByEffectiveDecimalPlaces(tmpSlope, 2)) & _
               "x+ " & Format(tmpIntercept, Me.GetFormatStyleCodeByEffectiveDecimalPlaces(tmpIntercept, 2))
      tmpDrawFont = Me.AxisX.Title.Font
      ' The equation is anchored at the left end of the line in the X-axis title font.
      tmpGraphics.DrawString(tmpStr, tmpDrawFont, System.Drawing.Brushes.Brown, tmpPos0.X, tmpPos0.Y)

    End Sub

    ''' <summary>
    ''' Draws the legend in rectLegend: an optional border, an optional caption band with a rule
    ''' under it, then one row per entry of aDataSeriesDef, disabled ones included, each with a line
    ''' and symbol sample and the legend text. VShift is the running top of the next row.
    ''' </summary>
    Public Sub DrawLegend(ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpCount As Integer
      Dim tmpRect1, tmpRect2, tmpRectX As Rectangle
      Dim tmpPt, tmpPt1, tmpPt2 As PointF
      Dim tmpSize As SizeF
      Dim tmptext As String
      Dim tmpDrawDataSymbol As New DrawUtil
      Dim tmpDataSeriesDef As DataSeriesDef
      Dim tmpDouble As Double

      If IsNothing(Me.Legend) Then
        Exit Sub
      End If
      If Not Me.Legend.bShow Then
        Exit Sub
      End If
      Dim VShift As Double

      VShift = Me.rectLegend.Top
      With Me.Legend

        If .bBorder Then
          tmpGraphics.DrawRectangle(.BorderPen, Me.rectLegend)
        End If
        If Len(.Caption.Text) > 0 Then
          tmptext = .Caption.Text
          tmpSize = TextRenderer.MeasureText(tmptext, .Caption.Font)
          tmpRectX = New Rectangle(Me.rectLegend.Left, _
                                   Me.rectLegend.Top, _
                                   Me.rectLegend.Width, _
                                   tmpSize.Height + Me.GapY * 2)
          tmpDouble = Me.GapY
          .Caption.DrawLabelInRectangle(tmpGraphics, tmpRectX, _
                                        tmpDouble)
          tmpGraphics.DrawLine(.BorderPen, _
                               tmpRectX.Left, tmpRectX.Bottom, _
                               tmpRectX.Right, tmpRectX.Bottom)
          VShift = VShift + tmpRectX.Height
        End If
        For tmpCount = 0 To Me.aDataSeriesDef.Length - 1
          tmpDataSeriesDef = Me.aDataSeriesDef(tmpCount)
          tmptext = tmpDataSeriesDef.LegendText
          tmpSize = TextRenderer.MeasureText(tmptext, .Font)

          ' Each row begins GapY below the previous one and is as tall as its text: with GapY 4
          ' and 14-pixel text, rows start 18 pixels apart.
          VShift = VShift + Me.GapY

          ' The sample area is IconWidth × GapX wide at the left of the row; the line runs across
          ' its middle and the symbol sits at its centre.
          tmpRect1 = New Rectangle(Me.rectLegend.Left + Me.GapX, _
                                    VShift, _
                                    .IconWidth * Me.GapX, _
                                    tmpSize.Height)

          tmpRect2 = New Rectangle(tmpRect1.Right + Me.GapX, _
                                    tmpRect1.Top, tmpSize.Width, _
                                    Me.rectLegend.Height)
          tmpPt = New PointF(tmpRect1.Left + tmpRect1.Width / 2, _
                             tmpRect1.Top + tmpRect1.Height / 2)
          tmpPt1 = New PointF(tmpRect1.Left, tmpPt.Y)
          tmpPt2 = New PointF(tmpRect1.Right, tmpPt.Y)
          If tmpDataSeriesDef.bLine Then
            tmpGraphics.DrawLine(tmpDataSeriesDef.LinePen, tmpPt1, tmpPt2)
          End If
          tmpDrawDataSymbol.DrawDataSymbol(tmpGraphics, _
                                           tmpPt, _
                                           tmpDataSeriesDef.Symbol, _
                                           tmpRectX)
          ' A transform moves the text: Mono's printer graphics takes a string's own x and y as points.
          tmpGraphics.TranslateTransform(tmpRect2.X, tmpRect2.Y)
          tmpGraphics.DrawString(tmptext, _
                                .Font, _
                                .Brush, 0, 0)
          tmpGraphics.TranslateTransform(-tmpRect2.X, -tmpRect2.Y)

          VShift = VShift + tmpSize.Height
        Next
      End With
    End Sub

    ''' <summary>
    ''' Shows the value of every series at the cursor row held in CursorDataRowView. Pass 1 reads
    ''' each value and its point, pass 1A orders the series by value, pass 2 places label boxes from
    ''' the lowest value up, and pass 3 draws them. A labelled series whose cell is not numeric is
    ''' listed as text from the top left instead.
    ''' </summary>
    Public Sub DrawCursorDataLabel(ByVal tmpGraphics As System.Drawing.Graphics, _
                                   ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpCount As Integer
      Dim tmpDateTime As Date
      Dim tmpHasData As Boolean
      Dim tmpData As Double
      Dim tmpDataLabelInfo As CursorDataLabelInfo
      Dim tmpPointF As New PointF
      Dim tmpDataText As String
      Dim tmpRectangleF As RectangleF
      Dim tmpRect As Rectangle
      Dim tmpSize As New SizeF
      ' Nothing is drawn while the cursor is hidden or no row has been assigned.
      If Not Me.Cursor.bShowCursor Then
        Exit Sub
      End If
      If IsNothing(Me.Cursor.CursorDataRowView) Then
        Exit Sub
      End If
      Dim tmpPos As PointF

      Dim tmpDataSeriesDef As DataSeriesDef
      Dim tmpColumnName As String

      ' The row's key time gives the x position shared by every label.
      tmpDateTime = Me.Cursor.CursorDataRowView.Item(tmpKeyDateTimeFieldName)
      '
      ' Pass 1:
      '
      Me.Cursor.aDataLabelInfo = Nothing
      ' aDataLabelInfo is rebuilt with one entry per series on every call.
      ReDim Me.Cursor.aDataLabelInfo(Me.aDataSeriesDef.Length - 1)
      For tmpCount = 0 To Me.aDataSeriesDef.Length - 1
        tmpData = 0
        tmpDataText = Space(0)
        tmpPos = New PointF
        tmpRectangleF = Nothing
        tmpDataSeriesDef = Me.aDataSeriesDef(tmpCount)
        Dim tmpFormatCodeForValueOfDataRowView As String
        tmpFormatCodeForValueOfDataRowView = Space(0)
        ' Format priority: the series' FormatStyle, then its DataLabel's, else an empty code for
        ' the general number format.
        If Len(tmpDataSeriesDef.FormatStyle) > 0 Then
          tmpFormatCodeForValueOfDataRowView = tmpDataSeriesDef.FormatStyle
        ElseIf Len(tmpDataSeriesDef.DataLabel.FormatStyle) > 0 Then
          tmpFormatCodeForValueOfDataRowView = tmpDataSeriesDef.DataLabel.FormatStyle
        End If
        tmpHasData = ReadDoubleValueInDataRowView(Me.Cursor.CursorDataRowView, _
                                                  tmpDataSeriesDef.DataColumnName, _
                                                  tmpFormatCodeForValueOfDataRowView, _
                                                  tmpData, tmpDataText)
        Me.Cursor.aDataLabelInfo(tmpCount) = New CursorDataLabelInfo
        With Me.Cursor.aDataLabelInfo(tmpCount)
          .IndexOfaDataSeriesDef = tmpCount
          .bHasData = tmpHasData
          .Data = tmpData
          .Text = tmpDataText
          If tmpHasData Then
            .PointF = Me.GetPointF(tmpDateTime, tmpData)
          Else
            ' A non-numeric cell gets the empty point; its Data stays 0, which is the value it is
            ' ordered by below.
            .PointF = Nothing
          End If
        End With
      Next
      ' -------------------------------
      ' Pass 1A
      ' sort data manually.
      Dim tmpDataIndex() As Integer = Nothing
      Dim tmpIndex1, tmpIndex2 As Integer
      Dim tmpInteger As Integer
      ReDim tmpDataIndex(Me.aDataSeriesDef.Length - 1)
      For tmpCount = 0 To Me.aDataSeriesDef.Length - 1
        tmpDataIndex(tmpCount) = tmpCount
      Next
      ' Exchange sort of the index list by Data, ascending: values 5, 2 and 8 give the order 1, 0,
      ' 2.
      For tmpIndex1 = 0 To Me.aDataSeriesDef.Length - 1
        For tmpIndex2 = tmpIndex1 + 1 To Me.aDataSeriesDef.Length - 1
          If Me.Cursor.aDataLabelInfo(tmpDataIndex(tmpIndex1)).Data > Me.Cursor.aDataLabelInfo(tmpDataIndex(tmpIndex2)).Data Then
            tmpInteger = tmpDataIndex(tmpIndex1)
            tmpDataIndex(tmpIndex1) = tmpDataIndex(tmpIndex2)
            tmpDataIndex(tmpIndex2) = tmpInteger
          End If
        Next
      Next

      ' -------------------------------
      ' Pass 2: Adjust the position of DataLabel to reduce the overlap
      '
      Dim tmpDrawDataLabelPrev As Boolean
      Dim tmpRectangleFPrev As RectangleF
      Dim tmpGap As Double


      tmpDrawDataLabelPrev = False
      For tmpCount = 0 To Me.aDataSeriesDef.Length - 1
        tmpDataLabelInfo = Me.Cursor.aDataLabelInfo(tmpDataIndex(tmpCount))
        With tmpDataLabelInfo
          If Me.aDataSeriesDef(tmpDataIndex(tmpCount)).bDataLabel AndAlso _
             .bHasData Then
            ' There are conditions allowed to draw Data Label:
            '   1. Legend is checked (tmpDataSeriesDef.bDataLabel = True)
            '   2. Value is valid (tmpHasData = True)
            Me.Cursor.DataLabel = Me.aDataSeriesDef(tmpDataIndex(tmpCount)).DataLabel.CopyTo
            Me.Cursor.DataLabel.Text = tmpDataLabelInfo.Text
            tmpSize = Me.Cursor.DataLabel.MeasureTextSizeF(tmpGraphics)
            ' The gap is a quarter of the text height, so the box starts one text height right of
            ' the point and its bottom sits one text height above it. Example with 16-pixel text
            ' and a point at (100, 200): the box begins at x 116 and spans y 168 to 184.
            tmpGap = tmpSize.Height / 4
            tmpRectangleF = New RectangleF(.PointF.X + tmpGap * 4, _
                                           .PointF.Y - tmpGap * 4 - tmpSize.Height, _
                                           tmpSize.Width, tmpSize.Height)
            If tmpDrawDataLabelPrev Then
              ' When less than half a text height separates this box from the one placed before
              ' it, this box is moved to sit half a text height above that one: a previous top of
              ' 175 against a bottom of 184 gives y = 175 − 8 − 16 = 151. Only labelled series
              ' with data take part.
              If tmpRectangleFPrev.Top - tmpRectangleF.Bottom < tmpGap * 2 Then
                tmpRectangleF.Y = tmpRectangleFPrev.Top - tmpGap * 2 - tmpSize.Height
              End If
            End If
            .RectangleF = tmpRectangleF
            tmpDrawDataLabelPrev = True
            tmpRectangleFPrev = tmpRectangleF

          End If
        End With

      Next
      '
      ' Pass 3: Draw Data Label
      '
      Dim tmpPos0 As PointF
      Dim tmpY As Double
      Dim tmpHasDataX As Boolean
      '
      Dim tmpStringFormat As New StringFormat
      tmpY = 0.0#

      ' Draws in series order. A labelled series with a value gets a light yellow box, a black
      ' border, a leader line from its point to the box's lower left corner, and its text. A
      ' labelled series without one is written as "column: text" in a box stacked down from the
      ' top left corner, tmpY growing by each box's height.
      For tmpCount = 0 To Me.Cursor.aDataLabelInfo.Length - 1
        tmpDataLabelInfo = Me.Cursor.aDataLabelInfo(tmpDataIndex(tmpCount))
        With Me.Cursor.aDataLabelInfo(tmpCount)
          tmpHasDataX = .bHasData
          tmpDataText = .Text
          tmpRectangleF = .RectangleF
          tmpPos0 = .PointF
        End With
        If Me.aDataSeriesDef(tmpCount).bDataLabel Then
          ' Draw DataLabel
          Me.Cursor.DataLabel = Me.aDataSeriesDef(tmpCount).DataLabel.CopyTo
          If tmpHasDataX Then

            tmpGraphics.FillRectangle(Brushes.LightYellow, tmpRectangleF)

            tmpRect = New Rectangle(tmpRectangleF.X, tmpRectangleF.Y, tmpRectangleF.Width, tmpRectangleF.Height)
            tmpGraphics.DrawRectangle(Pens.Black, tmpRect)

            tmpGraphics.DrawLine(Pens.Black, tmpPos0, New PointF(tmpRectangleF.X, tmpRectangleF.Bottom))
            Me.Cursor.DataLabel.Text = tmpDataText
            Me.Cursor.DataLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, 0.0#)
          Else
            ' The text here is the cell's raw string, or its type name in brackets, such as
            ' "(DBNull)" for an empty cell.
            Me.Cursor.DataLabel.Text = Me.aDataSeriesDef(tmpCount).DataColumnName & ": " & tmpDataText
            tmpSize = Me.Cursor.DataLabel.MeasureTextSizeF(tmpGraphics)
            tmpRect = New Rectangle(0, tmpY, tmpSize.Width, tmpSize.Height)
            tmpGraphics.FillRectangle(Brushes.LightYellow, tmpRect)
            tmpGraphics.DrawRectangle(Pens.Black, tmpRect)
            Me.Cursor.DataLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, 0.0#)
            tmpY = tmpY + tmpSize.Height
          End If

        End If
      Next

    End Sub

    ''' <summary>
    ''' Draws one box for the XY row at CursorPosition: the date and time when a key field is named,
    ''' then each axis title with its value. When both values are numeric the box sits a quarter
    ''' text height right of and above the point, joined to it by a leader line; otherwise it is
    ''' drawn at the top left corner.
    ''' </summary>
    Public Sub DrawCursorXYDataLabel(ByVal tmpGraphics As System.Drawing.Graphics, _
                                     ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpHasXData As Boolean
      Dim tmpHasYData As Boolean
      Dim tmpData As Double
      Dim tmpDataLabelInfo As CursorDataLabelInfo
      Dim tmpPos As New PointF
      Dim tmpDataText As String
      Dim tmpRectangleF As RectangleF
      Dim tmpRect As Rectangle
      Dim tmpSize As New SizeF
      If Not Me.Cursor.bShowCursor Then
        Exit Sub
      End If
      ' A position outside CurChartDataView clears CursorDataRowView, so DrawCursorDataLabel also
      ' finds no row, and nothing is drawn.
      If Me.Cursor.CursorPosition < 0 Or _
         Me.Cursor.CursorPosition >= Me.CurChartDataView.Count Then
        Me.Cursor.CursorDataRowView = Nothing
        Exit Sub
      End If
      Me.Cursor.CursorDataRowView = Me.CurChartDataView.Item(Me.Cursor.CursorPosition)
      Dim tmpDataSeriesDef As DataSeriesDef
      Dim tmpColumnName As String
      Dim tmpDate As Date
      Dim tmpText As String
      tmpText = Space(0)
      If tmpKeyDateTimeFieldName.Length > 0 Then
        tmpDate = Me.Cursor.CursorDataRowView.Item(tmpKeyDateTimeFieldName)
        tmpText = tmpText & "Date:" & Format(tmpDate, "yyyy/MM/dd")
        tmpText = tmpText & vbCrLf & "Time:" & Format(tmpDate, "HH:mm:ss")
      End If
      Dim tmpXValueText As String
      Dim tmpXValue As Double
      Dim tmpYValueText As String
      Dim tmpYValue As Double
      tmpXValue = 0
      tmpXValueText = Space(0)
      tmpHasXData = ReadDoubleValueInDataRowView(Me.Cursor.CursorDataRowView, _
                                                 Me.XYDataSeriesDef.XDataColumnName, _
                                                 Me.XYDataSeriesDef.FormatStyleX, _
                                                 tmpXValue, _
                                                 tmpXValueText)
      tmpYValue = 0
      tmpYValueText = Space(0)
      tmpHasYData = ReadDoubleValueInDataRowView(Me.Cursor.CursorDataRowView, _
                                                 Me.XYDataSeriesDef.YDataColumnName, _
                                                 Me.XYDataSeriesDef.FormatStyleY, _
                                                 tmpYValue, _
                                                 tmpYValueText)

      tmpText = tmpText & vbCrLf & Me.AxisX.Title.Text & ":" & tmpXValueText
      tmpText = tmpText & vbCrLf & Me.AxisY.Title.Text & ":" & tmpYValueText
      If tmpHasXData And tmpHasYData Then
        tmpPos = Me.GetXYPointF(tmpXValue, tmpYValue)
      Else
        tmpPos = New PointF(0, 0)
      End If
      Me.Cursor.DataLabel.Text = tmpText
      tmpSize = Me.Cursor.DataLabel.MeasureTextSizeF(tmpGraphics)
      Dim tmpGap As Double
      tmpGap = tmpSize.Height / 4
      If tmpHasXData And tmpHasYData Then
        tmpRectangleF = New RectangleF(tmpPos.X + tmpGap, _
                                       tmpPos.Y - tmpGap - tmpSize.Height, _
                                       tmpSize.Width, tmpSize.Height)
      Else
        tmpRectangleF = New RectangleF(tmpPos.X, tmpPos.Y, tmpSize.Width, tmpSize.Height)
      End If
      tmpGraphics.FillRectangle(Brushes.LightYellow, tmpRectangleF)
      tmpRect = New Rectangle(tmpRectangleF.X, tmpRectangleF.Y, tmpRectangleF.Width, tmpRectangleF.Height)
      tmpGraphics.DrawRectangle(Pens.Black, tmpRect)
      If tmpHasXData And tmpHasYData Then
        tmpGraphics.DrawLine(Pens.Black, tmpPos, New PointF(tmpRectangleF.X, tmpRectangleF.Bottom))
      End If

      Me.Cursor.DataLabel.Text = tmpText
      Me.Cursor.DataLabel.DrawLabelInRectangle(tmpGraphics, tmpRect, 0.0#)

    End Sub

    ''' <summary>
    ''' Maps a time and a value to a pixel point through the date-time and Y axes; GetXYPointF does
    ''' the same through the X and Y axes.
    ''' </summary>
    Public Function GetPointF(ByVal tmpDateTime As DateTime, _
                              ByVal tmpData As Double) As PointF
      Dim tmpPosX As Double
      Dim tmpPosY As Double
      tmpPosX = Me.AxisDateTime.GetPos(tmpDateTime)
      tmpPosY = Me.AxisY.GetPos("Y", tmpData)
      GetPointF = New PointF(tmpPosX, tmpPosY)
    End Function
    Public Function GetXYPointF(ByVal tmpXData As Double, _
                                ByVal tmpYData As Double) As PointF
      Dim tmpPosX As Double
      Dim tmpPosY As Double
      tmpPosX = Me.AxisX.GetPos("X", tmpXData)
      tmpPosY = Me.AxisY.GetPos("Y", tmpYData)
      GetXYPointF = New PointF(tmpPosX, tmpPosY)

    End Function

    ''' <summary>
    ''' Hands the lookup to the XY or the date-time version according to ChartType.
    ''' </summary>
    Public Function GetIndexOfDataNearToMousePosition(ByVal tmpKeyDateTimeFieldName As String, _
                                                      ByVal tmpMousePositionInClient As Point) _
                                                         As Integer
      Select Case Me.ChartType
        Case "XYChart"
          GetIndexOfDataNearToMousePosition = _
            Me.GetIndexOfDataNearToMousePositionOnXYChart(tmpKeyDateTimeFieldName, _
                                                         tmpMousePositionInClient)
        Case "DateTimeChart"
          GetIndexOfDataNearToMousePosition = _
            GetIndexOfDataNearToMousePositionOnDateTimeChart(tmpKeyDateTimeFieldName, _
                                                             tmpMousePositionInClient)
      End Select

    End Function

    Public Function GetIndexOfDataNearToMousePositionOnDateTimeChart(ByVal tmpKeyDateTimeFieldName As String, _
                                                             ByVal tmpMousePositionInClient As Point) _
                                                                 As Integer
      '
      ' Input argument:
      '   tmpMousePositionInClient (X, Y): The position of mouse (unit in pixel) at time of user click.
      ' Output:
      '   The index in the dataview of the data nearest to the mouse, or -1.
      ' Method:
      '   1. Use tmpMousePositionInClient.X to find the nearest index (tmpIndex) of data in the dataview
      '   2. Checking the conditon of index data, the check order is according to the aDataSeriesDef order.
      If Me.CurChartDataView.Count = 0 Then
        GetIndexOfDataNearToMousePositionOnDateTimeChart = -1
        Exit Function
      End If
      '
      ' if mouse on chart area.
      '
      If tmpMousePositionInClient.X < Me.rectAxis.Left Or _
         tmpMousePositionInClient.X > Me.rectAxis.Right Or _
         tmpMousePositionInClient.Y < Me.rectAxis.Top Or _
         tmpMousePositionInClient.Y > Me.rectAxis.Bottom Then
        GetIndexOfDataNearToMousePositionOnDateTimeChart = -1
        Exit Function
      End If


      Dim tmpDistanceXMin As Double
      Dim tmpDistanceX As Double
      Dim tmpIndexX As Integer
      tmpDistanceXMin = -1.0#
      tmpIndexX = -1
      Dim tmpCount As Integer
      Dim tmpRowView As DataRowView
      Dim tmpDateTime As DateTime
      Dim tmpPosX As Double
      ' The scan expects the view in ascending time order: it stops at the first row at or right
      ' of the mouse, so the nearest row is that one or one before it.
      For tmpCount = 0 To Me.CurChartDataView.Count - 1
        tmpRowView = Me.CurChartDataView.Item(tmpCount)

        ' Method:
        '   1. Use tmpMousePositionInClient.X to find the nearest index (tmpIndex) of data in the dataview

        tmpDateTime = tmpRowView.Item(tmpKeyDateTimeFieldName)
        tmpPosX = Me.AxisDateTime.GetPos(tmpDateTime)

        tmpDistanceX = tmpMousePositionInClient.X - tmpPosX
        If tmpIndexX = -1 Or _
           Math.Abs(tmpDistanceX) < tmpDistanceXMin Then
          tmpDistanceXMin = Math.Abs(tmpDistanceX)
          tmpIndexX = tmpCount
        End If
        If tmpDistanceX <= 0 Then
          ' Out of range, no need to check.
          Exit For
        End If

      Next
      If tmpIndexX = -1 Then
        ' Not found value
        GetIndexOfDataNearToMousePositionOnDateTimeChart = -1
      Else
        ' The nearest row must lie within 1 percent of the frame width in x, 6 pixels for a
        ' 600-pixel frame.
        If tmpDistanceXMin > Me.rectAxis.Width * 0.01 Then
          ' Means either cursor is out of axis band, or no data nearby cursor in x direction.
          GetIndexOfDataNearToMousePositionOnDateTimeChart = -1
          Exit Function

        End If

        ' Next: checking for YData
        tmpRowView = Me.CurChartDataView.Item(tmpIndexX)

        '   2. Checking the conditon of index data, the check order is according to the aDataSeriesDef order.
        Dim tmpDataSeriesDef As DataSeriesDef
        Dim tmpColumnName As String
        Dim tmpHasData As Boolean
        Dim tmpData As Double
        Dim tmpPosY As Double
        Dim tmpDistanceY As Double
        Dim tmpIndexY As Integer
        Dim tmpDistanceYMin As Double
        Dim tmpDataText As String
        tmpDistanceYMin = 0
        tmpIndexY = -1
        ' Among the series with a numeric value in that row, the one whose point lies closest to
        ' the mouse in y is found.
        For tmpCount = 0 To Me.aDataSeriesDef.Length - 1
          tmpDataSeriesDef = Me.aDataSeriesDef(tmpCount)
          tmpColumnName = tmpDataSeriesDef.DataColumnName
          '
          ' Find_Format_Code_for_Cursor_Y_Data:
          '
          Dim tmpFormatCodeForValueOfDataRowView As String
          tmpFormatCodeForValueOfDataRowView = Space(0)
          If Len(tmpDataSeriesDef.FormatStyle) > 0 Then
            tmpFormatCodeForValueOfDataRowView = tmpDataSeriesDef.FormatStyle
          ElseIf Len(tmpDataSeriesDef.DataLabel.FormatStyle) > 0 Then
            tmpFormatCodeForValueOfDataRowView = tmpDataSeriesDef.DataLabel.FormatStyle
          End If
          tmpDataText = Space(0)
          tmpHasData = ReadDoubleValueInDataRowView(tmpRowView, tmpColumnName, _
                                                    tmpFormatCodeForValueOfDataRowView, _
                                                    tmpData, tmpDataText)

          If tmpHasData Then
            tmpPosY = Me.AxisY.GetPos("Y", tmpData)
            tmpDistanceY = tmpMousePositionInClient.Y - tmpPosY
            If tmpIndexY = -1 Or _
              Math.Abs(tmpDistanceY) < tmpDistanceYMin Then
              tmpDistanceYMin = Math.Abs(tmpDistanceY)
              tmpIndexY = tmpCount
            End If
          End If
        Next
        ' The click is accepted when that series lies within 2 percent of the frame height, 8
        ' pixels for a 400-pixel frame, or when the mouse is that close to the bottom edge, which
        ' lets a click along the time axis pick the row whatever its values.
        If (tmpIndexY = -1 Or _
            tmpDistanceYMin > Me.rectAxis.Height * 0.02) AndAlso _
           Math.Abs(tmpMousePositionInClient.Y - Me.rectAxis.Bottom) > Me.rectAxis.Height * 0.02 Then
          ' Means either cursor is out of axis band, or no data nearby cursor in y direction.
          GetIndexOfDataNearToMousePositionOnDateTimeChart = -1
          Exit Function
        End If

        ' The result is the row index in CurChartDataView, not the index of the series found.
        GetIndexOfDataNearToMousePositionOnDateTimeChart = tmpIndexX

      End If
    End Function
    Public Function GetIndexOfDataNearToMousePositionOnXYChart(ByVal tmpKeyDateTimeFieldName As String, _
                                                             ByVal tmpMousePositionInClient As Point) _
                                                                 As Integer
      '
      ' Input argument:
      '   tmpMousePositionInClient (X, Y): The position of mouse (unit in pixel) at time of user click.
      ' Output:
      '   The index in the dataview of the data nearest to the mouse, or -1.
      If Me.CurChartDataView.Count = 0 Then
        GetIndexOfDataNearToMousePositionOnXYChart = -1
        Exit Function
      End If
      '
      ' if mouse on chart area.
      '
      If tmpMousePositionInClient.X < Me.rectAxis.Left Or _
         tmpMousePositionInClient.X > Me.rectAxis.Right Or _
         tmpMousePositionInClient.Y < Me.rectAxis.Top Or _
         tmpMousePositionInClient.Y > Me.rectAxis.Bottom Then
        GetIndexOfDataNearToMousePositionOnXYChart = -1
        Exit Function
      End If
      ' Here for a XY chart
      '   Use tmpMousePositionInClient.(X,Y) to find the nearest index (tmpIndex) of data in the dataview
      '   using the sum of the X and Y distances between point of data and tmpMousePositionInClient
      Dim tmpDistanceMin As Double
      Dim tmpDistance As Double
      Dim tmpIndex As Integer
      Dim tmpCount As Integer
      Dim tmpRowView As System.Data.DataRowView
      Dim tmpHasXData As Boolean
      Dim tmpHasYData As Boolean
      Dim tmpPointF As PointF
      tmpPointF = New PointF
      Dim tmpXData As Double
      Dim tmpYData As Double
      tmpDistanceMin = -1.0#
      tmpIndex = -1
      For tmpCount = 0 To Me.CurChartDataView.Count - 1
        tmpRowView = Me.CurChartDataView.Item(tmpCount)

        Dim tmpXValueText As String
        tmpXValueText = Space(0)
        tmpHasXData = ReadDoubleValueInDataRowView(tmpRowView, _
                                                   Me.XYDataSeriesDef.XDataColumnName, _
                                                   Me.XYDataSeriesDef.FormatStyleX, _
                                                   tmpXData, _
                                                   tmpXValueText)
        Dim tmpYValueText As String
        tmpYValueText = Space(0)
        tmpHasYData = ReadDoubleValueInDataRowView(tmpRowView, _
                                                   Me.XYDataSeriesDef.YDataColumnName, _
                                                   Me.XYDataSeriesDef.FormatStyleY, _
                                                   tmpYData, _
                                                   tmpYValueText)
        ' Rows missing either value cannot be plotted and are passed over.
        If tmpHasXData = False Or tmpHasYData = False Then
          Continue For
        End If
        tmpPointF = Me.GetXYPointF(tmpXData, tmpYData)
        tmpDistance = _
          Math.Abs(tmpMousePositionInClient.X - tmpPointF.X) + _
          Math.Abs(tmpMousePositionInClient.Y - tmpPointF.Y)
        If tmpIndex = -1 Or tmpDistance < tmpDistanceMin Then
          tmpDistanceMin = tmpDistance
          tmpIndex = tmpCount
        End If
      Next
      If tmpIndex = -1 Then
        ' Not found value
        GetIndexOfDataNearToMousePositionOnXYChart = -1
        Exit Function
      End If

      ' The nearest point is accepted only within 2 percent of the frame height, counted as summed
      ' x and y distance: for a 400-pixel frame the limit is 8, so a point 5 pixels right of and 4
      ' above the mouse, at distance 9, is rejected.
      If tmpDistanceMin > Me.rectAxis.Height * 0.02 Then
        GetIndexOfDataNearToMousePositionOnXYChart = -1
        Exit Function
      End If
      GetIndexOfDataNearToMousePositionOnXYChart = tmpIndex

    End Function


    ''' <summary>
    ''' Writes the MLText "strVersion" text in light grey bold Arial, at the size read from
    ''' "strMLFontSize", centred in the plot frame; it draws nothing once gVersionMode is above 0.
    ''' </summary>
    Public Sub DrawEvaluationMark(ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
      ' VersionMode = 0 : for Demo Version
      ' VersionMode = 1 : Valid version
      If gVersionMode > 0 Then
        Exit Sub
      End If
      Dim tmpLeft As Double
      Dim tmpTop As Double
      Dim tmpText As String
      Dim tmpSize As SizeF
      Dim tmpFont As Font
      Dim tmpSizeInt As Integer
      tmpText = MLText("strVersion", False)
      tmpSizeInt = Val(MLText("strMLFontSize", False))
      tmpFont = New Font("Arial", tmpSizeInt, FontStyle.Bold)
      tmpSize = TextRenderer.MeasureText(tmpText, tmpFont)
      tmpLeft = Me.rectAxis.Left + Me.rectAxis.Width * 0.5
      tmpTop = Me.rectAxis.Top + Me.rectAxis.Height * 0.5
      tmpGraphics.DrawString(tmpText, tmpFont, tmpBrush, tmpLeft - tmpSize.Width / 2, tmpTop - tmpSize.Height / 2)

    End Sub

    ''' <summary>
    ''' Returns a format code that shows a value with the given number of significant decimals: "F"
    ''' for magnitudes above 1, "0." and that many zeros for 0, and otherwise enough decimals to
    ''' pass the leading zeros. Example with 2: 0.00345 has Int(Log10) = -3, so 2 + 3 − 1 = 4
    ''' decimals, "0.0000", printing 0.0035; 0.5 gives "0.00" and 1 gives "0.0".
    ''' </summary>
    Public Function GetFormatStyleCodeByEffectiveDecimalPlaces(ByVal tmpSourceData As Double, _
                                                               ByVal tmpEffectiveDecimalPlaces As Integer) As String
      Dim tmpDecimalPlaces As Integer
      Dim tmpFormatCode As String
      tmpFormatCode = Space(0)
      GetFormatStyleCodeByEffectiveDecimalPlaces = "F"
      If Math.Abs(tmpSourceData) > 1 Then
        Exit Function
      End If
      If tmpSourceData = 0 Then
        tmpFormatCode = "0." & StrDup(tmpEffectiveDecimalPlaces, "0")
        GetFormatStyleCodeByEffectiveDecimalPlaces = tmpFormatCode
        Exit Function
      End If
      ' Set the format:
      ' eg: 0.0000************123456789
      '              | ...tmpOffsetExponent ...| 
      '                                     | ....tmpEffectiveDecimalPlaces ....|

      tmpDecimalPlaces = tmpEffectiveDecimalPlaces + Math.Abs(Int(Math.Log10(Math.Abs(tmpSourceData)))) - 1

      tmpFormatCode = "0." & StrDup(tmpDecimalPlaces, "0")
      GetFormatStyleCodeByEffectiveDecimalPlaces = tmpFormatCode

    End Function


    ''' <summary>
    ''' Reads a cell as Double and returns True with the value formatted by tmpFormatCode. If that
    ''' conversion throws, it returns False, leaves tmpData as the caller set it, and puts the
    ''' cell's string form in tmpDataText, or the type name in brackets when that conversion throws
    ''' too, such as "(DBNull)" for an empty cell. A text cell holding a number the current culture
    ''' can parse, such as "12.5", converts and counts as data.
    ''' </summary>
    Public Function ReadDoubleValueInDataRowView(ByVal tmpDataRowView As System.Data.DataRowView, _
                                                 ByVal tmpDataColumnName As String, _
                                                 ByVal tmpFormatCode As String, _
                                                 ByRef tmpData As Double, _
                                                 ByRef tmpDataText As String) _
                                                     As Boolean
      tmpDataText = Space(0)
      ReadDoubleValueInDataRowView = True
      Try
        tmpData = tmpDataRowView.Item(tmpDataColumnName)
      Catch ex As Exception
        ReadDoubleValueInDataRowView = False
        Try
          tmpDataText = tmpDataRowView.Item(tmpDataColumnName)
        Catch ex1 As Exception
          If tmpDataText.Length = 0 Then
            tmpDataText = "(" & TypeName(tmpDataRowView.Item(tmpDataColumnName)) & ")"
          End If
        End Try
      End Try
      If ReadDoubleValueInDataRowView Then
        tmpDataText = Format(tmpData, tmpFormatCode)
      End If
    End Function

    ''' <summary>
    ''' Returns the smallest numeric value of the column when it is below 0 and 0 otherwise, since
    ''' the running minimum starts at 0. Null and non-numeric cells are skipped, and a missing or
    ''' empty table gives 0.
    ''' </summary>
    Public Function FindDataMin(ByVal tmpReportDataTable As DataTable, _
                                ByVal tmpDataColumnName As String) As Double
      Dim tmpDataRow As DataRow
      FindDataMin = 0
      If tmpReportDataTable Is Nothing Then
        Exit Function
      End If
      If tmpReportDataTable.Rows.Count = 0 Then
        Exit Function
      End If
      For Each tmpDataRow In tmpReportDataTable.Rows
        With tmpDataRow
          If Not IsDBNull(.Item(tmpDataColumnName)) Then
            If IsNumeric(.Item(tmpDataColumnName)) Then
              If Val(.Item(tmpDataColumnName)) < FindDataMin Then
                FindDataMin = Val(.Item(tmpDataColumnName))
              End If
            End If
          End If
        End With
      Next
    End Function
    ''' <summary>
    ''' Scans every row of the table, not just those passing the view's filter, for the largest and
    ''' smallest numeric values of the column. Both start at 0, so the result always spans zero:
    ''' values 12 to 49 give a minimum of 0 and a maximum of 49, and values -5 to -1 give -5 and 0.
    ''' A missing or empty table returns False with both at 0.
    ''' </summary>
    Public Function FindDataMaxAndDataMin(ByVal tmpReportDataTable As DataTable, _
                                          ByVal tmpDataColumnName As String, _
                                          ByRef tmpDataMax As Double, _
                                          ByRef tmpDataMin As Double) As Boolean
      Dim tmpDataMaxX As Double
      Dim tmpDataMinX As Double
      Dim tmpDataRow As DataRow
      tmpDataMinX = 0.0#
      tmpDataMaxX = 0.0#

      If tmpReportDataTable Is Nothing Then
        tmpDataMax = tmpDataMaxX
        tmpDataMin = tmpDataMinX
        Return False
      End If
      If tmpReportDataTable.Rows.Count = 0 Then
        tmpDataMax = tmpDataMaxX
        tmpDataMin = tmpDataMinX
        Return False
      End If
      For Each tmpDataRow In tmpReportDataTable.Rows
        With tmpDataRow
          If Not IsDBNull(.Item(tmpDataColumnName)) Then
            If IsNumeric(.Item(tmpDataColumnName)) Then
              If Val(.Item(tmpDataColumnName)) < tmpDataMinX Then
                tmpDataMinX = Val(.Item(tmpDataColumnName))

              End If
              If Val(.Item(tmpDataColumnName)) > tmpDataMaxX Then
                tmpDataMaxX = Val(.Item(tmpDataColumnName))

              End If
            End If
          End If
        End With
      Next
      tmpDataMax = tmpDataMaxX
      tmpDataMin = tmpDataMinX
      Return True

    End Function
  End Class

End Class
