Partial Public Class ChartReport

  Partial Public Class ChartReportDef

    ''' <summary>
    ''' Lays the chart out on its target before DrawChart. The printing area is a PictureBox's
    ''' client area, a print page's margin bounds, or a whole Bitmap; GapX and GapY are
    ''' GapPercentX and GapPercentY of its width and height. The titles go across the top, the
    ''' legend (not on an XY chart) at the right from the plot's top, the Y title and tick labels
    ''' at the left, the X tick labels and title under the plot, with room at the right of the plot
    ''' for the last X label and the time unit. The plot takes what is left, at least MinAxisWidth
    ''' by MinAxisHeight, and the axes' Gain and Offset are set so that GetPos lands in it.
    ''' </summary>
    Public Sub Layout(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport, _
                      ByVal tmpGraphicsTarget As Object, _
                      ByVal tmpGraphics As System.Drawing.Graphics)
      Dim tmpSizeF As SizeF
      Dim tmpTopHeight As Double = 0
      Dim tmpLegendWidth As Double = 0
      Dim tmpLegendHeight As Double = 0
      Dim tmpRemarkWidth As Double = 0
      Dim tmpRemarkHeight As Double = 0
      Dim tmpRightWidth As Double
      Dim tmpTickLabelXWidth As Double = 0
      Dim tmpTickLabelXHeight As Double = 0
      Dim tmpUnitWidth As Double = 0
      Dim tmpRightSpace As Double
      Dim tmpTitleX As DrawUtil.Label
      Dim tmpTitleXSizeF As SizeF
      Dim tmpTitleYSizeF As SizeF
      Dim tmpAxisLeft As Double
      Dim tmpAxisTop As Double
      Dim tmpAxisWidth As Double
      Dim tmpAxisHeight As Double

      Select Case TypeName(tmpGraphicsTarget)
        Case "PrintPageEventArgs"
          Me.rectPrintingArea = tmpGraphicsTarget.MarginBounds
        Case "PictureBox"
          Me.rectPrintingArea = tmpGraphicsTarget.ClientRectangle
        Case Else
          Me.rectPrintingArea = New Rectangle(0, 0, tmpGraphicsTarget.Width, tmpGraphicsTarget.Height)
      End Select
      Me.GapX = Me.rectPrintingArea.Width * Me.GapPercentX / 100
      Me.GapY = Me.rectPrintingArea.Height * Me.GapPercentY / 100

      ' Titles: DrawTop moves down by each title and GapY.
      If Len(Me.Title1.Text) > 0 Then
        tmpTopHeight = tmpTopHeight + Me.Title1.MeasureTextSizeF(tmpGraphics).Height + Me.GapY
      End If
      If Len(Me.Title2.Text) > 0 Then
        tmpTopHeight = tmpTopHeight + Me.Title2.MeasureTextSizeF(tmpGraphics).Height + Me.GapY
      End If

      ' Y tick labels are centred on their ticks and end at the plot's left edge.
      With Me.AxisY
        .MaxTickLabelTextWidth = 0
        .MaxTickLabelTextHeight = 0
        If Not IsNothing(.aTickInfo) Then
          For Each tmpTickInfo As TickInfo In .aTickInfo
            If tmpTickInfo.IsMajorTick And Len(tmpTickInfo.Text) > 0 Then
              tmpSizeF = TextRenderer.MeasureText(tmpTickInfo.Text, .TickLabel.Font)
              .MaxTickLabelTextWidth = Math.Max(.MaxTickLabelTextWidth, tmpSizeF.Width)
              .MaxTickLabelTextHeight = Math.Max(.MaxTickLabelTextHeight, tmpSizeF.Height)
            End If
          Next
        End If
      End With
      tmpTitleYSizeF = Me.GetLabelBoxSizeF(Me.AxisY.Title, tmpGraphics)

      ' X tick labels hang under the plot, centred on their ticks; a time tick has its ExtText
      ' under its Text, and the major unit's name goes right of the last label.
      If Me.ChartType = "XYChart" Then
        tmpTitleX = Me.AxisX.Title
        If Not IsNothing(Me.AxisX.aTickInfo) Then
          For Each tmpTickInfo As TickInfo In Me.AxisX.aTickInfo
            If tmpTickInfo.IsMajorTick And Len(tmpTickInfo.Text) > 0 Then
              tmpSizeF = TextRenderer.MeasureText(tmpTickInfo.Text, Me.AxisX.TickLabel.Font)
              tmpTickLabelXWidth = Math.Max(tmpTickLabelXWidth, tmpSizeF.Width)
              tmpTickLabelXHeight = Math.Max(tmpTickLabelXHeight, tmpSizeF.Height)
            End If
          Next
        End If
        Me.AxisX.MaxTickLabelTextWidth = tmpTickLabelXWidth
        Me.AxisX.MaxTickLabelTextHeight = tmpTickLabelXHeight
        tmpRightSpace = tmpTickLabelXWidth / 2 + Me.GapX
      Else
        tmpTitleX = Me.AxisDateTime.Title
        If Not IsNothing(Me.AxisDateTime.aTickDateTimeInfo) Then
          For Each tmpTickDateTimeInfo As TickDateTimeInfo In Me.AxisDateTime.aTickDateTimeInfo
            Dim tmpHeight As Double = 0
            If Len(tmpTickDateTimeInfo.Text) > 0 Then
              tmpSizeF = TextRenderer.MeasureText(tmpTickDateTimeInfo.Text, Me.AxisDateTime.TickLabel.Font)
              tmpTickLabelXWidth = Math.Max(tmpTickLabelXWidth, tmpSizeF.Width)
              tmpHeight = tmpSizeF.Height
            End If
            If Len(tmpTickDateTimeInfo.ExtText) > 0 Then
              tmpSizeF = TextRenderer.MeasureText(tmpTickDateTimeInfo.ExtText, Me.AxisDateTime.TickLabel.Font)
              tmpTickLabelXWidth = Math.Max(tmpTickLabelXWidth, tmpSizeF.Width)
              tmpHeight = tmpHeight + tmpSizeF.Height
            End If
            tmpTickLabelXHeight = Math.Max(tmpTickLabelXHeight, tmpHeight)
          Next
        End If
        Me.AxisDateTime.MaxTickLabelTextWidth = tmpTickLabelXWidth
        Me.AxisDateTime.MaxTickLabelTextHeight = tmpTickLabelXHeight
        tmpUnitWidth = TextRenderer.MeasureText(Me.AxisDateTime.MajorTickDateTimeInterval.Unit, _
                                                Me.AxisDateTime.TickLabel.Font).Width
        tmpRightSpace = Math.Max(Me.GapX * 0.5, tmpTickLabelXWidth / 2 + Me.GapX) + tmpUnitWidth + Me.GapX
      End If
      tmpTitleXSizeF = Me.GetLabelBoxSizeF(tmpTitleX, tmpGraphics)

      ' Legend, sized as DrawLegend draws it: a caption band, then a row per series of GapY and
      ' the text, the icon IconWidth * GapX wide with GapX round it.
      If Me.ChartType <> "XYChart" AndAlso Me.Legend.bShow Then
        With Me.Legend
          If Len(.Caption.Text) > 0 Then
            tmpSizeF = TextRenderer.MeasureText(.Caption.Text, .Caption.Font)
            tmpLegendWidth = tmpSizeF.Width + Me.GapX * 2
            tmpLegendHeight = tmpSizeF.Height + Me.GapY * 2
          End If
          If Not IsNothing(Me.aDataSeriesDef) Then
            For Each tmpDataSeriesDef As DataSeriesDef In Me.aDataSeriesDef
              tmpSizeF = TextRenderer.MeasureText(tmpDataSeriesDef.LegendText, .Font)
              tmpLegendWidth = Math.Max(tmpLegendWidth, Me.GapX * 3 + .IconWidth * Me.GapX + tmpSizeF.Width)
              tmpLegendHeight = tmpLegendHeight + Me.GapY + tmpSizeF.Height
            Next
          End If
          tmpLegendHeight = tmpLegendHeight + Me.GapY
        End With
      End If
      If Me.Remark.IsEnabled Then
        If Len(Me.Remark.Caption.Text) > 0 Then
          tmpSizeF = TextRenderer.MeasureText(Me.Remark.Caption.Text, Me.Remark.Caption.Font)
          tmpRemarkWidth = tmpSizeF.Width
          tmpRemarkHeight = tmpSizeF.Height
        End If
        If Len(Me.Remark.Text) > 0 Then
          tmpSizeF = TextRenderer.MeasureText(Me.Remark.Text, Me.Remark.Font)
          tmpRemarkWidth = Math.Max(tmpRemarkWidth, tmpSizeF.Width)
          tmpRemarkHeight = tmpRemarkHeight + tmpSizeF.Height
        End If
        tmpRemarkWidth = tmpRemarkWidth + Me.GapX * 2
        tmpRemarkHeight = tmpRemarkHeight + Me.GapY * 2
      End If
      tmpRightWidth = Math.Max(tmpLegendWidth, tmpRemarkWidth)

      ' The plot: what is left between the left and right columns and between the top and the
      ' X labels and title. The top gap leaves room for half of the top Y label.
      With Me.rectPrintingArea
        tmpAxisLeft = .Left + Me.GapX + tmpTitleYSizeF.Width + Me.GapX + Me.AxisY.MaxTickLabelTextWidth + Me.GapX
        tmpAxisLeft = Math.Max(tmpAxisLeft, .Left + Me.GapX + tmpTickLabelXWidth / 2)
        tmpAxisWidth = .Right - Me.GapX - tmpRightWidth - tmpRightSpace - tmpAxisLeft
        If tmpRightWidth > 0 Then
          tmpAxisWidth = tmpAxisWidth - Me.GapX
        End If
        tmpAxisWidth = Math.Max(tmpAxisWidth, Me.MinAxisWidth)

        tmpAxisTop = .Top + tmpTopHeight + Math.Max(Me.GapY, Me.AxisY.MaxTickLabelTextHeight / 2)
        tmpAxisHeight = .Bottom - Me.GapY - tmpTitleXSizeF.Height - Me.GapY - tmpTickLabelXHeight - tmpAxisTop
        tmpAxisHeight = Math.Max(tmpAxisHeight, Me.MinAxisHeight)

        Me.rectTop = New Rectangle(.Left, .Top, .Width, tmpTopHeight)
        Me.rectAxis = New Rectangle(tmpAxisLeft, tmpAxisTop, tmpAxisWidth, tmpAxisHeight)
        Me.rectTickLabelY = New Rectangle(Me.rectAxis.Left - Me.AxisY.MaxTickLabelTextWidth - Me.GapX, Me.rectAxis.Top, _
                                          Me.AxisY.MaxTickLabelTextWidth + Me.GapX, Me.rectAxis.Height)
        Me.rectTitleY = New Rectangle(.Left + Me.GapX, Me.rectAxis.Top + (Me.rectAxis.Height - tmpTitleYSizeF.Height) / 2, _
                                      tmpTitleYSizeF.Width, tmpTitleYSizeF.Height)
        Me.rectTickLabelX = New Rectangle(Me.rectAxis.Left, Me.rectAxis.Bottom, Me.rectAxis.Width, tmpTickLabelXHeight)
        Me.rectTitleX = New Rectangle(Me.rectAxis.Left, Me.rectTickLabelX.Bottom + Me.GapY, Me.rectAxis.Width, tmpTitleXSizeF.Height)
        Me.rectLegend = New Rectangle(.Right - Me.GapX - tmpRightWidth, Me.rectAxis.Top, tmpRightWidth, tmpLegendHeight)
        Me.rectRemark = New Rectangle(Me.rectLegend.Left, Me.rectLegend.Bottom + Me.GapY, tmpRightWidth, tmpRemarkHeight)
      End With

      ' GetPos: Y runs from Max at the top down to Min at the bottom; X and time from Min at the
      ' left, time counted in seconds.
      With Me.AxisY
        .Offset = Me.rectAxis.Top
        .Gain = 0
        If .Max <> .Min Then .Gain = -Me.rectAxis.Height / (.Max - .Min)
      End With
      If Me.ChartType = "XYChart" Then
        With Me.AxisX
          .Offset = Me.rectAxis.Left
          .Gain = 0
          If .Max <> .Min Then .Gain = Me.rectAxis.Width / (.Max - .Min)
        End With
      Else
        With Me.AxisDateTime
          .Span.Unit = DateTimeUtil.DateTimeInterval.UnitSecond
          .Span.CalcDateTimeInterval(.Min, .Max)
          .Offset = Me.rectAxis.Left
          .Gain = 0
          If .Span.Value <> 0 Then .Gain = Me.rectAxis.Width / .Span.Value
        End With
      End If
    End Sub

    ''' <summary>
    ''' The width and height of the box a label's text takes once turned by its Angle; zero for
    ''' an empty label.
    ''' </summary>
    Private Function GetLabelBoxSizeF(ByVal tmpLabel As DrawUtil.Label, ByVal tmpGraphics As System.Drawing.Graphics) As SizeF
      Dim tmpSizeF As SizeF
      Dim tmpRadian As Double
      tmpSizeF = tmpLabel.MeasureTextSizeF(tmpGraphics)
      tmpRadian = tmpLabel.Angle * Math.PI / 180
      GetLabelBoxSizeF = New SizeF(Math.Abs(tmpSizeF.Width * Math.Cos(tmpRadian)) + Math.Abs(tmpSizeF.Height * Math.Sin(tmpRadian)), _
                                   Math.Abs(tmpSizeF.Width * Math.Sin(tmpRadian)) + Math.Abs(tmpSizeF.Height * Math.Cos(tmpRadian)))
    End Function

    ''' <summary>
    ''' Draws each enabled series over the rows of CurChartDataView: a point for every row whose key
    ''' time is set and whose value is a number, joined to the series' previous point when bLine is
    ''' set, unless they are further apart in time than DateTimeIntervalForContinuousData (a Value
    ''' of 0 sets no limit); then the series' symbol on every point, over the lines. The points and
    ''' their symbol boxes are kept in the series' aDataPointInfo, with the row index.
    ''' </summary>
    Public Sub DrawDataSeries(ByVal tmpGraphics As System.Drawing.Graphics, _
                              ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpCount As Integer
      Dim tmpPointCount As Integer
      Dim tmpRowView As DataRowView
      Dim tmpDateTime As Date
      Dim tmpDatePrev As Date
      Dim tmpPos As PointF
      Dim tmpRect As Rectangle
      Dim tmpDrawDataSymbol As New DrawUtil
      If Me.CurChartDataView.Count = 0 Then Exit Sub
      If IsNothing(Me.aDataSeriesDef) Then Exit Sub

      For Each tmpDataSeriesDef As DataSeriesDef In Me.aDataSeriesDef
        tmpDataSeriesDef.aDataPointInfo = Nothing
        If tmpDataSeriesDef.IsDisabled Then Continue For
        tmpPointCount = 0
        For tmpCount = 0 To Me.CurChartDataView.Count - 1
          tmpRowView = Me.CurChartDataView.Item(tmpCount)
          If IsDBNull(tmpRowView.Item(tmpKeyDateTimeFieldName)) Or _
             Not IsNumeric(tmpRowView.Item(tmpDataSeriesDef.DataColumnName)) Then
            Continue For
          End If
          tmpDateTime = tmpRowView.Item(tmpKeyDateTimeFieldName)
          tmpPos = Me.GetPointF(tmpDateTime, tmpRowView.Item(tmpDataSeriesDef.DataColumnName))
          If tmpDataSeriesDef.bLine And tmpPointCount > 0 Then
            If Me.DateTimeIntervalForContinuousData.Value <= 0 OrElse _
               tmpDateTime <= Me.DateTimeIntervalForContinuousData.AddToDateTime(tmpDatePrev) Then
              tmpGraphics.DrawLine(tmpDataSeriesDef.LinePen, tmpDataSeriesDef.aDataPointInfo(tmpPointCount - 1).PointF, tmpPos)
            End If
          End If
          ReDim Preserve tmpDataSeriesDef.aDataPointInfo(tmpPointCount)
          tmpDataSeriesDef.aDataPointInfo(tmpPointCount) = New DataPointInfo
          tmpDataSeriesDef.aDataPointInfo(tmpPointCount).PointF = tmpPos
          tmpDataSeriesDef.aDataPointInfo(tmpPointCount).DataRowIndex = tmpCount
          tmpPointCount = tmpPointCount + 1
          tmpDatePrev = tmpDateTime
        Next

        If tmpPointCount > 0 Then
          For Each tmpDataPointInfo As DataPointInfo In tmpDataSeriesDef.aDataPointInfo
            tmpDrawDataSymbol.DrawDataSymbol(tmpGraphics, tmpDataPointInfo.PointF, tmpDataSeriesDef.Symbol, tmpRect)
            tmpDataPointInfo.RectF = tmpRect
          Next
        End If
      Next
    End Sub

    ''' <summary>
    ''' Takes the cursor row from CursorPosition (Nothing when the position is outside
    ''' CurChartDataView, and then nothing is drawn) for DrawCursorDataLabel, and draws the cursor
    ''' line down the plot at that row's time with the time in a box at the line's top, on its
    ''' right, or on its left where the plot has no room.
    ''' </summary>
    Public Sub DrawCursorLine(ByVal tmpGraphics As System.Drawing.Graphics, _
                              ByVal tmpKeyDateTimeFieldName As String)
      Dim tmpDateTime As Date
      Dim tmpPosX As Single
      Dim tmpSize As SizeF
      Dim tmpRect As Rectangle
      If Not Me.Cursor.bShowCursor Then
        Exit Sub
      End If
      If Me.Cursor.CursorPosition < 0 Or _
         Me.Cursor.CursorPosition >= Me.CurChartDataView.Count Then
        Me.Cursor.CursorDataRowView = Nothing
        Exit Sub
      End If
      Me.Cursor.CursorDataRowView = Me.CurChartDataView.Item(Me.Cursor.CursorPosition)

      tmpDateTime = Me.Cursor.CursorDataRowView.Item(tmpKeyDateTimeFieldName)
      tmpPosX = Me.AxisDateTime.GetPos(tmpDateTime)
      tmpGraphics.DrawLine(Me.Cursor.CursorLinePen, tmpPosX, Me.rectAxis.Top, tmpPosX, Me.rectAxis.Bottom)

      With Me.Cursor.DateTimeLabel
        .Text = Format(tmpDateTime, "yyyy/MM/dd HH:mm:ss")
        tmpSize = .MeasureTextSizeF(tmpGraphics)
        tmpRect = New Rectangle(tmpPosX + Me.GapX, Me.rectAxis.Top, tmpSize.Width, tmpSize.Height)
        If tmpRect.Right > Me.rectAxis.Right Then
          tmpRect.X = tmpPosX - Me.GapX - tmpSize.Width
        End If
        tmpGraphics.FillRectangle(Brushes.LightYellow, tmpRect)
        tmpGraphics.DrawRectangle(Pens.Black, tmpRect)
        .DrawLabelInRectangle(tmpGraphics, tmpRect, 0.0#)
      End With
    End Sub

  End Class

End Class
