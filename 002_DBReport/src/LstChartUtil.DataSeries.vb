Partial Public Module LstChartUtil

    ''' <summary>
    ''' Lays the chart out on its target (a PictureBox's client area or a print page's margin
    ''' bounds) before anything is drawn: Width, Height, GapX and GapY (GapPercentX/Y of the area),
    ''' the tick lists of both axes, the titles across the top, the legend and under it the remark
    ''' at the right, the Y title and tick labels at the left, the X tick labels and title under the
    ''' plot, and the plot in what is left, or AxisWidthPercent of the width when that is smaller.
    ''' </summary>
    Public Sub PrepareToDraw(ByVal tmpLstChartInfo As LstChartInfo, ByVal tmpDrawTarget As Object, ByRef tmpGraphics As Graphics)
        Dim tmpArea As Rectangle
        Dim tmpSizeF As SizeF
        Dim tmpTopHeight As Double = 0
        Dim tmpExHeight As Double
        Dim tmpItemHeight As Double
        Dim tmpRightWidth As Double = 0
        Dim tmpLegendHeight As Double = 0
        Dim tmpRemarkHeight As Double = 0
        Dim tmpTitleYWidth As Double = 0
        Dim tmpTickLabelYWidth As Double
        Dim tmpTickLabelXHeight As Double
        Dim tmpTitleXHeight As Double = 0
        Dim tmpAxisLeft As Double
        Dim tmpAxisTop As Double
        Dim tmpAxisWidth As Double
        Dim tmpAxisHeight As Double
        Dim i As Integer

        If TypeName(tmpDrawTarget) = "PrintPageEventArgs" Then
            tmpArea = tmpDrawTarget.MarginBounds
        Else
            tmpArea = tmpDrawTarget.ClientRectangle
        End If

        With tmpLstChartInfo
            .Width = tmpArea.Width
            .Height = tmpArea.Height
            .GapX = .Width * .GapPercentX / 100
            .GapY = .Height * .GapPercentY / 100
            mkaTickInfo(.AxisX, tmpGraphics)
            mkaTickInfo(.AxisY, tmpGraphics)

            ' Titles as DrawTitles stacks them; the Ex titles end level with them.
            If Len(.ChartTitle1.Text) > 0 Then
                tmpTopHeight += tmpGraphics.MeasureString(.ChartTitle1.Text, .ChartTitle1.Font).Height + .GapY
            End If
            If Len(.ChartTitle2.Text) > 0 Then
                tmpTopHeight += tmpGraphics.MeasureString(.ChartTitle2.Text, .ChartTitle2.Font).Height + .GapY
            End If
            tmpExHeight = tmpGraphics.MeasureString(.ChartTitleEx1.Text, .ChartTitleEx1.Font).Height + _
                          tmpGraphics.MeasureString(.ChartTitleEx2.Text, .ChartTitleEx2.Font).Height + .GapY * 2
            If tmpExHeight > tmpTopHeight Then tmpTopHeight = tmpExHeight

            ' Legend: the caption, then a row of the legend font per series and per enabled limit.
            tmpItemHeight = tmpGraphics.MeasureString("A", .Legend.Font).Height
            If Len(.Legend.Caption.Text) > 0 Then
                tmpSizeF = tmpGraphics.MeasureString(.Legend.Caption.Text, .Legend.Caption.Font)
                tmpRightWidth = tmpSizeF.Width
                tmpLegendHeight = tmpSizeF.Height
            End If
            For i = 0 To .aDataSeriesYInfo_l - 1
                tmpSizeF = tmpGraphics.MeasureString(.aDataSeriesYInfo(i).LegendText, .Legend.Font)
                tmpRightWidth = Math.Max(tmpRightWidth, (.Legend.IconWidth + 1) * .GapX + tmpSizeF.Width)
                tmpLegendHeight += tmpItemHeight
            Next
            For Each tmpLimit As LstChartInfoLimit In New LstChartInfoLimit() {.Limit5L.LimitUCL, .Limit5L.LimitUWL, .Limit5L.LimitMean, .Limit5L.LimitLWL, .Limit5L.LimitLCL}
                If tmpLimit.IsEnabled Then
                    tmpSizeF = tmpGraphics.MeasureString(Replace(tmpLimit.LegendText, "%DATA%", tmpLimit.Data), .Legend.Font)
                    tmpRightWidth = Math.Max(tmpRightWidth, (.Legend.IconWidth + 1) * .GapX + tmpSizeF.Width)
                    tmpLegendHeight += tmpItemHeight
                End If
            Next
            ' Remark: the caption, then each line of the text.
            If .Remark.IsEnabled Then
                If Len(.Remark.Caption.Text) > 0 Then
                    tmpSizeF = tmpGraphics.MeasureString(.Remark.Caption.Text, .Remark.Caption.Font)
                    tmpRightWidth = Math.Max(tmpRightWidth, tmpSizeF.Width)
                    tmpRemarkHeight = tmpSizeF.Height
                End If
                If Len(.Remark.Text) > 0 Then
                    For Each tmpLine As String In Split(.Remark.Text, vbCrLf)
                        tmpSizeF = tmpGraphics.MeasureString(tmpLine, .Remark.Font)
                        tmpRightWidth = Math.Max(tmpRightWidth, tmpSizeF.Width)
                        tmpRemarkHeight += tmpSizeF.Height
                    Next
                End If
            End If
            tmpRightWidth += .GapX * 2

            ' Axis titles and tick labels; a label turned by a positive angle stands on its end.
            If Len(.AxisY.Title.Text) > 0 Then
                tmpSizeF = tmpGraphics.MeasureString(.AxisY.Title.Text, .AxisY.Title.Font)
                tmpTitleYWidth = IIf(.AxisY.Title.Angle = 90 Or .AxisY.Title.Angle = 270, tmpSizeF.Height, tmpSizeF.Width)
            End If
            tmpTickLabelYWidth = IIf(.AxisY.TickLabel.Angle > 0, .AxisY.MaxTickLabelTextHeight, .AxisY.MaxTickLabelTextWidth)
            tmpTickLabelXHeight = IIf(.AxisX.TickLabel.Angle > 0, .AxisX.MaxTickLabelTextWidth, .AxisX.MaxTickLabelTextHeight)
            If Len(.AxisX.Title.Text) > 0 Then
                tmpTitleXHeight = tmpGraphics.MeasureString(.AxisX.Title.Text, .AxisX.Title.Font).Height
            End If

            tmpAxisLeft = tmpArea.Left + .GapX + tmpTitleYWidth + .GapX + tmpTickLabelYWidth + .GapX
            tmpAxisWidth = tmpArea.Right - .GapX - tmpRightWidth - .GapX * 2 - tmpAxisLeft
            If .AxisWidthPercent > 0 Then
                tmpAxisWidth = Math.Min(tmpAxisWidth, .Width * .AxisWidthPercent / 100)
            End If
            tmpAxisTop = tmpArea.Top + .GapY + tmpTopHeight + .GapY + .AxisY.MaxTickLabelTextHeight / 2
            tmpAxisHeight = tmpArea.Bottom - .GapY - tmpTitleXHeight - .GapY - tmpTickLabelXHeight - .GapY - tmpAxisTop

            .rectTop = New Rectangle(tmpArea.Left + .GapX, tmpArea.Top + .GapY, tmpArea.Width - .GapX * 2, tmpTopHeight)
            .rectAxis = New Rectangle(tmpAxisLeft, tmpAxisTop, Math.Max(tmpAxisWidth, 1), Math.Max(tmpAxisHeight, 1))
            .rectTitleY = New Rectangle(tmpArea.Left + .GapX, .rectAxis.Top, tmpTitleYWidth, .rectAxis.Height)
            .rectTickLabelY = New Rectangle(.rectAxis.Left - tmpTickLabelYWidth - .GapX, .rectAxis.Top, tmpTickLabelYWidth + .GapX, .rectAxis.Height)
            .rectTickLabelX = New Rectangle(.rectAxis.Left, .rectAxis.Bottom, .rectAxis.Width, .GapY + tmpTickLabelXHeight)
            .rectTitleX = New Rectangle(.rectAxis.Left, .rectTickLabelX.Bottom + .GapY, .rectAxis.Width, tmpTitleXHeight)
            .rectLegend = New Rectangle(.rectAxis.Right + .GapX * 2, .rectAxis.Top, tmpRightWidth, tmpLegendHeight + .GapY)
            .rectRemark = New Rectangle(.rectLegend.Left, .rectLegend.Bottom + .GapY, tmpRightWidth, tmpRemarkHeight + .GapY)
        End With
    End Sub

    ''' <summary>
    ''' Draws each enabled series over the rows of the current page (all rows when NumDataPerPage
    ''' is 0), leaving out rows marked disabled: the n-th row sits at X = n, a null value leaves a
    ''' gap in the line, other values are joined to the point before when bLine is set, marked with
    ''' the symbol and, with bDataLabel, labelled by DataLabel with %DATA% replaced by the value.
    ''' aDataPoint(n - 1) keeps the n-th row's index, point and symbol box for the form's
    ''' hit-testing.
    ''' </summary>
    Public Sub DrawDataSeries(ByVal tmpLstChartInfo As LstChartInfo, ByRef tmpGraphics As Graphics)
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim drThis As DataRow
        Dim tmpValue As Double
        Dim tmpPointF As PointF
        Dim tmpPointF0 As PointF
        Dim bHasPrev As Boolean
        Dim tmpRect As Rectangle
        Dim tmpString As String
        Dim tmpDraw As New DrawUtil

        With tmpLstChartInfo
            If .DataTable Is Nothing Then Exit Sub
            For i = 0 To .aDataSeriesYInfo_l - 1
                With .aDataSeriesYInfo(i)
                    .aDataPoint = Nothing
                    If Not .IsEnabled Then Continue For
                    n = 0
                    bHasPrev = False
                    For j = 0 To tmpLstChartInfo.DataTable.Rows.Count - 1
                        drThis = tmpLstChartInfo.DataTable.Rows(j)
                        If tmpLstChartInfo.IsADisabledRow(drThis) Then Continue For
                        If tmpLstChartInfo.NumDataPerPage > 0 AndAlso Val(drThis("PageNo")) <> tmpLstChartInfo.CurPageNo Then Continue For
                        n += 1
                        ReDim Preserve .aDataPoint(n - 1)
                        .aDataPoint(n - 1) = New LstChartInfoDataPointInfo
                        .aDataPoint(n - 1).DataRowIndex = j
                        If IsDBNull(drThis(.DataColumnName)) Then
                            bHasPrev = False
                            Continue For
                        End If
                        tmpValue = drThis(.DataColumnName)
                        tmpPointF = tmpLstChartInfo.GetAxisDataPos(CDbl(n), tmpValue)
                        If .bLine And bHasPrev Then
                            tmpGraphics.DrawLine(.Pen, tmpPointF0, tmpPointF)
                        End If
                        tmpDraw.DrawDataSymbol(tmpGraphics, tmpPointF, .Symbol, tmpRect)
                        .aDataPoint(n - 1).PointF = tmpPointF
                        .aDataPoint(n - 1).RectF = tmpRect
                        If .bDataLabel And Len(.DataLabel.Text) > 0 Then
                            tmpString = Replace(.DataLabel.Text, "%DATA%", tmpValue)
                            tmpGraphics.DrawString(tmpString, .DataLabel.Font, .DataLabel.Brush, tmpRect.Right, tmpRect.Top - tmpGraphics.MeasureString(tmpString, .DataLabel.Font).Height)
                        End If
                        tmpPointF0 = tmpPointF
                        bHasPrev = True
                    Next
                End With
            Next
        End With
    End Sub

End Module
