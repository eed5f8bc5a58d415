' Manages the data-series list of a chart report configuration form, where each row of
' lstDataSeries holds one series as 20 text columns covering the name, line, symbol, data label,
' calculation and regression settings. PutColumn2ListItem fills a row from stored series and
' regression definitions. EditDataSeries fills a row from the shared gfrmConfigDataSeries dialog
' after it closes with OK. Both methods encode the calculation and regression options as
' colon-separated strings in the Tag of columns 18 and 19. Most list actions then call
' RefreshFormObj, which enables the edit, delete and move buttons according to the list's focus
' and selection.
Imports System.Drawing
Imports BELVIRELComponentUtil.ComponentUtil
Partial Public Class frmConfigGcf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a row whose text is tmpListItemText and pads it with blank subitems so that it has
    ''' tmpItemCount columns in all. With 20, the loop runs from 2 to 20 and adds 19 blanks, so
    ''' SubItems(0) to SubItems(19) all exist before EditDataSeries writes to them by index. With a
    ''' count below 2, no subitems are added.
    ''' </summary>
    Function AddBlankListViewItem(ByRef tmpListView As ListView, ByVal tmpListItemText As String, ByVal tmpItemCount As Integer) As ListViewItem
        With tmpListView
            AddBlankListViewItem = .Items.Add(tmpListItemText)
            Dim i As Integer
            For i = 2 To tmpItemCount
                AddBlankListViewItem.SubItems.Add("")
            Next
        End With
    End Function

    ''' <summary>
    ''' Writes columns 1 to 19 of an existing row from a stored series and its regression
    ''' definition. Column 0, the field name, is left to the caller. The column layout and the Tag
    ''' formats must stay the same as the ones EditDataSeries writes, because EditDataSeries reads
    ''' the column 19 Tag back when it reopens a row.
    ''' </summary>
    Sub PutColumn2ListItem(ByVal tmpDataSeriesDef As ChartReport.DataSeriesDef, ByVal tmpColumnRegressionDef As AggregateUtil.ColumnRegressionDef, ByRef tmpListViewItem As ListViewItem)
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpStr As String
        Dim tmpCalMethodStr As String
        Dim tmpNotAvailableString As String
        Dim tmpNotAvailableStringItem As String

        With tmpDataSeriesDef
            tmpListViewItem.SubItems(1).Text = .LegendText 'Set Legnd Text
            ' Assigning a Boolean to Text gives "True" or "False", the same strings EditDataSeries
            ' writes for this column.
            tmpListViewItem.SubItems(2).Text = .bLine 'Set Is Line
            ' The width and colour columns are filled only when the series is drawn as a line.
            ' Otherwise they are blanked so that values from an earlier edit do not remain.
            If .bLine Then
                tmpListViewItem.SubItems(3).Text = .LinePen.Width 'Set Line Width
                tmpListViewItem.SubItems(4).Text = tmpDBReportConfigUtil.GenColor2String(.LinePen.Color) 'Line Color
            Else
                tmpListViewItem.SubItems(3).Text = ""
                tmpListViewItem.SubItems(4).Text = ""
            End If

            tmpListViewItem.SubItems(5).Text = .Symbol.ShapeID 'Symbol Shape
            tmpListViewItem.SubItems(6).Text = .Symbol.Size 'Symbol Size
            tmpListViewItem.SubItems(7).Text = .Symbol.bFill 'Fill Color
            If .Symbol.bFill Then
                tmpListViewItem.SubItems(8).Text = tmpDBReportConfigUtil.GenColor2String(.Symbol.Brush.Color) 'Fill Color
            Else
                tmpListViewItem.SubItems(8).Text = ""
            End If
            tmpListViewItem.SubItems(9).Text = .Symbol.bBolder 'Symobol Border
            If .Symbol.bBolder Then
                tmpListViewItem.SubItems(10).Text = tmpDBReportConfigUtil.GenColor2String(.Symbol.Pen.Color) 'Symbol Border Color
            Else
                tmpListViewItem.SubItems(10).Text = ""
            End If

            ' Columns 12 to 17 hold the data-label font name, size, style, colour, alignment and
            ' format. They are all blanked when the series has no data label.
            tmpListViewItem.SubItems(11).Text = .bDataLabel
            If .bDataLabel Then
                tmpListViewItem.SubItems(12).Text = .DataLabel.Font.Name
                tmpListViewItem.SubItems(13).Text = .DataLabel.Font.Size
                tmpListViewItem.SubItems(14).Text = .DataLabel.Font.Style
                tmpListViewItem.SubItems(15).Text = tmpDBReportConfigUtil.GenColor2String(.DataLabel.Brush.Color)
                tmpListViewItem.SubItems(16).Text = .DataLabel.Alignment
                tmpListViewItem.SubItems(17).Text = .DataLabel.FormatStyle
            Else
                tmpListViewItem.SubItems(12).Text = ""
                tmpListViewItem.SubItems(13).Text = ""
                tmpListViewItem.SubItems(14).Text = ""
                tmpListViewItem.SubItems(15).Text = ""
                tmpListViewItem.SubItems(16).Text = ""
                tmpListViewItem.SubItems(17).Text = ""
            End If

            ' Calculation codes 0 to 6 select a localized label. Any other code shows the "Newest"
            ' label, but the raw code is still stored in the Tag below.
            Select Case .CalMethod
                Case 0
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Newest", False)
                Case 1
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Oldest", False)
                Case 2
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Average", False)
                Case 3
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Maximum", False)
                Case 4
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Minimum", False)
                Case 5
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Sum", False)
                Case 6
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Int", False)
                Case Else
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Newest", False)
            End Select
            tmpListViewItem.SubItems(18).Text = tmpCalMethodStr 'Calulate Method

            ' Builds the column 18 Tag as code:ignoreNoData:ignoreNotAvailable:list. For example,
            ' CalMethod 2 with only bIgnoreNoData set and the strings {"x","y"} gives "2:1:0:x,y".
            tmpStr = .CalMethod & ":"
            If .bIgnoreNoData Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            tmpStr = tmpStr & ":"
            If .bIgnoreNotAvailableData Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            ' The list starts empty and items are joined with commas. A missing array therefore
            ' leaves the Tag ending in a bare colon, for example "0:0:0:".
            tmpNotAvailableString = Space(0)
            If .aNotAvailableString IsNot Nothing Then
                For Each tmpNotAvailableStringItem In .aNotAvailableString
                    If Len(tmpNotAvailableString) > 0 Then
                        tmpNotAvailableString = tmpNotAvailableString & "," & tmpNotAvailableStringItem
                    Else
                        tmpNotAvailableString = tmpNotAvailableStringItem
                    End If
                Next
            End If
            tmpStr = tmpStr & ":" & tmpNotAvailableString
            tmpListViewItem.SubItems(18).Tag = tmpStr 'Save All Calulate Data to Tag

        End With

        With tmpColumnRegressionDef
            ' Only methods 0 and 1 have labels. Any other value leaves the column text as it was,
            ' while the Tag still records the number.
            Select Case .RegressMethod
                Case 0
                    tmpListViewItem.SubItems(19).Text = MLDNetUtil.MLText("strNoRegression", False)
                Case 1
                    tmpListViewItem.SubItems(19).Text = MLDNetUtil.MLText("strLinearRegression", False)
            End Select
            ' Builds the column 19 Tag as method:noRecord:noData:notAvailable. For example,
            ' RegressMethod 1 with only the no-data flag set gives "1:0:1:0". EditDataSeries reads
            ' field 0 of this Tag to decide whether regression starts enabled.
            tmpStr = .RegressMethod & ":"
            If .bAutoRegressionForNoRecord Then
                tmpStr = tmpStr & "1" & ":"
            Else
                tmpStr = tmpStr & "0" & ":"
            End If
            If .bAutoRegressionForNoData Then
                tmpStr = tmpStr & "1" & ":"
            Else
                tmpStr = tmpStr & "0" & ":"
            End If
            If .bAutoRegressionForNotAvailableData Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            tmpListViewItem.SubItems(19).Tag = tmpStr
        End With

    End Sub

