Imports System.ComponentModel
''' <summary>
''' Edits one data series of a date-time chart. Opened from the report tree (tmpIsSaveClass True)
''' it writes aDataSeriesDef and the regression entry beside it; opened from frmConfigGcf it saves
''' nothing and that dialog reads the controls back into its list row.
''' </summary>
Public Class frmConfigDataSeries
    ''' <summary>
    ''' Cleared by LoadFormObj and set only after a successful OK; frmConfigGcf.EditDataSeries
    ''' returns without touching its list while it is False.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Data label font, colour and alignment ("L"/"C"/"R"); frmConfigGcf reads it after the dialog.
    ''' </summary>
    Public mTextAttr As New DBReportConfigClassUtil.DBReportConfigTextAttr
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' Index of the stored series in both aDataSeriesDef and RegressionDef.aColumnRegressDef;
    ''' frmConfigGcf passes -1 because it works from its list row instead.
    ''' </summary>
    Dim mColumnIndex As Integer
    ''' <summary>
    ''' Makes SaveFormObj append a new entry instead of overwriting the one at mColumnIndex.
    ''' </summary>
    Dim mIsNew As Boolean
    ''' <summary>
    ''' False in frmConfigGcf mode, where SaveFormObj returns at once and the caller copies the
    ''' controls into its row.
    ''' </summary>
    Dim mIsSaveClass As Boolean
    ''' <summary>
    ''' When set, CheckFormObj looks for duplicate names among this list's rows rather than among
    ''' the stored series.
    ''' </summary>
    Dim mListView As ListView
    ''' <summary>
    ''' The row being edited, which the duplicate check skips so that a series never clashes with
    ''' itself; it is Nothing for a new series, so every row is compared.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' The field name the legend was last copied from; a legend still equal to it is treated as
    ''' automatic and follows the next field choice.
    ''' </summary>
    Dim mLastFieldName As String
    Dim mFocusObj As Object
    Dim mHelpID As Object = "14"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the dialog for a new series, for a row of frmConfigGcf's list (tmpIsItem, laid out as
    ''' PutColumn2ListItem writes it), or for the stored series at tmpColumnIndex.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, _
                           ByVal tmpReportIndex As Integer, _
                           ByVal tmpIsNew As Boolean, _
                           ByVal tmpIsItem As Boolean, _
                           ByVal tmpEnabledAggregation As Boolean, _
                           ByVal tmpEnabledRegression As Boolean, _
                           ByVal tmpColumnIndex As Integer, _
                           ByVal tmpIsSaveClass As Boolean, _
                           ByVal tmpListView As ListView, _
                           ByVal tmpItem As ListViewItem)
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpClassUtil As New DBReportConfigClassUtil
        Dim tmpRegressDef As New AggregateUtil.ColumnRegressionDef
        Dim tmpArray() As String

        ' The dialog is one shared instance, so every field, including mIsOK and mItem, is reset
        ' on each load.
        mIsOK = False
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex
        mIsNew = tmpIsNew
        mColumnIndex = tmpColumnIndex
        mIsSaveClass = tmpIsSaveClass
        mListView = tmpListView
        mItem = Nothing
        ' tmpItem is ignored unless tmpIsItem is True.
        If tmpIsItem Then mItem = tmpItem

        ' The order matters: combo index i stands for CalMethod i - 1. So None (index 0) stores
        ' -1, Newest (index 1) stores 0, Average (index 3) stores 2 and Int (index 7) stores 6,
        ' which are the codes PutColumn2ListItem shows.
        With cmbFieldCalMethod.Items
            .Clear()
            .Add(MLText("strCalMethod_None", False))
            .Add(MLText("strCalMethod_Newest", False))
            .Add(MLText("strCalMethod_Oldest", False))
            .Add(MLText("strCalMethod_Average", False))
            .Add(MLText("strCalMethod_Maximum", False))
            .Add(MLText("strCalMethod_Minimum", False))
            .Add(MLText("strCalMethod_Sum", False))
            .Add(MLText("strCalMethod_Int", False))
        End With

        ' A new series starts from the defaults of a new DataSeriesDef; the first numeric field is
        ' picked and names the legend.
        cmbFieldName.Text = Space(0)
        txtLegendText.Text = Space(0)
        mLastFieldName = Space(0)
        ' For a new series this only sets whether regression starts ticked; the row and stored
        ' paths below replace it with their own value.
        tmpRegressDef.RegressMethod = IIf(tmpEnabledRegression, "1", "0")
        ' Loading defaults first means that any column the row path skips, such as a line width
        ' when the line is off, shows the DataSeriesDef default instead of the previous series'
        ' value.
        LoadDataSeries(New ChartReport.DataSeriesDef, tmpRegressDef)
        tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbFieldName)

        If Not tmpIsNew Then
            If tmpIsItem Then
                With tmpItem
                    cmbFieldName.Text = .SubItems(0).Text
                    txtLegendText.Text = .SubItems(1).Text
                    ' The comparison is upper-cased, so both the "True" written by EditDataSeries
                    ' and the Boolean text written by PutColumn2ListItem are recognised.
                    chkIsLine.Checked = (UCase(.SubItems(2).Text) = "TRUE")
                    ' The width and colour columns are blank when the line is off, so they are
                    ' read only when it is on.
                    If chkIsLine.Checked Then
                        txtLineWidth.Text = .SubItems(3).Text
                        lblLineBolor.BackColor = tmpClassUtil.GetFontColor(.SubItems(4).Text)
                    End If
                    ' Val of a blank column is 0, which selects the first symbol.
                    SetSymbol(Val(.SubItems(5).Text))
                    txtSymbolSize.Text = .SubItems(6).Text
                    chkFillColor.Checked = (UCase(.SubItems(7).Text) = "TRUE")
                    If chkFillColor.Checked Then lblFillColor.BackColor = tmpClassUtil.GetFontColor(.SubItems(8).Text)
                    chkBorder.Checked = (UCase(.SubItems(9).Text) = "TRUE")
                    If chkBorder.Checked Then lblSymbolBoderColor.BackColor = tmpClassUtil.GetFontColor(.SubItems(10).Text)
                    chkDataLabel.Checked = (UCase(.SubItems(11).Text) = "TRUE")
                    If chkDataLabel.Checked Then
                        ' Columns 12 to 14 hold the font name, size and FontStyle number; they are
                        ' filled only when the data label is on.
                        mTextAttr.Font = New Font(.SubItems(12).Text, CSng(Val(.SubItems(13).Text)), CType(Val(.SubItems(14).Text), FontStyle))
                        mTextAttr.Brush = New SolidBrush(tmpClassUtil.GetFontColor(.SubItems(15).Text))
                        ' Column 16 holds the numeric alignment code, which is turned back into
                        ' the letter that mTextAttr keeps.
                        mTextAttr.Alignment = AlignmentLetter(Val(.SubItems(16).Text))
                        lblDataLabelFormat.Text = .SubItems(17).Text
                    End If
                    ' Tag 18 is "CalMethod:IgnoreNoData:IgnoreNotAvailable:list", Tag 19 is
                    ' "RegressMethod:NoRecord:NoData:NotAvailable".
                    tmpArray = Split(CStr(.SubItems(18).Tag), ":")
                    ' For example, the Tag "2:1:0:NA,ERR" selects combo index 3 (Average), ticks
                    ' ignore-no-data, leaves ignore-not-available clear and shows NA,ERR.
                    cmbFieldCalMethod.SelectedIndex = Val(tmpArray(0)) + 1
                    chkIgnoreNoData.Checked = (Val(tmpArray(1)) = 1)
                    chkIgnoreNotAvailableData.Checked = (Val(tmpArray(2)) = 1)
                    txtNotAvailableData.Text = tmpArray(3)
                    ' For example, "1:0:1:0" ticks regression and only its no-data gap.
                    tmpArray = Split(CStr(.SubItems(19).Tag), ":")
                    chkEnabledRegression.Checked = (Val(tmpArray(0)) = 1)
                    chkRegressNoRecord.Checked = (Val(tmpArray(1)) = 1)
                    chkRegressNoData.Checked = (Val(tmpArray(2)) = 1)
                    chkRegressNotAvailableData.Checked = (Val(tmpArray(3)) = 1)
                End With
            Else
                ' The stored path needs mColumnIndex to be valid in both aDataSeriesDef and
                ' aColumnRegressDef.
                With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf
                    cmbFieldName.Text = .aDataSeriesDef(mColumnIndex).DataColumnName
                    txtLegendText.Text = .aDataSeriesDef(mColumnIndex).LegendText
                    LoadDataSeries(.aDataSeriesDef(mColumnIndex), .RegressionDef.aColumnRegressDef(mColumnIndex))
                End With
            End If
            ' Seeding mLastFieldName with the loaded name lets a legend that equals the field name
            ' keep following later field changes.
            mLastFieldName = cmbFieldName.Text
        End If
        ' Shown after all paths, so the label reflects whichever mTextAttr was loaded last.
        lblDataLabelAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTextAttr)
        lblDataLabelColor.BackColor = mTextAttr.Brush.Color

        ' Aggregation and regression apply only while the chart aggregates.
        GroupBoxAggregation.Enabled = tmpEnabledAggregation
        GroupBoxRegression.Enabled = tmpEnabledAggregation
        ' Always opens on the first tab, since the shared instance would otherwise keep the last
        ' tab shown.
        TabControlMain.SelectedIndex = 0
        ' Needed explicitly: CheckedChanged is raised only on a change, so loading a value equal
        ' to the current one would not refresh the enabled states.
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Copies one DataSeriesDef and its regression entry into the controls. mTextAttr is replaced
    ''' by a new object with a new SolidBrush, so editing the label colour here does not change the
    ''' series' brush.
    ''' </summary>
    Sub LoadDataSeries(ByVal tmpDataSeriesDef As ChartReport.DataSeriesDef, ByVal tmpRegressDef As AggregateUtil.ColumnRegressionDef)
        Dim tmpText As String

        With tmpDataSeriesDef
            chkIsLine.Checked = .bLine
            txtLineWidth.Text = .LinePen.Width
            lblLineBolor.BackColor = .LinePen.Color
            SetSymbol(.Symbol.ShapeID)
            txtSymbolSize.Text = .Symbol.Size
            chkFillColor.Checked = .Symbol.bFill
            lblFillColor.BackColor = .Symbol.Brush.Color
            chkBorder.Checked = .Symbol.bBolder
            lblSymbolBoderColor.BackColor = .Symbol.Pen.Color
            chkDataLabel.Checked = .bDataLabel
            mTextAttr = New DBReportConfigClassUtil.DBReportConfigTextAttr
            mTextAttr.Font = .DataLabel.Font
            mTextAttr.Brush = New SolidBrush(.DataLabel.Brush.Color)
            mTextAttr.Alignment = AlignmentLetter(.DataLabel.Alignment)
            lblDataLabelFormat.Text = .DataLabel.FormatStyle
            ' CalMethod is shifted up by one into the combo, as the order built in LoadFormObj
            ' requires.
            cmbFieldCalMethod.SelectedIndex = Val(.CalMethod) + 1
            chkIgnoreNoData.Checked = .bIgnoreNoData
            chkIgnoreNotAvailableData.Checked = .bIgnoreNotAvailableData
            txtNotAvailableData.Text = Space(0)
            ' The not-available strings are joined with commas, so {"NA","ERR"} becomes "NA,ERR";
            ' a Nothing array leaves the box empty.
            If .aNotAvailableString IsNot Nothing Then
                For Each tmpText In .aNotAvailableString
                    If Len(txtNotAvailableData.Text) > 0 Then txtNotAvailableData.Text &= ","
                    txtNotAvailableData.Text &= tmpText
                Next
            End If
        End With
        With tmpRegressDef
            ' Only RegressMethod 1 ticks the box; any other value leaves regression off.
            chkEnabledRegression.Checked = (Val(.RegressMethod) = 1)
            chkRegressNoRecord.Checked = .bAutoRegressionForNoRecord
            chkRegressNoData.Checked = .bAutoRegressionForNoData
            chkRegressNotAvailableData.Checked = .bAutoRegressionForNotAvailableData
        End With
    End Sub

    ''' <summary>
    ''' Label alignment 1/2/3 as the letter the font dialog uses; anything else is centred.
    ''' </summary>
    Shared Function AlignmentLetter(ByVal tmpAlignment As Integer) As String
        ' For example, 1 gives "L", 3 gives "R", and 2 or 0 give "C".
        Select Case tmpAlignment
            Case 1 : AlignmentLetter = "L"
            Case 3 : AlignmentLetter = "R"
            Case Else : AlignmentLetter = "C"
        End Select
    End Function

    Sub SetSymbol(ByVal tmpShapeID As Integer)
        ' Each button is set from its own comparison, so an ID outside 0 to 8 leaves every button
        ' clear, and GetSymbol then returns 0.
        rdoSymbol0.Checked = (tmpShapeID = 0)
        rdoSymbol1.Checked = (tmpShapeID = 1)
        rdoSymbol2.Checked = (tmpShapeID = 2)
        rdoSymbol3.Checked = (tmpShapeID = 3)
        rdoSymbol4.Checked = (tmpShapeID = 4)
        rdoSymbol5.Checked = (tmpShapeID = 5)
        rdoSymbol6.Checked = (tmpShapeID = 6)
        rdoSymbol7.Checked = (tmpShapeID = 7)
        rdoSymbol8.Checked = (tmpShapeID = 8)
    End Sub

    ''' <summary>
    ''' Returns the index of the first checked button; when none is checked the result is 0.
    ''' </summary>
    Function GetSymbol() As Integer
        Dim tmpRadio() As RadioButton = {rdoSymbol0, rdoSymbol1, rdoSymbol2, rdoSymbol3, rdoSymbol4, rdoSymbol5, rdoSymbol6, rdoSymbol7, rdoSymbol8}
        Dim i As Integer
        For i = 0 To 8
            If tmpRadio(i).Checked Then Return i
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The name is required and unique among the chart's series (the caller's list when given,
    ''' else the stored series); a drawn line needs a width and a symbol a size of at least 1.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpMsgResult As MsgBoxResult
        Dim tmpFieldName As String
        Dim tmpItem As ListViewItem
        Dim i As Integer
        Dim bIsExist As Boolean = False

        CheckFormObj = False
        mFocusObj = Nothing
        ' Names are trimmed and compared upper-cased, so " temp" clashes with an existing "TEMP".
        tmpFieldName = Trim(cmbFieldName.Text)
        If Len(tmpFieldName) = 0 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgChartFieldNameError", tmpMsgResult)
            mFocusObj = cmbFieldName
            Exit Function
        End If
        If mListView IsNot Nothing Then
            For Each tmpItem In mListView.Items
                ' The edited row is skipped by reference, not by name, so a series that keeps its
                ' own name passes.
                If tmpItem IsNot mItem AndAlso UCase(tmpItem.SubItems(0).Text) = UCase(tmpFieldName) Then bIsExist = True
            Next
        Else
            With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf
                If .aDataSeriesDef IsNot Nothing Then
                    For i = 0 To UBound(.aDataSeriesDef)
                        ' Here the edited series is skipped by its index; a missing array means
                        ' there is nothing to compare.
                        If i <> mColumnIndex AndAlso UCase(.aDataSeriesDef(i).DataColumnName) = UCase(tmpFieldName) Then bIsExist = True
                    Next
                End If
            End With
        End If
        If bIsExist Then
            MLMsgBox(MsgBoxStyle.Critical, "msgChartFieldNameExist", tmpMsgResult)
            mFocusObj = cmbFieldName
            Exit Function
        End If
        ' IsNumeric rejects text such as "abc" before Val runs; "0.5" passes it but fails the
        ' minimum of 1. Only a drawn line is checked.
        If chkIsLine.Checked AndAlso (Not IsNumeric(txtLineWidth.Text) OrElse Val(txtLineWidth.Text) < 1) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgLineWidthError", tmpMsgResult)
            mFocusObj = txtLineWidth
            Exit Function
        End If
        ' The first symbol needs no size; every other shape does.
        If Not rdoSymbol0.Checked AndAlso (Not IsNumeric(txtSymbolSize.Text) OrElse Val(txtSymbolSize.Text) < 1) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgSymbolSizeError", tmpMsgResult)
            mFocusObj = txtSymbolSize
            Exit Function
        End If
        CheckFormObj = True
    End Function

    ''' <summary>
    ''' Writes the series into the report only in tmpIsSaveClass mode; a new series is appended to
    ''' aDataSeriesDef and RegressionDef.aColumnRegressDef at the same index.
    ''' </summary>
    Public Sub SaveFormObj()
        Dim tmpClassUtil As New DBReportConfigClassUtil
        Dim tmpIndex As Integer
        Dim tmpSeries As ChartReport.DataSeriesDef
        Dim tmpRegressDef As AggregateUtil.ColumnRegressionDef
        Dim i As Integer

        If Not mIsSaveClass Then Exit Sub
        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigGcf
            If mIsNew Then
                ' The new index is the current length: with three series it is 3, and both arrays
                ' grow to four entries. Both arrays are extended together so that a series and its
                ' regression entry share an index.
                If .aDataSeriesDef Is Nothing Then tmpIndex = 0 Else tmpIndex = .aDataSeriesDef.Length
                ReDim Preserve .aDataSeriesDef(tmpIndex)
                .aDataSeriesDef(tmpIndex) = New ChartReport.DataSeriesDef
                ReDim Preserve .RegressionDef.aColumnRegressDef(tmpIndex)
                .RegressionDef.aColumnRegressDef(tmpIndex) = New AggregateUtil.ColumnRegressionDef
            Else
                tmpIndex = mColumnIndex
            End If
            tmpSeries = .aDataSeriesDef(tmpIndex)
            tmpRegressDef = .RegressionDef.aColumnRegressDef(tmpIndex)
            ' This method only switches the chart-wide flag on; unticking regression on one series
            ' leaves it as it was.
            If chkEnabledRegression.Checked Then .RegressionDef.bIsEnabled = True
        End With

        With tmpSeries
            .DataColumnName = Trim(cmbFieldName.Text)
            .LegendText = txtLegendText.Text
            .bLine = chkIsLine.Checked
            ' Val of a blank or non-numeric width gives 0; CheckFormObj has already required at
            ' least 1 when the line is drawn.
            .LinePen = New Pen(lblLineBolor.BackColor, CSng(Val(txtLineWidth.Text)))
            .Symbol.ShapeID = GetSymbol()
            .Symbol.Size = Val(txtSymbolSize.Text)
            .Symbol.bFill = chkFillColor.Checked
            .Symbol.Brush = New SolidBrush(lblFillColor.BackColor)
            .Symbol.bBolder = chkBorder.Checked
            ' Only the border colour comes from the dialog; the pen keeps its existing width.
            .Symbol.Pen = New Pen(lblSymbolBoderColor.BackColor, .Symbol.Pen.Width)
            .bDataLabel = chkDataLabel.Checked
            .DataLabel.Font = mTextAttr.Font
            .DataLabel.Brush = New SolidBrush(mTextAttr.Brush.Color)
            ' The alignment letter goes back through GetFontAlignment into the series' own form.
            .DataLabel.Alignment = tmpClassUtil.GetFontAlignment(mTextAttr.Alignment)
            .DataLabel.FormatStyle = lblDataLabelFormat.Text
            ' The combo index minus one: index 3 stores 2 (Average), and index 0 stores -1.
            .CalMethod = cmbFieldCalMethod.SelectedIndex - 1
            .bIgnoreNoData = chkIgnoreNoData.Checked
            .bIgnoreNotAvailableData = chkIgnoreNotAvailableData.Checked
            ' Cleared first so that an emptied box leaves Nothing. Otherwise the text is split and
            ' each part trimmed, so " NA , ERR " becomes {"NA","ERR"}.
            .aNotAvailableString = Nothing
            If Len(Trim(txtNotAvailableData.Text)) > 0 Then
                .aNotAvailableString = Split(Trim(txtNotAvailableData.Text), ",")
                For i = 0 To UBound(.aNotAvailableString)
                    .aNotAvailableString(i) = Trim(.aNotAvailableString(i))
                Next
            End If
        End With

        With tmpRegressDef
            ' Each gap flag is stored only while regression is ticked, so turning regression off
            ' clears all three even if their boxes stay checked.
            .RegressMethod = IIf(chkEnabledRegression.Checked, "1", "0")
            .bIsEnabled = chkEnabledRegression.Checked
            .bAutoRegressionForNoRecord = chkEnabledRegression.Checked And chkRegressNoRecord.Checked
            .bAutoRegressionForNoData = chkEnabledRegression.Checked And chkRegressNoData.Checked
            .bAutoRegressionForNotAvailableData = chkEnabledRegression.Checked And chkRegressNotAvailableData.Checked
        End With
    End Sub

    ''' <summary>
    ''' Each setting's controls are usable only while its box is checked.
    ''' </summary>
    Sub RefreshFormObj()
        txtLineWidth.Enabled = chkIsLine.Checked
        btnLineColor.Enabled = chkIsLine.Checked
        btnFillColor.Enabled = chkFillColor.Checked
        btnBorderColor.Enabled = chkBorder.Checked
        btnDataLabelAttr.Enabled = chkDataLabel.Checked
        btnDataLabelFormat.Enabled = chkDataLabel.Checked
        chkRegressNoRecord.Enabled = chkEnabledRegression.Checked
        chkRegressNoData.Enabled = chkEnabledRegression.Checked
        chkRegressNotAvailableData.Enabled = chkEnabledRegression.Checked
    End Sub

    ''' <summary>
    ''' One handler for all five boxes keeps every dependent control in step.
    ''' </summary>
    Private Sub chkSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsLine.CheckedChanged, chkFillColor.CheckedChanged, chkBorder.CheckedChanged, chkDataLabel.CheckedChanged, chkEnabledRegression.CheckedChanged
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Click, unlike CheckedChanged, is not raised when code sets Checked, so LoadDataSeries can
    ''' load the gap flags without this handler overwriting them.
    ''' </summary>
    Private Sub chkEnabledRegression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabledRegression.Click
        ' Switching regression on or off sets all three gap kinds with it.
        chkRegressNoRecord.Checked = chkEnabledRegression.Checked
        chkRegressNoData.Checked = chkEnabledRegression.Checked
        chkRegressNotAvailableData.Checked = chkEnabledRegression.Checked
    End Sub

    Private Sub cmbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFieldName.SelectedIndexChanged
        ' The legend follows the field until the user writes a legend of his own.
        If Len(Trim(txtLegendText.Text)) = 0 Or txtLegendText.Text = mLastFieldName Then
            txtLegendText.Text = cmbFieldName.Text
        End If
        ' Recorded after the check, so the next change compares against this field.
        mLastFieldName = cmbFieldName.Text
    End Sub

    Private Sub btnSelectField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectField.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' Reloads the numeric field list on request.
        tmpDBReportConfigUtil.ReadNumericFields2ComboBox(mGroupIndex, mReportIndex, cmbFieldName)
    End Sub

    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLineColor.Click, btnFillColor.Click, btnBorderColor.Click
        ' The border swatch is the default target; the line and fill buttons replace it.
        Dim tmpLabel As Label = lblSymbolBoderColor
        If sender Is btnLineColor Then tmpLabel = lblLineBolor
        If sender Is btnFillColor Then tmpLabel = lblFillColor
        ' The colour dialog opens at the swatch's colour, and cancelling leaves the swatch
        ' unchanged.
        ColorDialog1.Color = tmpLabel.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then tmpLabel.BackColor = ColorDialog1.Color
    End Sub

    Private Sub btnDataLabelAttr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataLabelAttr.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' The label and swatch are refreshed only when the editor returns True.
        If tmpDBReportConfigUtil.EditTextAtrr(mTextAttr) Then
            lblDataLabelAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTextAttr)
            lblDataLabelColor.BackColor = mTextAttr.Brush.Color
        End If
    End Sub

    Private Sub btnDataLabelFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataLabelFormat.Click
        Dim tmpfrmSelectFormat As New frmSelectFormat
        With tmpfrmSelectFormat
            ' Offers numeric formats, starting from the current code; the label changes only when
            ' the format dialog reports OK.
            .LoadFormObj("Numeric", Trim(lblDataLabelFormat.Text))
            .ShowDialog()
            If .mIsOK Then lblDataLabelFormat.Text = .lblFormatCode.Text
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the check fails, DialogResult stays unset, so the dialog stays open with the
        ' offending control focused.
        If CheckFormObj() Then
            SaveFormObj()
            mIsOK = True
            Me.DialogResult = DialogResult.OK
            ' Marks the configuration as changed even in frmConfigGcf mode, where nothing has been
            ' written yet.
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            If mFocusObj IsNot Nothing Then mFocusObj.Focus()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Cancelling the event keeps the form out of the question-mark cursor mode.
    ''' </summary>
    Private Sub frmConfigDataSeries_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    Private Sub frmConfigDataSeries_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
