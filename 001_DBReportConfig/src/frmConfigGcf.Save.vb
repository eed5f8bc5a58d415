' Copies this chart-report dialog's controls into the chart settings of the report chosen by
' mGroupIndex and mReportIndex, resets the controls to defaults for a blank chart, and handles the
' buttons and check boxes that edit colors and text attributes. SaveFormObj reads three kinds of
' input: the rows of lstDataSeries, the axis and legend controls, and the form-level attribute
' fields such as mAxisYTitleAttr. The attribute buttons keep those fields current through
' EditTextAtrr. btnOK_Click calls SaveFormObj only after CheckFormObj passes. The check-box
' handlers keep dependent controls enabled or disabled to match their box.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DBValueDef
Imports DBRTConfigMain
Imports MLDNetUtil

Partial Public Class frmConfigGcf
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Builds every setting afresh from the controls, apart from the interval fields when
	''' aggregation is off and the legend fields when the legend is hidden. Both keep whatever they
	''' held before.
	''' </summary>
	Sub SaveFormObj()
        Dim i As Integer
        Dim j As Integer
        Dim m_DBReportConfigClassUtil As New DBReportConfigClassUtil
        Dim tmpFontSize As Integer
        Dim tmpFontStyle As FontStyle
        Dim bIsEnabled As Boolean
        Dim tmpDataSeries As ListViewItem
        Dim tmpFontAttr As DBReportConfigClassUtil.DBReportConfigTextAttr
        Dim aTmpStr() As String
		
        Dim tmpGroup As DBReportConfigClassUtil.DBReportGroup
        ' mGroupIndex and mReportIndex must be valid indices into gDBReportConfig, or the array
        ' access throws before anything is written.
        tmpGroup = DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex)
        Dim m_DBReportConfigGcf As DBReportConfigClassUtil.DBReportConfigGcf
        m_DBReportConfigGcf = tmpGroup.aDBReport(mReportIndex).DBReportConfigGcf
		
        With m_DBReportConfigGcf.AggregationDef
            ' When aggregation is unchecked, only the flag is cleared; ReportDateTimeInterval
            ' keeps its previous value and unit.
            If Not chkEnableAggregation.Checked Then
                .bIsEnabled = False
                bIsEnabled = False
            Else
                .bIsEnabled = True
                bIsEnabled = True
                .ReportDateTimeInterval.Value = cmbIntervalValue.Text
                ' The combo shows localized unit names, so each case compares against MLText for a
                ' unit key and stores a fixed keyword. For example, if the combo shows the
                ' localized minute text, Unit becomes "MINUTE". Text that matches no case leaves
                ' Unit unchanged.
                Select Case cmbIntervalUnit.Text
                    Case MLText("strIntervalUnit_Second", False)
                        .ReportDateTimeInterval.Unit = "SECOND"
                    Case MLText("strIntervalUnit_Minute", False)
                        .ReportDateTimeInterval.Unit = "MINUTE"
                    Case MLText("strIntervalUnit_Hour", False)
                        .ReportDateTimeInterval.Unit = "HOUR"
                    Case MLText("strIntervalUnit_Day", False)
                        .ReportDateTimeInterval.Unit = "DAY"
                    Case MLText("strIntervalUnit_Month", False)
                        .ReportDateTimeInterval.Unit = "MONTH"
                    Case MLText("strIntervalUnit_Year", False)
                        .ReportDateTimeInterval.Unit = "YEAR"
                End Select
            End If
        End With
		
        ' Clearing both arrays and the group regression flag lets the loop rebuild them with one
        ' slot per list row. With an empty list, both arrays stay Nothing and regression stays
        ' disabled.
        i = 0
        m_DBReportConfigGcf.aDataSeriesDef = Nothing
        m_DBReportConfigGcf.RegressionDef.aColumnRegressDef = Nothing
        m_DBReportConfigGcf.RegressionDef.bIsEnabled = False

        ' Each ListViewItem is one series, and SubItems(0) is the item's own text. Columns 0 to 17
        ' are, in order: column name, legend, line flag, line width, line color, shape, size, fill
        ' flag, fill color, border flag, border color, label flag, font name, font size, font
        ' style, label color, label alignment and label format. The Tags of columns 18 and 19 hold
        ' colon-separated option strings.
        For Each tmpDataSeries In lstDataSeries.Items
            ' i starts at 0, so the first row creates a one-element array and each later row adds
            ' one slot. This keeps aDataSeriesDef parallel to the list order.
            ReDim Preserve m_DBReportConfigGcf.aDataSeriesDef(i)
            m_DBReportConfigGcf.aDataSeriesDef(i) = New ChartReport.DataSeriesDef
            tmpFontAttr = New DBReportConfigClassUtil.DBReportConfigTextAttr
            Dim m_DataSeriesDef As ChartReport.DataSeriesDef
            m_DataSeriesDef = m_DBReportConfigGcf.aDataSeriesDef(i)
            With m_DataSeriesDef

                .DataColumnName = tmpDataSeries.SubItems.Item(0).Text
                .LegendText = tmpDataSeries.SubItems.Item(1).Text
                ' Flags are stored as text. UCase makes "True", "TRUE" and "true" all count as
                ' set, and any other text counts as not set.
                If UCase(tmpDataSeries.SubItems.Item(2).Text) = "TRUE" Then
                    .bLine = True
                Else
                    .bLine = False
                End If
                ' A series drawn without a line has an empty width column, which Val reads as 0.
                .LinePen.Width = Val(tmpDataSeries.SubItems.Item(3).Text)
                .LinePen.Color = m_DBReportConfigClassUtil.GetFontColor(tmpDataSeries.SubItems.Item(4).Text)
                .Symbol.ShapeID = tmpDataSeries.SubItems.Item(5).Text
                .Symbol.Size = tmpDataSeries.SubItems.Item(6).Text
                If UCase(tmpDataSeries.SubItems.Item(7).Text) = "TRUE" Then
                    .Symbol.bFill = True
                    .Symbol.Brush.Color = m_DBReportConfigClassUtil.GetFontColor(tmpDataSeries.SubItems.Item(8).Text)
                Else
                    .Symbol.bFill = False
                    ' With fill off, the brush is set to Black rather than left at a color from an
                    ' earlier save.
                    .Symbol.Brush.Color = System.Drawing.Color.Black
                End If
                If UCase(tmpDataSeries.SubItems.Item(9).Text) = "TRUE" Then
                    .Symbol.bBolder = True
                    .Symbol.Pen.Color = m_DBReportConfigClassUtil.GetFontColor(tmpDataSeries.SubItems.Item(10).Text)
                Else
                    .Symbol.bBolder = False
                    .Symbol.Pen.Color = System.Drawing.Color.Black
                End If
                If UCase(tmpDataSeries.SubItems.Item(11).Text) = "TRUE" Then
                    .bDataLabel = True
                    ' Under Option Strict Off, these lines convert the column text implicitly. The
                    ' size is rounded to Integer, so "10.5" becomes 10. The style column must hold
                    ' a numeric FontStyle value, such as "1" for Bold, or the conversion throws.
                    tmpFontSize = tmpDataSeries.SubItems.Item(13).Text
                    tmpFontStyle = tmpDataSeries.SubItems.Item(14).Text
                    ' tmpFontAttr is created fresh for each row and only carries the Font built
                    ' from the name in column 12.
                    tmpFontAttr.Font = New System.Drawing.Font(tmpDataSeries.SubItems.Item(12).Text, tmpFontSize, tmpFontStyle)
                    .DataLabel.Alignment = tmpDataSeries.SubItems.Item(16).Text
                    .DataLabel.Font = tmpFontAttr.Font
                    .DataLabel.Brush.Color = m_DBReportConfigClassUtil.GetFontColor(tmpDataSeries.SubItems.Item(15).Text)
                    .DataLabel.FormatStyle = tmpDataSeries.SubItems.Item(17).Text

                Else
                    ' With labels off, DataLabel keeps the defaults of the DataSeriesDef created
                    ' for this row.
                    .bDataLabel = False
                End If
                aTmpStr = Nothing
                ' The Tag is read by position as
                ' method:ignoreNoData:ignoreNotAvailable:notAvailableList. Trailing fields that
                ' are absent leave the new object's defaults, and fields after the fourth are
                ' ignored. For example, "2:1:0:N/A,--" gives CalMethod "2", bIgnoreNoData True,
                ' bIgnoreNotAvailableData False and the list {"N/A", "--"}.
                aTmpStr = Split(CStr(tmpDataSeries.SubItems.Item(18).Tag), ":")
                For j = 0 To UBound(aTmpStr)
                    Select Case j
                        Case 0 : .CalMethod = aTmpStr(0)
                        Case 1
                            ' This compares a string with a number, so the text is converted to a
                            ' number and "1" matches. Non-numeric text throws here, unlike the Val
                            ' tests on the regression fields, which read it as 0.
                            If aTmpStr(1) = 1 Then
                                .bIgnoreNoData = True
                            Else
                                .bIgnoreNoData = False
                            End If
                        Case 2
                            If aTmpStr(2) = 1 Then
                                .bIgnoreNotAvailableData = True
                            Else
                                .bIgnoreNotAvailableData = False
                            End If
                        Case 3 : .aNotAvailableString = Split(aTmpStr(3), ",")
                    End Select
                Next
            End With
            ' The regression array grows at the same index i as the series array, so entry i of
            ' each describes the same list row.
            ReDim Preserve m_DBReportConfigGcf.RegressionDef.aColumnRegressDef(i)
            m_DBReportConfigGcf.RegressionDef.aColumnRegressDef(i) = New AggregateUtil.ColumnRegressionDef
            aTmpStr = Nothing
            ' This Tag is read by position as method:noRecord:noData:notAvailable. For example,
            ' "1:0:1:1" enables regression for this column and for the group, clears
            ' bAutoRegressionForNoRecord, and sets the NoData and NotAvailableData flags.
            aTmpStr = Split(CStr(tmpDataSeries.SubItems.Item(19).Tag), ":")
            With m_DBReportConfigGcf.RegressionDef
                For j = 0 To UBound(aTmpStr)
                    Select Case j
                        Case 0
                            ' RegressMethod keeps the raw text, and only a method that Val reads
                            ' as 1 enables the column. A method of "2" is stored but leaves
                            ' bIsEnabled False.
                            .aColumnRegressDef(i).RegressMethod = aTmpStr(0)
                            ' In this single-line If, both statements after Then run only when the
                            ' method is 1. The group-wide RegressionDef.bIsEnabled is cleared
                            ' before the loop and set True here when any column enables it.
                            If Val(aTmpStr(0)) = 1 Then .bIsEnabled = True : .aColumnRegressDef(i).bIsEnabled = True Else .aColumnRegressDef(i).bIsEnabled = False
                        Case 1 : If Val(aTmpStr(1)) = 1 Then .aColumnRegressDef(i).bAutoRegressionForNoRecord = True Else .aColumnRegressDef(i).bAutoRegressionForNoRecord = False
                        Case 2 : If Val(aTmpStr(2)) = 1 Then .aColumnRegressDef(i).bAutoRegressionForNoData = True Else .aColumnRegressDef(i).bAutoRegressionForNoData = False
                        Case 3
                            If Val(aTmpStr(3)) = 1 Then
                                .aColumnRegressDef(i).bAutoRegressionForNotAvailableData = True
                            Else
                                .aColumnRegressDef(i).bAutoRegressionForNotAvailableData = False
                            End If
                    End Select
                Next
            End With
            ' i advances only after both parallel arrays have their entry for this row.
            i = i + 1
        Next
        With m_DBReportConfigGcf.AxisY
            With .Title
                .Text = txtAxisYTitle.Text
                .Font = mAxisYTitleAttr.Font
                .Brush = mAxisYTitleAttr.Brush
                ' The attribute fields store alignment as "L", "C" or "R", which map to 1, 2 and
                ' 3. Any other code leaves the previous Alignment in place.
                Select Case mAxisYTitleAttr.Alignment
                    Case "L" : .Alignment = 1
                    Case "C" : .Alignment = 2
                    Case "R" : .Alignment = 3
                End Select
            End With
            ' Val reads leading digits and gives 0 for non-numeric text. For example, "2px"
            ' becomes 2 and "abc" becomes 0.
            .Pen.Width = Val(txtAxisYLineWidth.Text)
            .Pen.Color = lblAxisYLineColor.BackColor
            ' Mode 1 is auto and 0 is user-defined. This method stores only the mode; it does not
            ' write Min, Max or the tick intervals.
            If rdoAxisYAutoScale.Checked Then
                .AutoScaleMode = 1
            Else
                .AutoScaleMode = 0     'user define
            End If
            If chkIsAxisYLine.Checked Then
                .bGridLine = True
                .GridPen.Width = Val(txtAxisYTickLineWidth.Text)
                .GridPen.Color = lblAxisYTickLineColor.BackColor
            Else
                ' With grid lines off, GridPen keeps its previous width and color.
                .bGridLine = False
            End If
            If chkAxisYMajorTickLabel.Checked Then
                .bTickLabel = True
                ' The format text is saved only when tick labels are on. The tick-label font,
                ' brush and alignment below are saved either way.
                .TickLabel.FormatStyle = txtAxisYTickLabelFormat.Text
            Else
                .bTickLabel = False
            End If
            .TickLabel.Font = mAxisYTickLabelAttr.Font
            .TickLabel.Brush = mAxisYTickLabelAttr.Brush
            Select Case mAxisYTickLabelAttr.Alignment
                Case "L" : .TickLabel.Alignment = 1
                Case "C" : .TickLabel.Alignment = 2
                Case "R" : .TickLabel.Alignment = 3
            End Select
        End With

        ' The date-time axis is filled from the X-axis controls. Its AutoScaleMode is always 1,
        ' because this dialog offers no user-defined scale for it.
        With m_DBReportConfigGcf.AxisDateTime
            With .Title
                .Text = txtAxisXTitle.Text
                .Font = mAxisXTitleAttr.Font
                .Brush = mAxisXTitleAttr.Brush
                Select Case mAxisXTitleAttr.Alignment
                    Case "L" : .Alignment = 1
                    Case "C" : .Alignment = 2
                    Case "R" : .Alignment = 3
                End Select
            End With
            .Pen.Width = Val(txtAxisXLineWidth.Text)
            .Pen.Color = lblAxisXLineColor.BackColor
            .AutoScaleMode = 1
            If chkIsAxisXLine.Checked Then
                .bGridLine = True
                .GridPen.Width = Val(txtAxisXTickLineWidth.Text)
                .GridPen.Color = lblAxisXTickLineColor.BackColor
            Else
                .bGridLine = False
            End If


            ' The X-axis tick label has no format field here. The date text format comes from
            ' txtDataLabel instead, trimmed of surrounding spaces.
            If chkAxisXMajorTickLabel.Checked Then
                .bTickLabel = True
            Else
                .bTickLabel = False
            End If
            .TickLabel.Font = mAxisXTickLabelAttr.Font
            .TickLabel.Brush = mAxisXTickLabelAttr.Brush
            Select Case mAxisXTickLabelAttr.Alignment
                Case "L" : .TickLabel.Alignment = 1
                Case "C" : .TickLabel.Alignment = 2
                Case "R" : .TickLabel.Alignment = 3
            End Select
            ' The flag follows the check box, but the label font, brush, alignment and format are
            ' saved whether or not it is checked.
            .bDataLabel = chkDataLabel.Checked
            .DataLabel.Font = mAxisDateTimeDataLabelAttr.Font
            .DataLabel.Brush = mAxisDateTimeDataLabelAttr.Brush
            Select Case mAxisDateTimeDataLabelAttr.Alignment
                Case "L" : .DataLabel.Alignment = 1
                Case "C" : .DataLabel.Alignment = 2
                Case "R" : .DataLabel.Alignment = 3
            End Select
            .DataLabel.FormatStyle = Trim(txtDataLabel.Text)

        End With

        With m_DBReportConfigGcf.Legend
            ' A hidden legend also clears bBorder. Its caption, fonts, icon width and border pen
            ' keep their earlier values.
            If chkIsLegend.Checked = False Then
                .bShow = False
                .bBorder = False
            Else
                .bShow = True
                .Caption.Text = txtLegendText.Text
                .Caption.Font = mLegendTitleAttr.Font
                .Caption.Brush = mLegendTitleAttr.Brush
                Select Case mLegendTitleAttr.Alignment
                    Case "C" : .Caption.Alignment = 2
                    Case "L" : .Caption.Alignment = 1
                    Case "R" : .Caption.Alignment = 3
                End Select
                .Font = mLegendFontAttr.Font
                .Brush = mLegendFontAttr.Brush
                .IconWidth = Val(txtIconWidth.Text)
                If chkIsLegendBorder.Checked = False Then
                    .bBorder = False
                Else
                    .bBorder = True
                    .BorderPen.Width = Val(txtLegendBorderWidth.Text)
                    .BorderPen.Color = lblLegendBorderColor.BackColor
                End If
            End If
        End With

        With m_DBReportConfigGcf
            ' The unit is fixed as "SEC", so the combo text is read as seconds. For example, "60"
            ' gives 60. When the continuity box is unchecked, Value is 0.
            .DateTimeIntervalForContinuousData.Unit = "SEC"
            If chkDataContinuityDefinition.Checked Then
                .DateTimeIntervalForContinuousData.Value = Val(Me.cmbDataTimeIntervalForContionousData.Text)
            Else
                .DateTimeIntervalForContinuousData.Value = 0
            End If
        End With
	End Sub
	
	''' <summary>
	''' Nothing is saved unless CheckFormObj passes. Ending the dialog through DialogResult keeps
	''' the form instance so the caller can read mIsOK. The modified flag and Save menu are set
	''' only on OK.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            SaveFormObj()
            mIsOK = True

            Me.DialogResult = DialogResult.OK

            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            ' focus is called late-bound under Option Strict Off. Nothing happens when mFocusObj
            ' is Nothing.
            If mFocusObj IsNot Nothing Then mFocusObj.focus()
        End If
	End Sub
	
	''' <summary>
	''' Closes without calling SaveFormObj and without touching gIsModified or the Save menu.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False

        Me.DialogResult = DialogResult.Cancel
	End Sub

    ''' <summary>
    ''' Sets the controls for a new, empty chart. Widths become 2, colors become black, the Y axis
    ''' is set to auto scale, and boxes that are unchecked have their dependent controls disabled
    ''' here directly. Setting Checked in code does not raise the Click handlers that would
    ''' otherwise do this.
    ''' </summary>
    Sub LoadBlankFormObj()
        With Me
            .lstDataSeries.Items.Clear()
            .txtAxisYTitle.Text = Space(0)
            ' Assigning the number 2 to Text is converted to the string "2" under Option Strict
            ' Off.
            .txtAxisYLineWidth.Text = 2
            .lblAxisYLineColor.BackColor = System.Drawing.Color.Black
            .rdoAxisYAutoScale.Checked = True
            .btnAxisYCalcTick.Enabled = False
            .chkIsAxisYLine.Checked = False
            .txtAxisYTickLineWidth.Text = 2
            .txtAxisYTickLineWidth.Enabled = False
            .btnAxisYSetTickLineColor.Enabled = False
            .lblAxisYTickLineColor.BackColor = System.Drawing.Color.Black
            .chkAxisYMajorTickLabel.Checked = False
            .btnAxisYSetMajorTickLabel.Enabled = False
            .txtAxisYTickLabelFormat.Enabled = False
            .txtAxisYTickLabelFormat.Text = Space(0)
            .txtAxisXTitle.Text = Space(0)
            .txtAxisXLineWidth.Text = 2
            .lblAxisXLineColor.BackColor = System.Drawing.Color.Black
            .chkIsAxisXLine.Checked = False
            .txtAxisXTickLineWidth.Text = 2
            .txtAxisXTickLineWidth.Enabled = False
            .btnAxisXSetTickLineColor.Enabled = False
            .lblAxisXTickLineColor.BackColor = System.Drawing.Color.Black
            .chkAxisXMajorTickLabel.Checked = False
            .btnAxisXSetMajorTickLabel.Enabled = False
            Dim tmpDBReportConfigClassUtil As New DBReportConfigClassUtil
            Dim tmpDBReportConfigUtil As New DBReportConfigUtil

            Dim tmpFontAttr As DBReportConfigClassUtil.DBReportConfigTextAttr
            tmpFontAttr = New DBReportConfigClassUtil.DBReportConfigTextAttr
            ' The default date-label attribute is a 12-point regular font in the named face,
            ' centered and black. It is shown through GenTextAttrStringByTextAttr, the same
            ' formatter the attribute buttons use.
            tmpFontAttr.Font = New System.Drawing.Font("細明體", 12, FontStyle.Regular)
            tmpFontAttr.Alignment = "C"
            tmpFontAttr.Brush.Color = System.Drawing.Color.Black
            .lblDataLabelAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(tmpFontAttr)
            .lblDataLabelAttrFontColor.BackColor = tmpFontAttr.Brush.Color
            ' This is the default text format for the date-time data label, which SaveFormObj
            ' later stores as DataLabel.FormatStyle.
            .txtDataLabel.Text = "yyyy/MM/dd HH:mm"
            .chkIsLegendBorder.Checked = True
            .txtLegendText.Enabled = True
            .txtLegendText.Text = Space(0)
            .btnLegendSetTitleAttr.Enabled = False
            .btnLegendSetFont.Enabled = False
            .txtIconWidth.Enabled = False
            .txtIconWidth.Text = 2
            .chkIsLegendBorder.Enabled = True
            .txtLegendBorderWidth.Enabled = False
            .txtLegendBorderWidth.Text = 2
            .btnLegendSetBorderColor.Enabled = False
            .lblLegendBorderColor.BackColor = System.Drawing.Color.Black
            ' This selects the sixth entry, so the combo must already hold at least six items or
            ' the assignment throws.
            cmbDataTimeIntervalForContionousData.SelectedIndex = 5
            cmbDataTimeIntervalForContionousData.Enabled = False
            chkEnableAggregation.Checked = False

        End With

    End Sub

    Private Sub btnLegendSetBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLegendSetBorderColor.Click
        ' Passing the BackColor property ByRef makes VB copy it in and write it back after the
        ' call, so the label's color shows the choice made in the dialog.
        ChangeColor(lblLegendBorderColor.BackColor)
    End Sub
	
	''' <summary>
	''' Seeds the color dialog with the current color. Any result other than Cancel copies the
	''' chosen color into tmpColor and returns True. On Cancel, tmpColor is left unchanged and the
	''' function returns False. The click handlers ignore the return value.
	''' </summary>
	Function ChangeColor(ByRef tmpColor As System.Drawing.Color) As Boolean
		Dim bChangeColor As Boolean
		Dim bRet As Short
		
		bChangeColor = False
        Dim aColor As System.Drawing.Color
        aColor = tmpColor
        ColorDialog1.Color = tmpColor
        ' The DialogResult value is stored in a Short through an implicit conversion and compared
        ' back against DialogResult.Cancel.
        bRet = ColorDialog1.ShowDialog
        If bRet <> System.Windows.Forms.DialogResult.Cancel Then
            aColor = ColorDialog1.Color
            bChangeColor = True
            tmpColor = aColor
        End If
        ChangeColor = bChangeColor
	End Function
	
	Private Sub btnAxisYSetLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisYSetLineColor.Click
		ChangeColor(lblAxisYLineColor.BackColor)
	End Sub
	
	Private Sub btnAxisYSetTickLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisYSetTickLineColor.Click
		ChangeColor(lblAxisYTickLineColor.BackColor)
	End Sub
	
	Private Sub btnAxisXSetLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisXSetLineColor.Click
		ChangeColor(lblAxisXLineColor.BackColor)
	End Sub
	
	Private Sub btnAxisXSetTickLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisXSetTickLineColor.Click
		ChangeColor(lblAxisXTickLineColor.BackColor)
	End Sub
	
	''' <summary>
	''' EditTextAtrr edits the form field mAxisYTitleAttr, which SaveFormObj copies into the Y-axis
	''' title. The label text and the color swatch are refreshed only when it reports a change.
	''' </summary>
	Private Sub btnAxisYSetTitleAttr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisYSetTitleAttr.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mAxisYTitleAttr)
        If bValueChanged Then
            lblAxisYTitleAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mAxisYTitleAttr)
            lblAxisYTitleFontColor.BackColor = mAxisYTitleAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Edits mAxisYTickLabelAttr, the source of the Y-axis tick-label font, brush and alignment in
	''' SaveFormObj.
	''' </summary>
	Private Sub btnAxisYSetMajorTickLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisYSetMajorTickLabel.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mAxisYTickLabelAttr)
        If bValueChanged Then
            lblAxisYMajorTickLabelAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mAxisYTickLabelAttr)
            lblAxisYMajorTickLabelFontColor.BackColor = mAxisYTickLabelAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Edits mAxisXTitleAttr, which SaveFormObj copies into the date-time axis title.
	''' </summary>
	Private Sub btnAxisXSetTitleAttr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisXSetTitleAttr.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mAxisXTitleAttr)
        If bValueChanged Then
            lblAxisXTitleAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mAxisXTitleAttr)
            lblAxisXTitleFontColor.BackColor = mAxisXTitleAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Edits mAxisXTickLabelAttr, which SaveFormObj copies into the date-time axis tick label.
	''' </summary>
	Private Sub btnAxisXSetMajorTickLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisXSetMajorTickLabel.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mAxisXTickLabelAttr)
        If bValueChanged Then
            lblAxisXMajorTickLabelAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mAxisXTickLabelAttr)
            lblAxisXMajorTickLabelFontColor.BackColor = mAxisXTickLabelAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Edits mLegendTitleAttr, which SaveFormObj uses for the legend caption when the legend is
	''' shown.
	''' </summary>
	Private Sub btnLegendSetTitleAttr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLegendSetTitleAttr.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mLegendTitleAttr)
        If bValueChanged Then
            lblLegendTitleAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mLegendTitleAttr)
            lblLegendTitleFontColor.BackColor = mLegendTitleAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Edits mLegendFontAttr, which SaveFormObj uses for the legend entry font and brush.
	''' </summary>
	Private Sub btnLegendSetFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLegendSetFont.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        Dim bValueChanged As Boolean
        bValueChanged = m_DBReportConfigUtil.EditTextAtrr(mLegendFontAttr)
        If bValueChanged Then
            lblLegendFontAttr.Text = m_DBReportConfigUtil.GenTextAttrStringByTextAttr(mLegendFontAttr)
            lblLegendFontColor.BackColor = mLegendFontAttr.Brush.Color
        End If
	End Sub
	
	''' <summary>
	''' Each radio button has both a Click and a CheckedChanged handler. CheckedChanged also fires
	''' when Checked is set in code, as in LoadBlankFormObj, so btnAxisYCalcTick follows whichever
	''' radio button is checked.
	''' </summary>
	Private Sub rdoAxisYAutoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAxisYAutoScale.Click
		If rdoAxisYAutoScale.Checked Then btnAxisYCalcTick.Enabled = False
	End Sub
	
	Private Sub rdoAxisYUserDefine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAxisYUserDefine.Click
		If rdoAxisYUserDefine.Checked Then btnAxisYCalcTick.Enabled = True
	End Sub
	
	Private Sub rdoAxisYUserDefine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAxisYUserDefine.CheckedChanged
		If rdoAxisYUserDefine.Checked Then btnAxisYCalcTick.Enabled = True
	End Sub
	
	Private Sub rdoAxisYAutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAxisYAutoScale.CheckedChanged
		If rdoAxisYAutoScale.Checked Then btnAxisYCalcTick.Enabled = False
	End Sub
	
	''' <summary>
	''' Click fires only on user action, which is why LoadBlankFormObj sets these enabled states
	''' itself.
	''' </summary>
	Private Sub chkIsAxisYLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsAxisYLine.Click
        If chkIsAxisYLine.Checked = True Then
            txtAxisYTickLineWidth.Enabled = True
            btnAxisYSetTickLineColor.Enabled = True
        Else
            txtAxisYTickLineWidth.Enabled = False
            btnAxisYSetTickLineColor.Enabled = False
            ' Unchecking resets only the tick line color to black. The width text is kept but
            ' disabled.
            lblAxisYTickLineColor.BackColor = System.Drawing.Color.Black
        End If
	End Sub
	
	Private Sub chkAxisYMajorTickLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAxisYMajorTickLabel.Click
        ' Enables the format text box, its format picker and the attribute button together, so the
        ' format that SaveFormObj saves can only be edited while tick labels are on.
        If chkAxisYMajorTickLabel.Checked = True Then
            txtAxisYTickLabelFormat.Enabled = True
            btnSelectAxisYFormat.Enabled = True
            btnAxisYSetMajorTickLabel.Enabled = True
        Else
            txtAxisYTickLabelFormat.Enabled = False
            btnSelectAxisYFormat.Enabled = False
            btnAxisYSetMajorTickLabel.Enabled = False
            lblAxisYMajorTickLabelFontColor.BackColor = System.Drawing.Color.Black
        End If
	End Sub
	
	Private Sub chkIsAxisXLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsAxisXLine.Click
        If chkIsAxisXLine.Checked = True Then
            txtAxisXTickLineWidth.Enabled = True
            btnAxisXSetTickLineColor.Enabled = True
        Else
            txtAxisXTickLineWidth.Enabled = False
            btnAxisXSetTickLineColor.Enabled = False
            lblAxisXTickLineColor.BackColor = System.Drawing.Color.Black
        End If
	End Sub
	
	Private Sub chkAxisXMajorTickLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAxisXMajorTickLabel.Click
        ' This box has no format field, so only the attribute button is toggled.
        If chkAxisXMajorTickLabel.Checked Then
            btnAxisXSetMajorTickLabel.Enabled = True
        Else
            btnAxisXSetMajorTickLabel.Enabled = False
            lblAxisXMajorTickLabelFontColor.BackColor = System.Drawing.Color.Black
        End If
	End Sub
	
	Private Sub chkIsLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsLegend.Click
		Dim oMsgBox As New MLDNetUtil
		
		' Checking enables all the legend controls. Unchecking asks for confirmation first,
		' because on OK the legend text, widths and colors are reset to their blank defaults.
		If chkIsLegend.Checked Then
			txtLegendText.Enabled = True
			txtIconWidth.Enabled = True
			btnLegendSetTitleAttr.Enabled = True
			btnLegendSetFont.Enabled = True
			btnLegendSetBorderColor.Enabled = True
			chkIsLegendBorder.Enabled = True
			txtLegendBorderWidth.Enabled = True
		Else
			Dim tmpValue As MsgBoxResult
			' The code reads tmpValue after this call as the button the user pressed.
			MLMsgBox(MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "msgDiscardLegend", tmpValue)
			If tmpValue = MsgBoxResult.Ok Then
				txtLegendText.Enabled = False
				txtIconWidth.Enabled = False
				btnLegendSetTitleAttr.Enabled = False
				btnLegendSetFont.Enabled = False
				btnLegendSetBorderColor.Enabled = False
				chkIsLegendBorder.Enabled = False
				txtLegendBorderWidth.Enabled = False
				txtLegendText.Text = Space(0)
				txtIconWidth.Text = 2
				txtLegendBorderWidth.Text = 2
				lblLegendTitleFontColor.BackColor = System.Drawing.Color.Black
				lblLegendFontColor.BackColor = System.Drawing.Color.Black
				lblLegendBorderColor.BackColor = System.Drawing.Color.Black
			Else
				' If the user cancels, the box is checked again. Setting Checked in code does not
				' raise Click, so this handler does not run again.
				chkIsLegend.Checked = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' Runs for both CheckedChanged and Click, so a user click runs it twice. Each run sets the
	''' same state, so the second run changes nothing.
	''' </summary>
	Private Sub chkIsLegendBorder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsLegendBorder.CheckedChanged, chkIsLegendBorder.Click
		If chkIsLegendBorder.Checked Then
			txtLegendBorderWidth.Enabled = True
			btnLegendSetBorderColor.Enabled = True
		Else
			txtLegendBorderWidth.Enabled = False
			btnLegendSetBorderColor.Enabled = False
		End If
	End Sub
	
	
	''' <summary>
	''' EditTick receives Min, Max and the major and minor tick intervals of
	''' mDBReportConfigGcf.AxisY, the form field. SaveFormObj does not write these four values.
	''' </summary>
	Private Sub btnAxisYCalcTick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAxisYCalcTick.Click
        Dim m_DBReportConfigUtil As DBReportConfigUtil
        m_DBReportConfigUtil = New DBReportConfigUtil
        With mDBReportConfigGcf.AxisY
            m_DBReportConfigUtil.EditTick(.Min, .Max, .MajorTickInterval, .MinorTickInterval)
        End With
	End Sub
End Class