#Region "Define Form Event Procedure"

    Private Sub btnAddNewField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewField.Click
        ' Passing True makes EditDataSeries open the dialog in add mode. The refresh afterwards
        ' updates the buttons for the new selection.
        EditDataSeries(True)
        RefreshFormObj()
    End Sub

    Private Sub lstDataSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDataSeries.Click
        ' A click on the list gives it focus, which RefreshFormObj requires before it enables any
        ' selection-dependent button.
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' This handler also runs on a double-click of the list, so a double-click opens the selected
    ''' series for editing.
    ''' </summary>
    Private Sub btnEditField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditField.Click, lstDataSeries.DoubleClick
        If lstDataSeries.SelectedItems Is Nothing Then Exit Sub
        EditDataSeries(False)
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Opens the shared series dialog in add mode or edit mode and then copies the dialog's control
    ''' values into a row of lstDataSeries. The order matters: the dialog's controls are read only
    ''' after ShowDialog returns with mIsOK set, and a cancelled dialog exits before any row is
    ''' created or changed.
    ''' </summary>
    Sub EditDataSeries(ByVal tmpIsAddNew As Boolean)
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim EnableAggragation As Boolean = Me.chkEnableAggregation.Checked
        Dim bEnabledRegression As Boolean
        Dim tmpDataName As String, tmpColumnIndex As Integer
        Dim tmpListViewItem As ListViewItem
        ' This flag is always True here and is passed to the dialog in both modes.
        Dim tmpAutoDisplayNameFlag As Boolean = True

        bEnabledRegression = False
        If tmpIsAddNew = True Then
            ' In add mode the dialog receives Nothing for the row, and regression starts disabled.
            With gfrmConfigDataSeries
                .LoadFormObj(mGroupIndex, mReportIndex, True, _
                    tmpAutoDisplayNameFlag, _
                    EnableAggragation, bEnabledRegression, _
                    -1, False, Me.lstDataSeries, Nothing)
                .ShowDialog()
                If .mIsOK = False Then
                    Exit Sub
                End If
                ' The blank 20-column row is added only after the user confirms, so cancelling an
                ' add leaves the list unchanged.
                tmpListViewItem = AddBlankListViewItem(Me.lstDataSeries, "", 20)
            End With
        Else
            If lstDataSeries.SelectedItems Is Nothing Then Exit Sub
            ' The selection is checked again here because this method can be called without going
            ' through the button handler.
            If lstDataSeries.SelectedItems.Count = 0 Then Exit Sub

            tmpListViewItem = lstDataSeries.SelectedItems(0)
            tmpDataName = tmpListViewItem.Text
            tmpColumnIndex = tmpDBReportConfigUtil.FindChartReportColumnIndex(mGroupIndex, mReportIndex, tmpDataName)

            Dim tmpArray() As String
            ' Field 0 of the stored regression Tag is "1" when regression was enabled, so the
            ' dialog reopens with that state.
            tmpArray = Split(tmpListViewItem.SubItems(19).Tag, ":")
            If tmpArray(0) = 1 Then
                bEnabledRegression = True
            End If
            With gfrmConfigDataSeries
                .LoadFormObj(mGroupIndex, mReportIndex, False, _
                    tmpAutoDisplayNameFlag, _
                    EnableAggragation, bEnabledRegression, _
                    -1, False, Me.lstDataSeries, tmpListViewItem)
                .ShowDialog()
                If .mIsOK = False Then
                    Exit Sub
                End If

            End With
        End If

        With gfrmConfigDataSeries
            ' Column 0 is the item's own text, so the row is renamed to the field chosen in the
            ' dialog.
            tmpListViewItem.SubItems(0).Text = .cmbFieldName.Text 'Set Field name

            tmpListViewItem.SubItems(1).Text = .txtLegendText.Text 'Set Legnd Text
            If .chkIsLine.Checked Then
                tmpListViewItem.SubItems(2).Text = "True"
                tmpListViewItem.SubItems(3).Text = .txtLineWidth.Text
                tmpListViewItem.SubItems(4).Text = tmpDBReportConfigUtil.GenColor2String(.lblLineBolor.BackColor) 'Line Color
            Else
                tmpListViewItem.SubItems(2).Text = "False"
                tmpListViewItem.SubItems(3).Text = ""
                tmpListViewItem.SubItems(4).Text = ""
            End If

            ' Each symbol radio button writes its index from 0 to 8. If none is checked, column 5
            ' keeps its previous value, which is blank for a newly added row.
            If .rdoSymbol0.Checked Then tmpListViewItem.SubItems(5).Text = 0
            If .rdoSymbol1.Checked Then tmpListViewItem.SubItems(5).Text = 1
            If .rdoSymbol2.Checked Then tmpListViewItem.SubItems(5).Text = 2
            If .rdoSymbol3.Checked Then tmpListViewItem.SubItems(5).Text = 3
            If .rdoSymbol4.Checked Then tmpListViewItem.SubItems(5).Text = 4
            If .rdoSymbol5.Checked Then tmpListViewItem.SubItems(5).Text = 5
            If .rdoSymbol6.Checked Then tmpListViewItem.SubItems(5).Text = 6
            If .rdoSymbol7.Checked Then tmpListViewItem.SubItems(5).Text = 7
            If .rdoSymbol8.Checked Then tmpListViewItem.SubItems(5).Text = 8

            tmpListViewItem.SubItems(6).Text = .txtSymbolSize.Text
            If .chkFillColor.Checked Then
                tmpListViewItem.SubItems(7).Text = "True"
                tmpListViewItem.SubItems(8).Text = tmpDBReportConfigUtil.GenColor2String(.lblFillColor.BackColor) 'Fill Color
            Else
                tmpListViewItem.SubItems(7).Text = "False"
                tmpListViewItem.SubItems(8).Text = ""
            End If
            If .chkBorder.Checked Then
                tmpListViewItem.SubItems(9).Text = "True"
                tmpListViewItem.SubItems(10).Text = tmpDBReportConfigUtil.GenColor2String(.lblSymbolBoderColor.BackColor) 'Symbol Border Color
            Else
                tmpListViewItem.SubItems(9).Text = "False"
                tmpListViewItem.SubItems(10).Text = ""
            End If
            If .chkDataLabel.Checked Then
                tmpListViewItem.SubItems(11).Text = "True"

                tmpListViewItem.SubItems(12).Text = .mTextAttr.Font.Name
                tmpListViewItem.SubItems(13).Text = .mTextAttr.Font.Size
                tmpListViewItem.SubItems(14).Text = .mTextAttr.Font.Style
                tmpListViewItem.SubItems(15).Text = tmpDBReportConfigUtil.GenColor2String(.mTextAttr.Brush.Color)
                ' The dialog stores alignment as a letter, but the column stores a number: L
                ' becomes 1, C becomes 2 and R becomes 3. Any other value leaves the column
                ' unchanged.
                Select Case .mTextAttr.Alignment
                    Case "C"
                        tmpListViewItem.SubItems(16).Text = 2
                    Case "L"
                        tmpListViewItem.SubItems(16).Text = 1
                    Case "R"
                        tmpListViewItem.SubItems(16).Text = 3
                End Select
                tmpListViewItem.SubItems(17).Text = .lblDataLabelFormat.Text
            Else
                tmpListViewItem.SubItems(11).Text = "False"
                ' Space(0) is an empty string, so this blanks the data-label columns the same way
                ' PutColumn2ListItem does.
                tmpListViewItem.SubItems(12).Text = Space(0)
                tmpListViewItem.SubItems(13).Text = Space(0)
                tmpListViewItem.SubItems(14).Text = Space(0)
                tmpListViewItem.SubItems(15).Text = Space(0)
                tmpListViewItem.SubItems(16).Text = Space(0)
                tmpListViewItem.SubItems(17).Text = Space(0)
            End If

            Dim tmpStr As String
            Dim tmpCalMethodStr As String
            ' The combo index is one greater than the stored calculation code. For example,
            ' SelectedIndex 3 gives code 2, which is Average. SelectedIndex 0 gives -1, which
            ' falls to Case Else and shows "Newest".
            Select Case .cmbFieldCalMethod.SelectedIndex - 1
                Case 0
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Newest", False)
                Case 1
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Oldest", False)
                Case 2
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Average", False)
                Case 3
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Maximum", False)
                Case 4
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Minimum", False)
                Case 5
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Sum", False)
                Case 6
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Int", False)
                Case Else
                    tmpCalMethodStr = MLDNetUtil.MLText("strCalMethod_Newest", False)
            End Select
            tmpListViewItem.SubItems(18).Text = tmpCalMethodStr 'Calulate Method

            ' Uses the same code:flag:flag:list layout as PutColumn2ListItem. Here the list is
            ' taken directly from the trimmed text box, so it keeps whatever separators the user
            ' typed.
            tmpStr = .cmbFieldCalMethod.SelectedIndex - 1 & ":"
            If .chkIgnoreNoData.Checked Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            tmpStr = tmpStr & ":"
            If .chkIgnoreNotAvailableData.Checked Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            tmpStr = tmpStr & ":" & Trim(.txtNotAvailableData.Text)
            tmpListViewItem.SubItems(18).Tag = tmpStr 'Save All Calulate Data to Tag

            ' Field 0 is 1 or 0 depending only on the checkbox, which matches the two regression
            ' methods PutColumn2ListItem labels.
            If .chkEnabledRegression.Checked Then
                tmpStr = "1" & ":"
                tmpListViewItem.SubItems(19).Text = MLDNetUtil.MLText("strLinearRegression", False)
            Else
                tmpStr = "0" & ":"
                tmpListViewItem.SubItems(19).Text = MLDNetUtil.MLText("strNoRegression", False) 'No Regression
            End If
            If .chkRegressNoRecord.Checked Then
                tmpStr = tmpStr & "1" & ":"
            Else
                tmpStr = tmpStr & "0" & ":"
            End If
            If .chkRegressNoData.Checked Then
                tmpStr = tmpStr & "1" & ":"
            Else
                tmpStr = tmpStr & "0" & ":"
            End If
            If .chkRegressNotAvailableData.Checked Then
                tmpStr = tmpStr & "1"
            Else
                tmpStr = tmpStr & "0"
            End If
            tmpListViewItem.SubItems(19).Tag = tmpStr

        End With
        ' Focusing the list and selecting the edited row lets the RefreshFormObj call that follows
        ' in the handler see a focused list with a selection, so it enables the edit, delete and
        ' move buttons.
        lstDataSeries.Focus()
        tmpListViewItem.Focused = True
        tmpListViewItem.Selected = True

    End Sub

    Sub DelDataSeries()
        If lstDataSeries.SelectedItems Is Nothing Then Exit Sub
        If lstDataSeries.SelectedItems.Count <= 0 Then Exit Sub

        ' Only the first selected row is removed, even if several are selected.
        lstDataSeries.SelectedItems(0).Remove()
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Disables every selection-dependent button first, then enables only those the current
    ''' position allows. This runs only while lstDataSeries has focus and a selection, so the
    ''' buttons stay disabled otherwise.
    ''' </summary>
    Sub RefreshFormObj()
        btnEditField.Enabled = False
        btnDeleteField.Enabled = False
        btnMoveTop.Enabled = False
        btnMovePre.Enabled = False
        btnMoveNext.Enabled = False
        btnMoveButtom.Enabled = False

        Dim tmpCurrentIndex As Integer = 0

        If lstDataSeries.Focused = True Then
            If (lstDataSeries.SelectedItems Is Nothing = False) Then
                If lstDataSeries.SelectedItems.Count > 0 Then
                    btnEditField.Enabled = True
                    btnDeleteField.Enabled = True
                    With lstDataSeries.SelectedItems(0)
                        tmpCurrentIndex = .Index
                        ' At index 0 of a list with more than one row, only the move-down buttons
                        ' apply. With a single row, index 0 equals Count - 1, so the ElseIf branch
                        ' enables Top and Previous instead.
                        If tmpCurrentIndex = 0 And lstDataSeries.Items.Count > 1 Then
                            btnMoveNext.Enabled = True
                            btnMoveButtom.Enabled = True
                        ElseIf tmpCurrentIndex = lstDataSeries.Items.Count - 1 Then
                            btnMoveTop.Enabled = True
                            btnMovePre.Enabled = True
                        Else
                            btnMoveTop.Enabled = True
                            btnMovePre.Enabled = True
                            btnMoveNext.Enabled = True
                            btnMoveButtom.Enabled = True
                        End If
                    End With
                End If
            End If
        End If

        ' The interval group always follows the aggregation checkbox, whatever the list state.
        If chkEnableAggregation.Checked = True Then
            groupInterval.Enabled = True
        Else
            groupInterval.Enabled = False
        End If
    End Sub

    Private Sub btnDeleteField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteField.Click
        If lstDataSeries.SelectedItems Is Nothing Then Exit Sub
        If lstDataSeries.SelectedItems.Count = 0 Then Exit Sub

        Dim tmpDataName As String
        tmpDataName = lstDataSeries.SelectedItems(0).Text

        Dim retval As MsgBoxResult
        ' The series name is passed into the localized confirmation message, and retval receives
        ' the user's answer. Nothing is removed unless the answer is Yes.
        MLDNetUtil.MLMsgBox(vbYesNo Or vbQuestion, "msgChartDataSeriesDelete", retval, tmpDataName)

        If retval = MsgBoxResult.Yes Then
            DelDataSeries()
        End If
    End Sub

    Private Sub chkDataContinuityDefinition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDataContinuityDefinition.Click
        ' The interval combo is usable only while the continuity checkbox is checked.
        cmbDataTimeIntervalForContionousData.Enabled = chkDataContinuityDefinition.Checked
    End Sub

    Private Sub btnMoveTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveTop.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' MoveListViewLocation receives a command string naming the move. The refresh afterwards
        ' recomputes the move buttons for the row's new position.
        tmpDBReportConfigUtil.MoveListViewLocation(Me.lstDataSeries, "MoveFirst")
        RefreshFormObj()
    End Sub

    Private Sub btnMoveButtom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveButtom.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        tmpDBReportConfigUtil.MoveListViewLocation(Me.lstDataSeries, "MoveLast")
        RefreshFormObj()
    End Sub

    Private Sub btnMovePre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMovePre.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        tmpDBReportConfigUtil.MoveListViewLocation(Me.lstDataSeries, "MovePrevious")
        RefreshFormObj()
    End Sub

    Private Sub btnMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveNext.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        tmpDBReportConfigUtil.MoveListViewLocation(Me.lstDataSeries, "MoveNext")
        RefreshFormObj()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        RefreshFormObj()
    End Sub

    Private Sub btnSelectFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAxisYFormat.Click
        Dim tmpfrmSelectFormat As New frmSelectFormat
        With tmpfrmSelectFormat
            ' Opens the format picker in numeric mode, seeded with the current trimmed format
            ' text. The text box changes only if the picker closes with OK.
            .LoadFormObj("Numeric", Trim(txtAxisYTickLabelFormat.Text))
            .ShowDialog()
            If .mIsOK = True Then
                txtAxisYTickLabelFormat.Text = .lblFormatCode.Text
            End If
        End With
    End Sub

    Private Sub frmConfigGcf_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling the event suppresses the form's default help-button behaviour after the HTML
        ' help has been shown.
        e.Cancel = True
    End Sub

    Private Sub frmConfigGcf_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

    Private Sub btnSetInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetInterval.Click
    End Sub

    ''' <summary>
    ''' Inside the Click handler Checked already holds the new state. Checking the box enables the
    ''' interval group and sets a default interval of 1 unit, one step finer than the report's
    ''' date-time query range. For example, a year-to-year range gives Month and a day selection
    ''' gives Hour.
    ''' </summary>
    Private Sub chkEnableAggregation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableAggregation.Click
        Dim tmpBELVIRELNetUtil As New MLDNetUtil
        Dim retval As MsgBoxResult
        If chkEnableAggregation.Checked = True Then
            groupInterval.Enabled = True
            ' Query styles that are not listed leave the interval combos as they were.
            With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
                Select Case .DateTimeQueryMode
                    Case DBReportRuntimeGlobal.DateTimeQueryModeDef.QueryNothing
                        cmbIntervalValue.Text = 1
                        cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                    Case DBReportRuntimeGlobal.DateTimeQueryModeDef.FromTo
                        Select Case UCase(.QueryDateTimeFromToStyle)
                            Case "FROMYEARTOYEAR"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Month", False)
                            Case "FROMMONTHTOMONTH"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                            Case "FROMDAYTODAY"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Hour", False)
                            Case "FROMHOURTOHOUR"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Minute", False)
                            Case "FROMMINUTETOMINUTE"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Second", False)
                        End Select
                    Case DBReportRuntimeGlobal.DateTimeQueryModeDef.SelectionList
                        Select Case UCase(.QueryDateTimeSelectStyle)
                            Case "YEAR"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Month", False)
                            Case "MONTH"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                            Case "DAY"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Hour", False)
                            Case "HOUR"
                                cmbIntervalValue.Text = 1
                                cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Minute", False)
                        End Select
                End Select
            End With
        Else
            ' Unchecking asks for confirmation first. On OK, the group is disabled and the
            ' interval combos are reset to the same defaults as when enabling.
            tmpBELVIRELNetUtil.MLMsgBox(vbOKCancel Or vbQuestion, "msgDiscardChartReportAggregation", retval)
            If retval = vbOK Then
                groupInterval.Enabled = False
                With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
                    Select Case .DateTimeQueryMode
                        Case DBReportRuntimeGlobal.DateTimeQueryModeDef.QueryNothing
                            cmbIntervalValue.Text = 1
                            cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                        Case DBReportRuntimeGlobal.DateTimeQueryModeDef.FromTo
                            Select Case UCase(.QueryDateTimeFromToStyle)
                                Case "FROMYEARTOYEAR"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Month", False)
                                Case "FROMMONTHTOMONTH"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                                Case "FROMDAYTODAY"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Hour", False)
                                Case "FROMHOURTOHOUR"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Minute", False)
                                Case "FROMMINUTETOMINUTE"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Second", False)
                            End Select
                        Case DBReportRuntimeGlobal.DateTimeQueryModeDef.SelectionList
                            Select Case UCase(.QueryDateTimeSelectStyle)
                                Case "YEAR"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Month", False)
                                Case "MONTH"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Day", False)
                                Case "DAY"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Hour", False)
                                Case "HOUR"
                                    cmbIntervalValue.Text = 1
                                    cmbIntervalUnit.Text = MLDNetUtil.MLText("strIntervalUnit_Minute", False)
                            End Select
                    End Select
                End With


            Else
                ' On Cancel, the checkbox is set back to checked, which undoes the click.
                chkEnableAggregation.Checked = True
            End If
        End If
    End Sub

    Private Sub btnSetDataLabelAttr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDataLabelAttr.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpResult As Boolean
        ' mAxisDateTimeDataLabelAttr is read again after the call, so the label and colour swatch
        ' show whatever the edit left in it. They are updated only when the editor returns True.
        tmpResult = tmpDBReportConfigUtil.EditTextAtrr(mAxisDateTimeDataLabelAttr)
        If tmpResult = True Then
            lblDataLabelAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mAxisDateTimeDataLabelAttr)
            lblDataLabelAttrFontColor.BackColor = mAxisDateTimeDataLabelAttr.Brush.Color
        End If
    End Sub

    Private Sub chkDataLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDataLabel.Click
        ' The attribute button and the format box follow the checkbox. Checking it resets the
        ' colour swatch to black and the format to a default date-time pattern, while unchecking
        ' keeps the current values.
        btnSetDataLabelAttr.Enabled = chkDataLabel.Checked
        txtDataLabel.Enabled = chkDataLabel.Checked
        If chkDataLabel.Checked = True Then
            lblDataLabelAttrFontColor.BackColor = Color.Black
            txtDataLabel.Text = "yyyy/MM/dd HH:mm"
        End If
    End Sub

#End Region

End Class
