Imports System.ComponentModel
''' <summary>
''' A text report's settings: aggregation (tab 0), the column list (tab 1) and the column text
''' attributes (tab 2). Columns are edited in the list through frmEditTcfColumn's ListView mode;
''' on OK the list is written back as aColumn with the regression and blank-fill entries beside it.
''' </summary>
Public Class frmConfigTcfColumnList
    ''' <summary>
    ''' Set to False by LoadFormObj and to True only when OK passes CheckFormObj and SaveFormObj has
    ''' run, so a caller can read it after the dialog closes to tell a saved edit from a cancelled
    ''' one.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Together with mReportIndex this picks the report in
    ''' gDBReportConfig.aGroup(...).aDBReport(...) that LoadFormObj reads and SaveFormObj writes;
    ''' both indexes are also passed on to the column editor.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' The control whose value failed CheckFormObj, or Nothing when every check passed; btnOK_Click
    ''' moves the focus to it.
    ''' </summary>
    Dim mFocusObj As Object
    Dim mHelpID As Object = "22"
    ''' <summary>
    ''' The three attribute fields are working copies for tab 2; the buttons there edit them and
    ''' SaveFormObj hands them to the report only on OK.
    ''' </summary>
    Dim mColumnTitle1Attr As DBReportConfigClassUtil.DBReportConfigTextAttr
    Dim mColumnTitle2Attr As DBReportConfigClassUtil.DBReportConfigTextAttr
    Dim mColumnDataAttr As DBReportConfigClassUtil.DBReportConfigTextAttr
    ''' <summary>
    ''' The aggregation units as stored, in the order of cmbIntervalUnit.
    ''' </summary>
    Dim mUnitKey() As String = {"SECOND", "MINUTE", "HOUR", "DAY", "MONTH", "YEAR"}

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' List rows are laid out as frmEditTcfColumn reads them: 0 field, 1 type (Tag C/N/D), 2-3
    ''' titles, 4 calculation (Tag = code), 5 width, 6 format, 7 statistics (Tag = bits), 8
    ''' not-available list, 9-10 ignore flags, 11 regression (Tag 1/0), 12-14 regression flags,
    ''' 15-17 replacement marks; flags keep 1/0 in their Tag.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, _
                           ByVal tmpReportIndex As Integer, _
                           ByVal tmpSelectedTabPageIndex As Integer)
        Dim i As Integer

        ' Reset on every load so a result left over from an earlier showing of this form is not
        ' read as a new OK.
        mIsOK = False
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        ' The units are added in the same order as mUnitKey, because cmbIntervalUnit.SelectedIndex
        ' is used directly as an index into that array when loading and saving.
        With cmbIntervalUnit.Items
            .Clear()
            .Add(MLText("strIntervalUnit_Second", False))
            .Add(MLText("strIntervalUnit_Minute", False))
            .Add(MLText("strIntervalUnit_Hour", False))
            .Add(MLText("strIntervalUnit_Day", False))
            .Add(MLText("strIntervalUnit_Month", False))
            .Add(MLText("strIntervalUnit_Year", False))
        End With

        ' Cleared first so that loading the form again does not append a second copy of the rows.
        lstColumns.Items.Clear()
        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
            ' Copies are taken so that attribute edits stay inside this form until SaveFormObj
            ' assigns them back.
            mColumnTitle1Attr = CopyTextAttr(.ColumnTitle1Attr)
            mColumnTitle2Attr = CopyTextAttr(.ColumnTitle2Attr)
            mColumnDataAttr = CopyTextAttr(.ColumnDataAttr)
            With .DBReportConfigTcf
                If .aColumn IsNot Nothing Then
                    For i = 0 To UBound(.aColumn)
                        ' The regression and blank-fill arrays are read at the same index as
                        ' aColumn, so each must have at least as many entries as aColumn; each
                        ' column becomes one row appended at the end of the list.
                        PutColumn2ListItem(.aColumn(i), .RegressionDef.aColumnRegressDef(i), .ReplaceBlankDef.aColumnReplaceBlankDef(i), AddBlankListViewItem())
                    Next
                End If
                chkEnableAggregation.Checked = .AggregationDef.bIsEnabled
                ' A stored interval of 0 is shown as 1, so a report that never had an interval
                ' opens with a usable value.
                cmbIntervalValue.Text = IIf(.AggregationDef.ReportDateTimeInterval.Value = 0, 1, .AggregationDef.ReportDateTimeInterval.Value)
                ' The stored unit is matched without regard to case, so "minute" finds "MINUTE" at
                ' index 1; an empty or unknown unit gives -1, and the next line turns that into 2,
                ' HOUR.
                i = Array.IndexOf(mUnitKey, UCase(.AggregationDef.ReportDateTimeInterval.Unit))
                cmbIntervalUnit.SelectedIndex = IIf(i < 0, 2, i)
                chkDisplayNoRecordDataRow.Checked = .ReplaceBlankDef.bDisplayNoRecordDataRow
                chkDisplayNotAvailableDataRow.Checked = .ReplaceBlankDef.bDisplayNotAvailableDataRow
            End With
        End With
        ' The tab 2 labels are filled from the working copies, not from the report itself.
        ShowTextAttr()

        ' The caller chooses the opening tab; RefreshFormObj then sets which controls are enabled
        ' for the loaded state.
        TabControlMain.SelectedIndex = tmpSelectedTabPageIndex
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' A copy with a brush of its own, so that Cancel leaves the report's colour alone.
    ''' </summary>
    Function CopyTextAttr(ByVal tmpTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr) As DBReportConfigClassUtil.DBReportConfigTextAttr
        CopyTextAttr = tmpTextAttr.Copy()
        ' The copy gets a new SolidBrush with the source's colour, so a colour picked here changes
        ' only the copy's brush and not the one the report still holds.
        CopyTextAttr.Brush = New SolidBrush(tmpTextAttr.Brush.Color)
    End Function

    Sub ShowTextAttr()
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        lblColumnTitle1Attr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mColumnTitle1Attr)
        lblColumnTitle1Color.BackColor = mColumnTitle1Attr.Brush.Color
        lblColumnTitle2Attr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mColumnTitle2Attr)
        lblColumnTitle2Color.BackColor = mColumnTitle2Attr.Brush.Color
        lblColumnDataAttr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mColumnDataAttr)
        lblColumnDataColor.BackColor = mColumnDataAttr.Brush.Color
    End Sub

    ''' <summary>
    ''' Returns a row already appended to lstColumns, with 18 cells: the item's own text is
    ''' SubItems(0), and 17 more are added so that indexes 0 to 17 exist for both fill routines.
    ''' </summary>
    Function AddBlankListViewItem() As ListViewItem
        Dim i As Integer
        AddBlankListViewItem = lstColumns.Items.Add("")
        For i = 1 To 17
            AddBlankListViewItem.SubItems.Add("")
        Next
    End Function

    ''' <summary>
    ''' "C" is shown as text and "D" as date/time; any other code, including "N" or an empty one, is
    ''' shown as numeric.
    ''' </summary>
    Function TypeText(ByVal tmpTextType As String) As String
        Select Case tmpTextType
            Case "C" : TypeText = MLText("strText", False)
            Case "D" : TypeText = MLText("strDateTime", False)
            Case Else : TypeText = MLText("strNumeric", False)
        End Select
    End Function

    ''' <summary>
    ''' The Tag holds "1" or "0" and is what SaveFormObj reads back; the Text is only the translated
    ''' Yes or No for display.
    ''' </summary>
    Sub SetFlag(ByVal tmpSubItem As ListViewItem.ListViewSubItem, ByVal tmpFlag As Boolean)
        tmpSubItem.Tag = IIf(tmpFlag, "1", "0")
        tmpSubItem.Text = MLText(IIf(tmpFlag, "strYes", "strNo"), False)
    End Sub

    Sub PutColumn2ListItem(ByVal tmpColumn As DBReportConfigClassUtil.DBReportConfigColumnInfo, _
                           ByVal tmpRegressDef As AggregateUtil.ColumnRegressionDef, _
                           ByVal tmpReplaceBlankDef As AggregateUtil.ColumnReplaceBlankDef, _
                           ByVal tmpItem As ListViewItem)
        ' Indexed by CalMethod + 1, so -1 maps to None, 0 to Newest and 6 to Int.
        Dim tmpCalMethodKey() As String = {"None", "Newest", "Oldest", "Average", "Maximum", "Minimum", "Sum", "Int"}
        Dim tmpText As Object
        Dim tmpList As String = Space(0)

        With tmpColumn
            tmpItem.SubItems(0).Text = .FieldName
            tmpItem.SubItems(1).Tag = .TextType
            tmpItem.SubItems(1).Text = TypeText(.TextType)
            tmpItem.SubItems(2).Text = .Title1
            tmpItem.SubItems(3).Text = .Title2
            tmpItem.SubItems(4).Tag = CStr(.CalMethod)
            ' For a code outside -1 to 6 the cell text is left as it was, blank for a new row,
            ' while the Tag still holds the code so it is saved back unchanged.
            If .CalMethod >= -1 And .CalMethod <= 6 Then tmpItem.SubItems(4).Text = MLText("strCalMethod_" & tmpCalMethodKey(.CalMethod + 1), False)
            tmpItem.SubItems(5).Text = CStr(.Width)
            tmpItem.SubItems(6).Text = .FormatStyle
            tmpItem.SubItems(7).Tag = CStr(.StaticsCode)
            tmpItem.SubItems(7).Text = CStr(.StaticsCode)
            ' The not-available strings are joined with commas, for example {"N/A","--"} becomes
            ' "N/A,--"; SaveFormObj splits on commas and trims, so any entry that itself holds a
            ' comma comes back as two entries.
            If .aNotAvailableString IsNot Nothing Then
                For Each tmpText In .aNotAvailableString
                    If Len(tmpList) > 0 Then tmpList = tmpList & ","
                    tmpList = tmpList & tmpText
                Next
            End If
            tmpItem.SubItems(8).Text = tmpList
            SetFlag(tmpItem.SubItems(9), .bIgnoreNoData)
            SetFlag(tmpItem.SubItems(10), .bIgnoreNotAvailableData)
        End With
        With tmpRegressDef
            ' Only a RegressMethod whose numeric value is 1 counts as linear regression; any other
            ' value, empty included, is shown and tagged as no regression.
            tmpItem.SubItems(11).Tag = IIf(Val(.RegressMethod) = 1, "1", "0")
            tmpItem.SubItems(11).Text = MLText(IIf(Val(.RegressMethod) = 1, "strLinearRegression", "strNoRegression"), False)
            SetFlag(tmpItem.SubItems(12), .bAutoRegressionForNoRecord)
            SetFlag(tmpItem.SubItems(13), .bAutoRegressionForNoData)
            SetFlag(tmpItem.SubItems(14), .bAutoRegressionForNotAvailableData)
        End With
        With tmpReplaceBlankDef
            tmpItem.SubItems(15).Text = .NoRecordMark
            tmpItem.SubItems(16).Text = .NoDataMark
            tmpItem.SubItems(17).Text = .NotAvailableDataMark
        End With
    End Sub

    ''' <summary>
    ''' Copies what frmEditTcfColumn holds after OK into a list row.
    ''' </summary>
    Sub PutEditor2ListItem(ByVal tmpItem As ListViewItem)
        Dim tmpTextType As String
        Dim tmpStaticsCode As Integer

        With gfrmEditTcfColumn
            ' The field type index maps through "CND": 0 gives C, 1 gives N and 2 gives D, the
            ' same codes TypeText and SaveFormObj use.
            tmpTextType = Mid("CND", .cmbFieldType.SelectedIndex + 1, 1)
            tmpItem.SubItems(0).Text = Trim(.cmbFieldName.Text)
            tmpItem.SubItems(1).Tag = tmpTextType
            tmpItem.SubItems(1).Text = TypeText(tmpTextType)
            tmpItem.SubItems(2).Text = .txtFieldTitle1.Text
            tmpItem.SubItems(3).Text = .txtFieldTitle2.Text
            ' The editor's calculation list is offset by one from the stored code, so index 0 is
            ' saved as -1 (None) and index 7 as 6 (Int), matching tmpCalMethodKey.
            tmpItem.SubItems(4).Tag = CStr(.cmbFieldCalMethod.SelectedIndex - 1)
            tmpItem.SubItems(4).Text = .cmbFieldCalMethod.Text
            ' Converting through CInt stores the width as a whole number, so "12.6" is shown as
            ' 13.
            tmpItem.SubItems(5).Text = CStr(CInt(.txtFieldWidth.Text))
            tmpItem.SubItems(6).Text = .txtFormatStyle.Text
            ' The statistics are packed as bits: Sum 1, Avg 2, Min 4, Max 8, so Sum with Max
            ' ticked gives 9.
            tmpStaticsCode = IIf(.chkSum.Checked, 1, 0) + IIf(.chkAvg.Checked, 2, 0) + IIf(.chkMin.Checked, 4, 0) + IIf(.chkMax.Checked, 8, 0)
            tmpItem.SubItems(7).Tag = CStr(tmpStaticsCode)
            tmpItem.SubItems(7).Text = CStr(tmpStaticsCode)
            tmpItem.SubItems(8).Text = Trim(.txtNotAvailableData.Text)
            SetFlag(tmpItem.SubItems(9), .chkIgnoreNoData.Checked)
            SetFlag(tmpItem.SubItems(10), .chkIgnoreNotAvailableData.Checked)
            tmpItem.SubItems(11).Tag = IIf(.chkEnabledRegression.Checked, "1", "0")
            tmpItem.SubItems(11).Text = .lblRegressMethod.Text
            ' Each auto-regression flag is stored as set only when regression itself is ticked, so
            ' a column with regression turned off never keeps these flags.
            SetFlag(tmpItem.SubItems(12), .chkEnabledRegression.Checked And .chkRegressNoRecord.Checked)
            SetFlag(tmpItem.SubItems(13), .chkEnabledRegression.Checked And .chkRegressNoData.Checked)
            SetFlag(tmpItem.SubItems(14), .chkEnabledRegression.Checked And .chkRegressNotAvailableData.Checked)
            tmpItem.SubItems(15).Text = .cmbNoRecord.Text
            tmpItem.SubItems(16).Text = .cmbNoData.Text
            tmpItem.SubItems(17).Text = .cmbNotAvailableData.Text
        End With
    End Sub

    ''' <summary>
    ''' With aggregation on, the interval needs a number and a unit.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpMsgResult As MsgBoxResult

        ' mFocusObj is cleared first, so a control picked by an earlier failed check is not
        ' focused again after this one passes.
        CheckFormObj = False
        mFocusObj = Nothing
        ' The interval is checked only when aggregation is on, and only the first failing check is
        ' reported: an empty value, then a value that is not numeric, then no unit.
        If chkEnableAggregation.Checked Then
            If Len(Trim(cmbIntervalValue.Text)) = 0 Then
                MLMsgBox(MsgBoxStyle.Critical, "msgIntervalEmpty", tmpMsgResult)
                mFocusObj = cmbIntervalValue
            ElseIf Not IsNumeric(Trim(cmbIntervalValue.Text)) Then
                MLMsgBox(MsgBoxStyle.Critical, "msgIntervalNotInteger", tmpMsgResult)
                mFocusObj = cmbIntervalValue
            ElseIf cmbIntervalUnit.SelectedIndex < 0 Then
                MLMsgBox(MsgBoxStyle.Critical, "msgTimeUnitEmpty", tmpMsgResult)
                mFocusObj = cmbIntervalUnit
            End If
            If mFocusObj IsNot Nothing Then
                ' The interval controls are on tab 0, so that tab is shown before the caller
                ' focuses the failing control.
                TabControlMain.SelectedIndex = 0
                Exit Function
            End If
        End If
        CheckFormObj = True
    End Function

    ''' <summary>
    ''' The list is written back in its order; the regression and blank-fill arrays are rebuilt
    ''' beside aColumn, so the three always hold one entry per column.
    ''' </summary>
    Public Sub SaveFormObj()
        Dim tmpItem As ListViewItem
        Dim i, j As Integer
        Dim bIsRegression As Boolean = False

        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
            ' The working copies themselves become the report's attribute objects.
            .ColumnTitle1Attr = mColumnTitle1Attr
            .ColumnTitle2Attr = mColumnTitle2Attr
            .ColumnDataAttr = mColumnDataAttr
            With .DBReportConfigTcf
                ' The three arrays are emptied first, so an empty list leaves all of them Nothing,
                ' which LoadFormObj reads as a report with no columns.
                .aColumn = Nothing
                .RegressionDef.aColumnRegressDef = Nothing
                .ReplaceBlankDef.aColumnReplaceBlankDef = Nothing
                i = 0
                For Each tmpItem In lstColumns.Items
                    ' All three arrays grow by one for each row, so after the loop they have the
                    ' same length and entry i of each belongs to row i.
                    ReDim Preserve .aColumn(i)
                    ReDim Preserve .RegressionDef.aColumnRegressDef(i)
                    ReDim Preserve .ReplaceBlankDef.aColumnReplaceBlankDef(i)
                    .aColumn(i) = New DBReportConfigClassUtil.DBReportConfigColumnInfo
                    With .aColumn(i)
                        .FieldName = tmpItem.SubItems(0).Text
                        .TextType = tmpItem.SubItems(1).Tag
                        .Title1 = tmpItem.SubItems(2).Text
                        .Title2 = tmpItem.SubItems(3).Text
                        .CalMethod = Val(tmpItem.SubItems(4).Tag)
                        .Width = Val(tmpItem.SubItems(5).Text)
                        .FormatStyle = tmpItem.SubItems(6).Text
                        .StaticsCode = Val(tmpItem.SubItems(7).Tag)
                        ' FieldIndex is the row's position in the list, so reordering with the
                        ' move buttons renumbers the columns on save.
                        .FieldIndex = i
                        ' An empty cell leaves aNotAvailableString as the new object has it;
                        ' otherwise " N/A , -- " is split and trimmed to {"N/A","--"}.
                        If Len(tmpItem.SubItems(8).Text) > 0 Then
                            .aNotAvailableString = Split(tmpItem.SubItems(8).Text, ",")
                            For j = 0 To UBound(.aNotAvailableString)
                                .aNotAvailableString(j) = Trim(.aNotAvailableString(j))
                            Next
                        End If
                        .bIgnoreNoData = (tmpItem.SubItems(9).Tag = "1")
                        .bIgnoreNotAvailableData = (tmpItem.SubItems(10).Tag = "1")
                    End With
                    .RegressionDef.aColumnRegressDef(i) = New AggregateUtil.ColumnRegressionDef
                    With .RegressionDef.aColumnRegressDef(i)
                        ' The Tag is "1" or "0", so RegressMethod is stored as that string and
                        ' bIsEnabled is True only for "1".
                        .RegressMethod = tmpItem.SubItems(11).Tag
                        .bIsEnabled = (tmpItem.SubItems(11).Tag = "1")
                        .bAutoRegressionForNoRecord = (tmpItem.SubItems(12).Tag = "1")
                        .bAutoRegressionForNoData = (tmpItem.SubItems(13).Tag = "1")
                        .bAutoRegressionForNotAvailableData = (tmpItem.SubItems(14).Tag = "1")
                        ' The report-level regression switch at the end of the loop is on when at
                        ' least one column has regression enabled.
                        If .bIsEnabled Then bIsRegression = True
                    End With
                    .ReplaceBlankDef.aColumnReplaceBlankDef(i) = New AggregateUtil.ColumnReplaceBlankDef
                    With .ReplaceBlankDef.aColumnReplaceBlankDef(i)
                        .NoRecordMark = tmpItem.SubItems(15).Text
                        .NoDataMark = tmpItem.SubItems(16).Text
                        .NotAvailableDataMark = tmpItem.SubItems(17).Text
                    End With
                    i = i + 1
                Next
                .RegressionDef.bIsEnabled = bIsRegression
                .AggregationDef.bIsEnabled = chkEnableAggregation.Checked
                ' With aggregation off, the stored interval value and unit are left as they were;
                ' when it is on, CheckFormObj has already made sure the value is numeric and a
                ' unit is selected.
                If chkEnableAggregation.Checked Then
                    .AggregationDef.ReportDateTimeInterval.Value = Val(cmbIntervalValue.Text)
                    .AggregationDef.ReportDateTimeInterval.Unit = mUnitKey(cmbIntervalUnit.SelectedIndex)
                End If
                .ReplaceBlankDef.bDisplayNoRecordDataRow = chkDisplayNoRecordDataRow.Checked
                .ReplaceBlankDef.bDisplayNotAvailableDataRow = chkDisplayNotAvailableDataRow.Checked
            End With
        End With
    End Sub

    ''' <summary>
    ''' The interval group follows the aggregation box, and every button that acts on a row needs a
    ''' selected row.
    ''' </summary>
    Sub RefreshFormObj()
        Dim bIsSelected As Boolean = (lstColumns.SelectedItems.Count > 0)
        GroupBoxInterval.Enabled = chkEnableAggregation.Checked
        btnModifyColumn.Enabled = bIsSelected
        btnDeleteColumn.Enabled = bIsSelected
        btnMoveFirst.Enabled = bIsSelected
        btnMovePrevious.Enabled = bIsSelected
        btnMoveNext.Enabled = bIsSelected
        btnMoveLast.Enabled = bIsSelected
    End Sub

    Private Sub lstColumns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColumns.SelectedIndexChanged
        RefreshFormObj()
    End Sub

    Private Sub btnAddColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddColumn.Click
        Dim tmpItem As ListViewItem
        With gfrmEditTcfColumn
            ' On Cancel no row is added; on OK a new row is appended, filled from the editor, and
            ' selected so the row buttons become enabled.
            .LoadFormObj(mGroupIndex, mReportIndex, True, True, chkEnableAggregation.Checked, False, -1, False, Nothing, True, lstColumns)
            .ShowDialog()
            If Not .mIsOK Then Exit Sub
        End With
        tmpItem = AddBlankListViewItem()
        PutEditor2ListItem(tmpItem)
        tmpItem.Selected = True
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Also handles a double-click on the list; the row's current regression state is passed to the
    ''' editor, and the row is overwritten only when the editor reports OK.
    ''' </summary>
    Private Sub btnModifyColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifyColumn.Click, lstColumns.DoubleClick
        Dim tmpItem As ListViewItem
        If lstColumns.SelectedItems.Count = 0 Then Exit Sub
        tmpItem = lstColumns.SelectedItems(0)
        With gfrmEditTcfColumn
            .LoadFormObj(mGroupIndex, mReportIndex, False, True, chkEnableAggregation.Checked, (tmpItem.SubItems(11).Tag = "1"), -1, False, tmpItem, True, lstColumns)
            .ShowDialog()
            If Not .mIsOK Then Exit Sub
        End With
        PutEditor2ListItem(tmpItem)
    End Sub

    Private Sub btnDeleteColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteColumn.Click
        Dim tmpAnswer As MsgBoxResult
        If lstColumns.SelectedItems.Count = 0 Then Exit Sub
        ' The row's field name is passed for the confirmation text, and the row is removed only on
        ' Yes.
        MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "msgTextDataColumnDelete", tmpAnswer, lstColumns.SelectedItems(0).Text)
        If tmpAnswer = MsgBoxResult.Yes Then
            lstColumns.SelectedItems(0).Remove()
            RefreshFormObj()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four move buttons: the sender picks the direction, and any sender not
    ''' matched earlier is treated as MoveLast.
    ''' </summary>
    Private Sub btnMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click, btnMovePrevious.Click, btnMoveNext.Click, btnMoveLast.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Select Case True
            Case sender Is btnMoveFirst : tmpDBReportConfigUtil.MoveListViewLocation(lstColumns, "MoveFirst")
            Case sender Is btnMovePrevious : tmpDBReportConfigUtil.MoveListViewLocation(lstColumns, "MovePrevious")
            Case sender Is btnMoveNext : tmpDBReportConfigUtil.MoveListViewLocation(lstColumns, "MoveNext")
            Case Else : tmpDBReportConfigUtil.MoveListViewLocation(lstColumns, "MoveLast")
        End Select
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Click is raised after the box has already toggled, so unchecked here means the user just
    ''' turned aggregation off; if that is not confirmed with OK the box is checked again.
    ''' </summary>
    Private Sub chkEnableAggregation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableAggregation.Click
        Dim tmpAnswer As MsgBoxResult
        If Not chkEnableAggregation.Checked Then
            MLMsgBox(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "msgDiscardTextReportAggregation", tmpAnswer)
            If tmpAnswer <> MsgBoxResult.Ok Then chkEnableAggregation.Checked = True
        End If
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' The sender picks which working copy to edit, and the labels are redrawn afterwards so they
    ''' show the new font and colour.
    ''' </summary>
    Private Sub btnTextAttr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColumnTitle1Attr.Click, btnColumnTitle2Attr.Click, btnColumnDataAttr.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Select Case True
            Case sender Is btnColumnTitle1Attr : tmpDBReportConfigUtil.EditTextAtrr(mColumnTitle1Attr)
            Case sender Is btnColumnTitle2Attr : tmpDBReportConfigUtil.EditTextAtrr(mColumnTitle2Attr)
            Case Else : tmpDBReportConfigUtil.EditTextAtrr(mColumnDataAttr)
        End Select
        ShowTextAttr()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes the modal dialog; the file is marked as modified and Save is
        ' enabled only after a successful save, while a failed check keeps the form open and
        ' focuses the control it named.
        If CheckFormObj() Then
            SaveFormObj()
            mIsOK = True
            Me.DialogResult = DialogResult.OK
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
    ''' The help page for mHelpID is shown, and setting e.Cancel stops the form from entering its
    ''' usual click-for-help mode.
    ''' </summary>
    Private Sub frmConfigTcfColumnList_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Raised by F1, which shows the same page as the title-bar help button.
    ''' </summary>
    Private Sub frmConfigTcfColumnList_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
