' Copies one report's chart configuration from gDBReportConfig into the form's controls, and
' checks the user's edits before they are accepted. LoadFormObj records the group and report
' indices, resets the form through LoadBlankFormObj and opens the requested tab. It then fills the
' data series list, the Y and X axis settings, the legend, data continuity and aggregation from
' mDBReportConfigGcf, and finishes with RefreshFormObj. Text styling is kept in the m...Attr
' fields and shown as a summary string plus a colour swatch. CheckFormObj runs its checks in a
' fixed order, stops at the first failure and leaves the control to focus in mFocusObj.
Partial Public Class frmConfigGcf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' tmpSelectedTabPageIndex must be a valid index into TabControl1.TabPages, or the tab
    ''' selection below throws before any configuration values are loaded.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, _
                          ByVal tmpReportIndex As Integer, _
                          ByVal tmpSelectedTabPageIndex As Integer)
        Dim tmpUtil As New DBReportConfigUtil

        ' The lookup into gDBReportConfig further down reads these fields, so they must be set
        ' before it runs.
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        ' Every load starts with mIsOK False, so a result left over from an earlier session of the
        ' form never carries into this one.
        mIsOK = False

        ' The blank reset runs first and the stored values are written over it. Controls the
        ' branches below skip, such as a grid line width box when grid lines are off, keep
        ' whatever LoadBlankFormObj gave them.
        Call LoadBlankFormObj()

        ' TabPages.Item throws ArgumentOutOfRangeException for an index outside the page
        ' collection.
        TabControl1.SelectedTab = TabControl1.TabPages.Item(tmpSelectedTabPageIndex)

        'Load gcf config value to form
        mDBReportConfigGcf = gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf

        With mDBReportConfigGcf
            Dim tmpItem As ListViewItem
            Dim tmpInt As Integer
            ' A Nothing or empty series array leaves lstDataSeries as the blank reset left it.
            If .aDataSeriesDef IsNot Nothing AndAlso .aDataSeriesDef.Length > 0 Then
                tmpInt = 0
                For Each tmpSeriesDef As ChartReport.DataSeriesDef In .aDataSeriesDef
                    Dim tmpText As String = tmpSeriesDef.DataColumnName
                    Dim tmpLegendText As String = tmpSeriesDef.LegendText
                    tmpItem = AddBlankListViewItem(lstDataSeries, tmpText, 20)
                    ' Series and regression definitions are paired by position. With three series,
                    ' tmpInt takes 0, 1 and 2, so aColumnRegressDef needs at least as many entries
                    ' as aDataSeriesDef.
                    Call PutColumn2ListItem(tmpSeriesDef, .RegressionDef.aColumnRegressDef(tmpInt), tmpItem)
                    tmpInt += 1
                Next
            End If

            'Y軸設定
            txtAxisYTitle.Text = .AxisY.Title.Text
            ' Each m...Attr field holds font, brush and a one-letter alignment. The label text
            ' comes from GenTextAttrStringByTextAttr, and the colour label shows the brush colour.
            mAxisYTitleAttr.Font = .AxisY.Title.Font
            mAxisYTitleAttr.Brush = .AxisY.Title.Brush
            ' Near is stored as "L" and Far as "R". Every alignment Select in this method uses
            ' this same mapping, so change them together. Any other alignment value leaves the
            ' field's previous Alignment unchanged.
            Select Case .AxisY.Title.Alignment
                Case ChartReport.Constant.enuChartTextAlignment.Near
                    mAxisYTitleAttr.Alignment = "L"
                Case ChartReport.Constant.enuChartTextAlignment.Center
                    mAxisYTitleAttr.Alignment = "C"
                Case ChartReport.Constant.enuChartTextAlignment.Far
                    mAxisYTitleAttr.Alignment = "R"
            End Select
            lblAxisYTitleAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mAxisYTitleAttr)
            lblAxisYTitleFontColor.BackColor = mAxisYTitleAttr.Brush.Color
            ' CStr produces the width text that CheckFormObj later parses back with IsNumeric and
            ' Val.
            txtAxisYLineWidth.Text = CStr(.AxisY.Pen.Width)
            lblAxisYLineColor.BackColor = .AxisY.Pen.Color
            ' Any scale mode other than Auto selects the user-defined radio button.
            If .AxisY.AutoScaleMode = ChartReport.Constant.enuAxisScaleMode.Auto Then
                rdoAxisYAutoScale.Checked = True
            Else
                rdoAxisYUserDefine.Checked = True
            End If

            ' When grid lines are off, only the enabled states change. The width text and colour
            ' label keep their blank-form values.
            If .AxisY.bGridLine Then
                chkIsAxisYLine.Checked = True
                btnAxisYSetTickLineColor.Enabled = True
                txtAxisYTickLineWidth.Text = CStr(.AxisY.GridPen.Width)
                txtAxisYTickLineWidth.Enabled = True
                lblAxisYTickLineColor.BackColor = .AxisY.GridPen.Color
            Else
                txtAxisYTickLineWidth.Enabled = False
                chkIsAxisYLine.Checked = False
                btnAxisYSetTickLineColor.Enabled = False
            End If

            '主要標籤
            If .AxisY.bTickLabel Then
                chkAxisYMajorTickLabel.Checked = True
                txtAxisYTickLabelFormat.Enabled = True
                btnAxisYSetMajorTickLabel.Enabled = True
                '設定標籤格值
                If Len(.AxisY.TickLabel.FormatStyle) > 0 Then
                    txtAxisYTickLabelFormat.Text = .AxisY.TickLabel.FormatStyle
                End If
                '刻度標籤屬性
                mAxisYTickLabelAttr.Font = .AxisY.TickLabel.Font
                mAxisYTickLabelAttr.Brush = .AxisY.TickLabel.Brush
                Select Case .AxisY.TickLabel.Alignment
                    Case ChartReport.Constant.enuChartTextAlignment.Near
                        mAxisYTickLabelAttr.Alignment = "L"
                    Case ChartReport.Constant.enuChartTextAlignment.Center
                        mAxisYTickLabelAttr.Alignment = "C"
                    Case ChartReport.Constant.enuChartTextAlignment.Far
                        mAxisYTickLabelAttr.Alignment = "R"
                End Select
                ' This runs only when tick labels are shown, so the Y tick label attribute field
                ' and its label are filled only in that case.
                lblAxisYMajorTickLabelAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mAxisYTickLabelAttr)
                lblAxisYMajorTickLabelFontColor.BackColor = mAxisYTickLabelAttr.Brush.Color
            Else
                chkAxisYMajorTickLabel.Checked = False
                txtAxisYTickLabelFormat.Enabled = False
                btnAxisYSetMajorTickLabel.Enabled = False
            End If

            ' X軸設定
            txtAxisXTitle.Text = .AxisDateTime.Title.Text
            ' The X axis settings on this form are read from AxisDateTime. The title, line and
            ' grid handling matches the Y axis block above.
            mAxisXTitleAttr.Font = .AxisDateTime.Title.Font
            mAxisXTitleAttr.Brush = .AxisDateTime.Title.Brush
            Select Case .AxisDateTime.Title.Alignment
                Case ChartReport.Constant.enuChartTextAlignment.Near
                    mAxisXTitleAttr.Alignment = "L"
                Case ChartReport.Constant.enuChartTextAlignment.Center
                    mAxisXTitleAttr.Alignment = "C"
                Case ChartReport.Constant.enuChartTextAlignment.Far
                    mAxisXTitleAttr.Alignment = "R"
            End Select
            lblAxisXTitleAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mAxisXTitleAttr)
            lblAxisXTitleFontColor.BackColor = mAxisXTitleAttr.Brush.Color
            txtAxisXLineWidth.Text = CStr(.AxisDateTime.Pen.Width)
            lblAxisXLineColor.BackColor = .AxisDateTime.Pen.Color

            ' The same rule as for the Y grid applies: width text and colour are loaded only when
            ' grid lines are on.
            If .AxisDateTime.bGridLine Then
                chkIsAxisXLine.Checked = True
                txtAxisXTickLineWidth.Enabled = True
                txtAxisXTickLineWidth.Text = CStr(.AxisDateTime.GridPen.Width)
                lblAxisXTickLineColor.BackColor = .AxisDateTime.GridPen.Color
                btnAxisXSetTickLineColor.Enabled = True
            Else
                chkIsAxisXLine.Checked = False
                txtAxisXTickLineWidth.Enabled = False
                btnAxisXSetTickLineColor.Enabled = False
            End If

            ' Unlike the Y axis, the X tick label branch has no format textbox to enable or fill.
            If .AxisDateTime.bTickLabel Then
                chkAxisXMajorTickLabel.Checked = True
                btnAxisXSetMajorTickLabel.Enabled = True
                '刻度標籤屬性
                mAxisXTickLabelAttr.Font = .AxisDateTime.TickLabel.Font
                mAxisXTickLabelAttr.Brush = .AxisDateTime.TickLabel.Brush
                Select Case .AxisDateTime.TickLabel.Alignment
                    Case ChartReport.Constant.enuChartTextAlignment.Near
                        mAxisXTickLabelAttr.Alignment = "L"
                    Case ChartReport.Constant.enuChartTextAlignment.Center
                        mAxisXTickLabelAttr.Alignment = "C"
                    Case ChartReport.Constant.enuChartTextAlignment.Far
                        mAxisXTickLabelAttr.Alignment = "R"
                End Select
                lblAxisXMajorTickLabelAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mAxisXTickLabelAttr)
                lblAxisXMajorTickLabelFontColor.BackColor = mAxisXTickLabelAttr.Brush.Color
            Else
                chkAxisXMajorTickLabel.Checked = False
                btnAxisXSetMajorTickLabel.Enabled = False
            End If

            ' One flag drives the checkbox, the attribute button and the format textbox together.
            ' The attributes and format text are loaded only when the flag is True.
            chkDataLabel.Checked = .AxisDateTime.bDataLabel
            btnSetDataLabelAttr.Enabled = .AxisDateTime.bDataLabel
            txtDataLabel.Enabled = .AxisDateTime.bDataLabel
            If .AxisDateTime.bDataLabel Then
                '資料標示屬性
                mAxisDateTimeDataLabelAttr.Font = .AxisDateTime.DataLabel.Font
                mAxisDateTimeDataLabelAttr.Brush = .AxisDateTime.DataLabel.Brush
                Select Case .AxisDateTime.DataLabel.Alignment
                    Case ChartReport.Constant.enuChartTextAlignment.Near
                        mAxisDateTimeDataLabelAttr.Alignment = "L"
                    Case ChartReport.Constant.enuChartTextAlignment.Center
                        mAxisDateTimeDataLabelAttr.Alignment = "C"
                    Case ChartReport.Constant.enuChartTextAlignment.Far
                        mAxisDateTimeDataLabelAttr.Alignment = "R"
                End Select
                lblDataLabelAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mAxisDateTimeDataLabelAttr)
                lblDataLabelAttrFontColor.BackColor = mAxisDateTimeDataLabelAttr.Brush.Color
                ' The data label format comes from the DataLabel object and is written to the
                ' textbox as it is, with no length check.
                txtDataLabel.Text = .AxisDateTime.DataLabel.FormatStyle
            End If

            With .Legend
                '顯示說明(線條除外)
                If .bShow Then
                    chkIsLegend.Checked = True
                    txtLegendText.Enabled = True
                    txtLegendBorderWidth.Enabled = True
                    txtIconWidth.Enabled = True
                    chkIsLegendBorder.Enabled = True
                    btnLegendSetFont.Enabled = True
                    btnLegendSetTitleAttr.Enabled = True
                    '設定邊框
                    If .bBorder Then
                        ' The border colour button state is set here from bBorder and then set
                        ' again to the same value in the border block below.
                        btnLegendSetBorderColor.Enabled = True
                    Else
                        btnLegendSetBorderColor.Enabled = False
                    End If

                    '說明文字
                    txtLegendText.Text = .Caption.Text
                    '說明標題屬性
                    mLegendTitleAttr.Font = .Caption.Font
                    mLegendTitleAttr.Brush = .Caption.Brush
                    Select Case .Caption.Alignment
                        Case ChartReport.Constant.enuChartTextAlignment.Near
                            mLegendTitleAttr.Alignment = "L"
                        Case ChartReport.Constant.enuChartTextAlignment.Center
                            mLegendTitleAttr.Alignment = "C"
                        Case ChartReport.Constant.enuChartTextAlignment.Far
                            mLegendTitleAttr.Alignment = "R"
                    End Select
                    lblLegendTitleAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mLegendTitleAttr)
                    lblLegendTitleFontColor.BackColor = mLegendTitleAttr.Brush.Color

                    '說明字型屬性
                    mLegendFontAttr.Font = .Font
                    mLegendFontAttr.Brush = .Brush
                    ' Legend body text is always shown as left-aligned, whatever alignment the
                    ' stored brush and font come with.
                    mLegendFontAttr.Alignment = "L"
                    lblLegendFontAttr.Text = tmpUtil.GenTextAttrStringByTextAttr(mLegendFontAttr)
                    lblLegendFontColor.BackColor = mLegendFontAttr.Brush.Color

                    ' The icon width is later checked in CheckFormObj, but only while the legend
                    ' checkbox is ticked.
                    txtIconWidth.Text = CStr(.IconWidth)

                    ' This block also sets the border checkbox, width text and colour swatch,
                    ' which the earlier bBorder test leaves alone.
                    If .bBorder Then
                        chkIsLegendBorder.Checked = True
                        txtLegendBorderWidth.Enabled = True
                        btnLegendSetBorderColor.Enabled = True
                        txtLegendBorderWidth.Text = CStr(.BorderPen.Width)
                        lblLegendBorderColor.BackColor = .BorderPen.Color
                    Else
                        chkIsLegendBorder.Checked = False
                        txtLegendBorderWidth.Enabled = False
                        btnLegendSetBorderColor.Enabled = False
                    End If
                Else
                    chkIsLegend.Checked = False
                    txtLegendText.Enabled = False
                    txtLegendBorderWidth.Enabled = False
                    txtIconWidth.Enabled = False
                    chkIsLegendBorder.Enabled = False
                    btnLegendSetBorderColor.Enabled = False
                    btnLegendSetFont.Enabled = False
                    btnLegendSetTitleAttr.Enabled = False
                End If
            End With
            ' A stored interval of 0 means continuity checking is off, and the combo text is then
            ' left unset. Any non-zero value, for example 300, ticks the checkbox and shows "300".
            If .DateTimeIntervalForContinuousData.Value = 0 Then
                chkDataContinuityDefinition.Checked = False
            Else
                chkDataContinuityDefinition.Checked = True
                cmbDataTimeIntervalForContionousData.Text = CStr(.DateTimeIntervalForContinuousData.Value)
            End If
            ' This writes to mDBReportConfigGcf during the load, forcing the unit to "SEC"
            ' whatever unit was stored.
            .DateTimeIntervalForContinuousData.Unit = "SEC"

            'Interval Aggregation
            chkEnableAggregation.Checked = .AggregationDef.bIsEnabled
            ' The interval value and unit combos are filled only when aggregation is enabled.
            ' Otherwise they keep their blank-form text.
            If .AggregationDef.bIsEnabled Then
                cmbIntervalValue.Text = CStr(.AggregationDef.ReportDateTimeInterval.Value)
                cmbIntervalUnit.Text = .AggregationDef.ReportDateTimeInterval.Unit
            End If
        End With


        'Apply form data status
        Call RefreshFormObj()

    End Sub

    ''' <summary>
    ''' Returns True only when every active check passes. The first failure shows an MLMsgBox under
    ''' the given message key, sets mFocusObj and leaves via Exit Function, which returns the
    ''' Boolean default False. The checks run in this order: Y line width, Y grid width, X line
    ''' width, X grid width, legend icon width, legend border width, then aggregation.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpResult As Boolean = False
        Dim tmpMsgResult As MsgBoxResult

        ' Cleared at the start so a control from an earlier failed check is not reported again. It
        ' stays Nothing when every check passes.
        mFocusObj = Nothing

        ' A width must be numeric and at least 1. For example, "abc" fails IsNumeric, "0.5" is
        ' numeric but Val gives 0.5 < 1, and "2" passes.
        If Not IsNumeric(txtAxisYLineWidth.Text) Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisYLineWidthError", tmpMsgResult)
            mFocusObj = txtAxisYLineWidth
            Exit Function
        ElseIf Val(txtAxisYLineWidth.Text) < 1 Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisYLineWidthError", tmpMsgResult)
            mFocusObj = txtAxisYLineWidth
            Exit Function
        End If

        ' Grid line width is checked only while its checkbox is ticked, so text in the disabled
        ' box is ignored.
        If chkIsAxisYLine.Checked Then
            If Not IsNumeric(txtAxisYTickLineWidth.Text) Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisYTickLineWidthError", tmpMsgResult)
                mFocusObj = txtAxisYTickLineWidth
                Exit Function
            ElseIf Val(txtAxisYTickLineWidth.Text) < 1 Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisYTickLineWidthError", tmpMsgResult)
                mFocusObj = txtAxisYTickLineWidth
                Exit Function
            End If
        End If

        ' X axis line width uses the same rule as the Y axis: numeric and at least 1.
        If Not IsNumeric(txtAxisXLineWidth.Text) Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisXLineWidthError", tmpMsgResult)
            mFocusObj = txtAxisXLineWidth
            Exit Function
        ElseIf Val(txtAxisXLineWidth.Text) < 1 Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisXLineWidthError", tmpMsgResult)
            mFocusObj = txtAxisXLineWidth
            Exit Function
        End If

        ' X axis grid line width is checked only while chkIsAxisXLine is ticked.
        If chkIsAxisXLine.Checked Then
            If Not IsNumeric(txtAxisXTickLineWidth.Text) Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisXTickLineWidthError", tmpMsgResult)
                mFocusObj = txtAxisXTickLineWidth
                Exit Function
            ElseIf Val(txtAxisXTickLineWidth.Text) < 1 Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgAxisXTickLineWidthError", tmpMsgResult)
                mFocusObj = txtAxisXTickLineWidth
                Exit Function
            End If
        End If

        ' Icon and border widths are checked only when the legend is shown, and border width only
        ' when the border is also ticked.
        If chkIsLegend.Checked Then
            If Not IsNumeric(txtIconWidth.Text) Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgIconWidthError", tmpMsgResult)
                mFocusObj = txtIconWidth
                Exit Function
            ElseIf Val(txtIconWidth.Text) < 1 Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgIconWidthError", tmpMsgResult)
                mFocusObj = txtIconWidth
                Exit Function
            End If

            If chkIsLegendBorder.Checked Then
                If Not IsNumeric(txtLegendBorderWidth.Text) Then
                    Call MLMsgBox(MsgBoxStyle.Critical, "msgLegendBorderWidthError", tmpMsgResult)
                    mFocusObj = txtLegendBorderWidth
                    Exit Function
                ElseIf Val(txtLegendBorderWidth.Text) < 1 Then
                    Call MLMsgBox(MsgBoxStyle.Critical, "msgLegendBorderWidthError", tmpMsgResult)
                    mFocusObj = txtLegendBorderWidth
                    Exit Function
                End If
            End If
        End If


        ' With aggregation enabled, the trimmed interval value must be non-empty and numeric, and
        ' the unit must be non-empty. The unit text is not compared against any list.
        If chkEnableAggregation.Checked Then
            If Len(Trim(cmbIntervalValue.Text)) = 0 Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgIntervalEmpty", tmpMsgResult)
                mFocusObj = cmbIntervalValue
                Exit Function
            ElseIf Not IsNumeric(Trim(cmbIntervalValue.Text)) Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgIntervalNotInteger", tmpMsgResult)
                mFocusObj = cmbIntervalValue
                Exit Function
            ElseIf Len(Trim(cmbIntervalUnit.Text)) = 0 Then
                Call MLMsgBox(MsgBoxStyle.Critical, "msgTimeUnitEmpty", tmpMsgResult)
                mFocusObj = cmbIntervalUnit
                Exit Function
            End If
        End If
        ' Only reached when no check above has exited, so True means every active field passed.
        tmpResult = True

        Return tmpResult
    End Function

End Class
