' Edits the query settings of one report held in the global configuration. These cover a date/time
' filter mode with its field and initial-value period, up to three single-field filters, and a
' free-text filter whose numbered variables are kept in a nine-column list view. LoadFormObj
' stores the group and report indexes, blanks the controls through LoadBlankFormObj, copies the
' report's stored values into them and ends with RefreshFormObj to set enabled states and field
' lists. The OK button runs CheckFormObj and, only if it passes, SaveFormObj writes the controls
' back into the same report record. The radio, combo and check-box handlers keep the initial-value
' period and the enabled groups in step while the dialog is open. Variables are added and edited
' through a second dialog held in DBReportConfigGlobal.
Imports DBReportConfig.QueryForFormUtil
Imports DBReportConfig.DBReportConfigClassUtil
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.Control
Imports System.Windows.Forms.ControlCollection
Public Class frmConfigQuery
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Result flag read by the caller after the dialog closes; LoadFormObj and Cancel set it False,
    ''' and it becomes True only in btnOK_Click after CheckFormObj has passed.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Indexes into gDBReportConfig.aGroup and its aDBReport array; every field-list read and the
    ''' save use them, so LoadFormObj must set them before anything else runs.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' Report record read by LoadFormObj; SaveFormObj does not use this field and writes through
    ''' the global array with the same two indexes.
    ''' </summary>
    Dim mDBReportConfigReportInfo As DBReportConfigReportInfo
    Dim mDateTimeQueryMode As Integer
    ''' <summary>
    ''' Control that failed the last CheckFormObj run, or Nothing when the check passed; btnOK_Click
    ''' gives it focus.
    ''' </summary>
    Private mFocusObj As Object
    ''' <summary>
    ''' Last from-to style index for which a default period was applied; -1 after load means the
    ''' next index is treated as new.
    ''' </summary>
    Dim mSelectedFromToIndex As Integer
    ''' <summary>
    ''' Same tracking as mSelectedFromToIndex but for the single-select style combo, used by
    ''' cmbQueryDateTimeSelect_SelectedIndexChanged.
    ''' </summary>
    Dim mSelectedReportIndex As Integer
    ''' <summary>
    ''' Help topic id passed to ShowHtmlHelp by both help handlers.
    ''' </summary>
    Private mHelpID = "20"
    ''' <summary>
    ''' Fills the dialog from report tmpReportIndex of group tmpGroupIndex and opens tab
    ''' tmpSelectedTabPageIndex, which must be a valid tab page index. The steps run in a fixed
    ''' order: indexes, blank defaults, tracking reset, date/time settings, data filters, text
    ''' filter, then RefreshFormObj. Setting Checked in code raises CheckedChanged but not Click, so
    ''' the radio CheckedChanged handler does run during loading while the check-box Click handlers
    ''' (with their discard prompts and forced runtime defaults) do not.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, Optional ByVal tmpSelectedTabPageIndex As Integer = 0)
        Dim tmpListViewItem As System.Windows.Forms.ListViewItem
        Dim it As Integer

        Dim mMLDNetUtil As New MLDNetUtil
        Dim tmpLCase As String
        Dim tmpUCase As String

        Dim tmpQueryFieldDataDef As QueryForFormUtil.QueryFieldDataDef
        Dim tmpQueryTextVariableDef As QueryTextVariableDef

        mIsOK = False
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex
        '將各物件設成初值
        LoadBlankFormObj()

        ' Reset after LoadBlankFormObj so that the style indexes set below count as changes in the
        ' SelectedIndexChanged handlers and in the radio handler, which then record the index
        ' again.
        mSelectedFromToIndex = -1
        mSelectedReportIndex = -1

        ' Leaves all four name lists empty at this point; RefreshFormObj refills the data-field
        ' lists of checked filters, and the date/time list is filled again by btnGetDBFields.
        cmbQueryDateTimeFieldName.Items.Clear()
        Me.cmbQueryDataFieldName1.Items.Clear()
        Me.cmbQueryDataFieldName2.Items.Clear()
        Me.cmbQueryDataFieldName3.Items.Clear()
        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages.Item(tmpSelectedTabPageIndex)

        mDBReportConfigReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
        With mDBReportConfigReportInfo
            ' Mode 0 means no date/time query, 1 a from-to range and 2 a single period. Mode 3 and
            ' unknown values check no radio here, so the "none" button checked by LoadBlankFormObj
            ' stays checked.
            Select Case (.DateTimeQueryMode)
                Case 0
                    Me.rdoNoQueryDateTime.Checked = True
                    mDateTimeQueryMode = 0
                Case 1
                    Me.rdoQueryDateTimeFromTo.Checked = True
                    mDateTimeQueryMode = 1
                    ' The style is upper-cased, so stored case does not matter. Each style picks
                    ' its combo index and a default period: year gives 6 (ThisYear), month 4
                    ' (ThisMonth), day 2 (ThisDay), hour and minute 0 (ThisHour). An unknown style
                    ' leaves the combo at index 0 from LoadBlankFormObj.
                    tmpUCase = UCase(.QueryDateTimeFromToStyle)
                    Select Case (tmpUCase)
                        Case "FROMYEARTOYEAR"
                            Me.cmbQueryDateTimeFromTo.SelectedIndex = 0
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                        Case "FROMMONTHTOMONTH"
                            Me.cmbQueryDateTimeFromTo.SelectedIndex = 1
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                        Case "FROMDAYTODAY"
                            Me.cmbQueryDateTimeFromTo.SelectedIndex = 2
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 2
                        Case "FROMHOURTOHOUR"
                            Me.cmbQueryDateTimeFromTo.SelectedIndex = 3
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 0
                        Case "FROMMINUTETOMINUTE"
                            Me.cmbQueryDateTimeFromTo.SelectedIndex = 4
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 0
                    End Select
                Case 2
                    Me.rdoQueryDateTimeSelect.Checked = True
                    mDateTimeQueryMode = 2
                    tmpUCase = UCase(.QueryDateTimeSelectStyle)
                    Select Case (tmpUCase)
                        Case "YEAR"
                            Me.cmbQueryDateTimeSelect.SelectedIndex = 0
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                        Case "MONTH"
                            Me.cmbQueryDateTimeSelect.SelectedIndex = 1
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                        Case "DAY"
                            Me.cmbQueryDateTimeSelect.SelectedIndex = 2
                            Me.cmbDateTimeInitValueMode.SelectedIndex = 2
                    End Select
                Case 3
                    mDateTimeQueryMode = 3

                Case Else
            End Select

            ' The stored period is applied after the style default and wins over it. Unlike the
            ' style, it is compared without upper-casing. Example: mode 1 with "FromDayToDay"
            ' first sets period 2, then a stored "LastDay" moves it to 3. A value such as
            ' "lastday" matches no case and leaves the default 2.
            tmpLCase = .QueryDateTimeInitValueMode
            Select Case (tmpLCase)
                Case "ThisHour"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 0
                Case "LastHour"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 1
                Case "ThisDay"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 2
                Case "LastDay"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 3
                Case "ThisMonth"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                Case "LastMonth"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 5
                Case "ThisYear"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                Case "LastYear"
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 7
            End Select
            ' A blank stored name leaves the empty text set by LoadBlankFormObj.
            If Len(Trim(.QueryDateTimeFieldName)) > 0 Then
                cmbQueryDateTimeFieldName.Text = .QueryDateTimeFieldName
            End If


            ' Stored filters map by position onto control sets 1 to 3; any entry past index 2 is
            ' not shown. A missing array leaves all three filters unchecked.
            If .QueryaDataField Is Nothing = False Then
                If .QueryaDataField.Length > 0 Then
                    tmpQueryFieldDataDef = .QueryaDataField(0)
                    Me.chkFieldQuery1.Checked = True
                    Me.cmbQueryDataFieldName1.Text = tmpQueryFieldDataDef.FieldName
                    ' D selects index 2, N index 1 and C index 0; any other code leaves index 1
                    ' from LoadBlankFormObj.
                    tmpUCase = UCase(tmpQueryFieldDataDef.FieldType)
                    Select Case (tmpUCase)
                        Case "D"
                            Me.cmbFieldType1.SelectedIndex = 2
                        Case "N"
                            Me.cmbFieldType1.SelectedIndex = 1
                        Case "C"
                            Me.cmbFieldType1.SelectedIndex = 0
                    End Select
                    Me.txtDataLength1.Text = tmpQueryFieldDataDef.DataLength
                    Me.chkFieldQueryRuntimeDefaultChecked1.Checked = True
                    ' The default-value list is rebuilt with the localized new-value macro as its
                    ' first, selected item. A stored value that is not blank and not {NEWVALUE} in
                    ' any case is added as a second item and shown. Example: "ABC" gives items
                    ' [macro, "ABC"] with "ABC" shown; "{newvalue}" gives only the macro.
                    Me.cmbDeafultValue1.Items.Clear()
                    Me.cmbDeafultValue1.Items.Add(MLDNetUtil.MLText("strMarcoNewValue", False))
                    Me.cmbDeafultValue1.SelectedIndex = 0
                    If Len(Trim(tmpQueryFieldDataDef.InitValueOrMarco)) > 0 And UCase(tmpQueryFieldDataDef.InitValueOrMarco) <> "{NEWVALUE}" Then
                        Me.cmbDeafultValue1.Items.Add(tmpQueryFieldDataDef.InitValueOrMarco)
                        Me.cmbDeafultValue1.Text = tmpQueryFieldDataDef.InitValueOrMarco
                    End If
                    Me.txtPromptText1.Text = tmpQueryFieldDataDef.FieldPromptMsg

                    ' Auto-collect wins and clears the text. Otherwise "none" is checked first and
                    ' is replaced by "user defined" only when the stored list has at least one
                    ' item, which is joined with commas for display; an empty list loads as
                    ' "none".
                    If tmpQueryFieldDataDef.bAutoCollectFieldDataList = True Then
                        Me.txtConentList1.Text = Space(0)
                        Me.rdoContentListAuto1.Checked = True
                    Else
                        Me.rdoContentNone1.Checked = True
                        If tmpQueryFieldDataDef.aFieldDataList Is Nothing = False Then
                            If tmpQueryFieldDataDef.aFieldDataList.Length > 0 Then
                                Me.rdoContentListUserDifine1.Checked = True
                                Me.txtConentList1.Text = FindaFieldDataString(tmpQueryFieldDataDef.aFieldDataList)
                            End If
                        End If
                    End If
                    ' This overwrites the True set above.
                    Me.chkFieldQueryRuntimeDefaultChecked1.Checked = tmpQueryFieldDataDef.RuntimeDefaultChecked
                    tmpQueryFieldDataDef = Nothing
                End If
                ' Second stored filter, handled exactly like the first but on control set 2.
                If .QueryaDataField.Length > 1 Then
                    tmpQueryFieldDataDef = .QueryaDataField(1)
                    Me.chkFieldQuery2.Checked = True
                    Me.cmbQueryDataFieldName2.Text = tmpQueryFieldDataDef.FieldName
                    tmpUCase = UCase(tmpQueryFieldDataDef.FieldType)
                    Select Case (tmpUCase)
                        Case "D"
                            Me.cmbFieldType2.SelectedIndex = 2
                        Case "N"
                            Me.cmbFieldType2.SelectedIndex = 1
                        Case "C"
                            Me.cmbFieldType2.SelectedIndex = 0
                    End Select
                    Me.txtDataLength2.Text = tmpQueryFieldDataDef.DataLength
                    Me.chkFieldQueryRuntimeDefaultChecked2.Checked = True
                    Me.cmbDeafultValue2.Items.Clear()
                    Me.cmbDeafultValue2.Items.Add(MLDNetUtil.MLText("strMarcoNewValue", False))
                    Me.cmbDeafultValue2.SelectedIndex = 0
                    If Len(Trim(tmpQueryFieldDataDef.InitValueOrMarco)) > 0 And UCase(tmpQueryFieldDataDef.InitValueOrMarco) <> "{NEWVALUE}" Then
                        Me.cmbDeafultValue2.Items.Add(tmpQueryFieldDataDef.InitValueOrMarco)
                        Me.cmbDeafultValue2.Text = tmpQueryFieldDataDef.InitValueOrMarco
                    End If
                    Me.txtPromptText2.Text = tmpQueryFieldDataDef.FieldPromptMsg

                    If tmpQueryFieldDataDef.bAutoCollectFieldDataList = True Then
                        Me.txtConentList2.Text = Space(0)
                        Me.rdoContentListAuto2.Checked = True
                    Else
                        Me.rdoContentNone2.Checked = True
                        If tmpQueryFieldDataDef.aFieldDataList Is Nothing = False Then
                            If tmpQueryFieldDataDef.aFieldDataList.Length > 0 Then
                                Me.rdoContentListUserDifine2.Checked = True
                                Me.txtConentList2.Text = FindaFieldDataString(tmpQueryFieldDataDef.aFieldDataList)
                            End If
                        End If

                    End If
                    Me.chkFieldQueryRuntimeDefaultChecked2.Checked = tmpQueryFieldDataDef.RuntimeDefaultChecked
                    tmpQueryFieldDataDef = Nothing
                End If
                ' Third stored filter on control set 3; it follows the same rules as the first.
                If .QueryaDataField.Length > 2 Then
                    tmpQueryFieldDataDef = .QueryaDataField(2)
                    Me.chkFieldQuery3.Checked = True
                    Me.cmbQueryDataFieldName3.Text = tmpQueryFieldDataDef.FieldName
                    tmpUCase = UCase(tmpQueryFieldDataDef.FieldType)
                    Select Case (tmpUCase)
                        Case "D"
                            Me.cmbFieldType3.SelectedIndex = 2
                        Case "N"
                            Me.cmbFieldType3.SelectedIndex = 1
                        Case "C"
                            Me.cmbFieldType3.SelectedIndex = 0
                    End Select
                    Me.txtDataLength3.Text = tmpQueryFieldDataDef.DataLength
                    Me.chkFieldQueryRuntimeDefaultChecked3.Checked = True
                    Me.cmbDeafultValue3.Items.Clear()
                    Me.cmbDeafultValue3.Items.Add(MLDNetUtil.MLText("strMarcoNewValue", False))
                    Me.cmbDeafultValue3.SelectedIndex = 0
                    If Len(Trim(tmpQueryFieldDataDef.InitValueOrMarco)) > 0 And UCase(tmpQueryFieldDataDef.InitValueOrMarco) <> "{NEWVALUE}" Then
                        Me.cmbDeafultValue3.Items.Add(tmpQueryFieldDataDef.InitValueOrMarco)
                        Me.cmbDeafultValue3.Text = tmpQueryFieldDataDef.InitValueOrMarco
                    End If
                    Me.txtPromptText3.Text = tmpQueryFieldDataDef.FieldPromptMsg

                    If tmpQueryFieldDataDef.bAutoCollectFieldDataList = True Then
                        Me.txtConentList3.Text = Space(0)
                        Me.rdoContentListAuto3.Checked = True
                    Else
                        Me.rdoContentNone3.Checked = True
                        If tmpQueryFieldDataDef.aFieldDataList Is Nothing = False Then
                            If tmpQueryFieldDataDef.aFieldDataList.Length > 0 Then
                                Me.rdoContentListUserDifine3.Checked = True
                                Me.txtConentList3.Text = FindaFieldDataString(tmpQueryFieldDataDef.aFieldDataList)
                            End If
                        End If

                    End If
                    Me.chkFieldQueryRuntimeDefaultChecked3.Checked = tmpQueryFieldDataDef.RuntimeDefaultChecked
                    tmpQueryFieldDataDef = Nothing
                End If
            End If

            Me.lstVariables.Items.Clear()
            ' The text filter counts as enabled only when its string is non-empty; its
            ' description, runtime flag and variables are loaded only in that case.
            If Len(.QueryTextFilterStr) > 0 Then
                Me.chkTextQuery.Checked = True
                Me.chkTextQueryRuntimeDefaultChecked.Checked = .QueryTextFilterRuntimeDefaultChecked
                Me.txtUserDefinedQueryDsc.Text = .QueryTextFilterStrDsc
                Me.txtQueryTextFilterString.Text = .QueryTextFilterStr
                If .aQueryTextVariableDef Is Nothing = False Then
                    ' Variable names are not stored: they are rebuilt from array position as {1},
                    ' {2} and so on. SaveFormObj reads them back in that same numeric order.
                    it = 1
                    For Each tmpQueryTextVariableDef In .aQueryTextVariableDef
                        ' Nine columns: the name in column 0 plus eight blank subitems that
                        ' PutVariable2ListItem fills.
                        tmpListViewItem = AddBlankListViewItem(Me.lstVariables, "{" & it & "}", 9)
                        PutVariable2ListItem(tmpQueryTextVariableDef, tmpListViewItem)
                        it = it + 1
                    Next
                End If
            Else
                Me.chkTextQuery.Checked = False
            End If
        End With
        ' Runs last so enabled states and field lists follow the check boxes as loaded.
        RefreshFormObj()
    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

    End Sub
    ''' <summary>
    ''' Closing a modal dialog ends ShowDialog; mIsOK stays False, so the caller keeps the stored
    ''' settings.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' The check runs before the save, so invalid input never reaches the configuration.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            mIsOK = True
            SaveFormObj()
            ' The dialog ends through DialogResult rather than closing, so the caller can still read mIsOK. The global
            ' modified flag and the Save menu item are updated only after a successful save.
            Me.DialogResult = DialogResult.OK
            DBReportGlobal.gIsModified = True
            DBReportConfigGlobal.gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            ' On failure the dialog stays open because DialogResult is not set, and focus goes to
            ' the control CheckFormObj recorded.
            If Me.mFocusObj Is Nothing = False Then
                Me.mFocusObj.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks in a fixed order (date/time field name, then filters 1, 2 and 3) and stops at the
    ''' first failure. It shows the localized message for that key, stores the offending control in
    ''' mFocusObj and returns False. Unchecked filters are skipped, and the text filter and its
    ''' variables are not checked here.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpBoolean As Boolean
        Dim tmpFieldName As String
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim tmpDataLength As Double

        ' Default result, so each Exit Function below returns False.
        CheckFormObj = False

        tmpBoolean = False
        mFocusObj = Nothing

        With Me
            ' The date/time field name is required whatever date/time mode is chosen, including
            ' "none".
            tmpFieldName = Trim(.cmbQueryDateTimeFieldName.Text)
            If Len(tmpFieldName) = 0 Then
                MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgQueryDateTimeFieldEmpty", tmpMsgBoxResult)
                mFocusObj = cmbQueryDateTimeFieldName
                Exit Function
            End If

            If chkFieldQuery1.Checked = True Then
                tmpFieldName = Trim(.cmbQueryDataFieldName1.Text)
                If Len(tmpFieldName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgQueryDataFieldName1Empty", tmpMsgBoxResult)
                    mFocusObj = cmbQueryDataFieldName1
                    Exit Function
                Else
                    ' The length must pass IsNumeric and then Val must give at least 1. Example:
                    ' "0.5" is numeric but Val gives 0.5 and is rejected; "1.5" passes; "12abc"
                    ' fails IsNumeric.
                    If IsNumeric(.txtDataLength1.Text) = False Then
                        MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength1Error", tmpMsgBoxResult)
                        mFocusObj = txtDataLength1
                        Exit Function
                    Else
                        tmpDataLength = Val(.txtDataLength1.Text)
                        If tmpDataLength < 1 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength1Error", tmpMsgBoxResult)
                            mFocusObj = txtDataLength1
                            Exit Function
                        End If
                    End If
                End If
            End If

            If chkFieldQuery2.Checked = True Then
                tmpFieldName = Trim(.cmbQueryDataFieldName2.Text)
                If Len(tmpFieldName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgQueryDataFieldName2Empty", tmpMsgBoxResult)
                    mFocusObj = cmbQueryDataFieldName2
                    Exit Function
                Else
                    If IsNumeric(.txtDataLength2.Text) = False Then
                        MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength2Error", tmpMsgBoxResult)
                        mFocusObj = txtDataLength2
                        Exit Function
                    Else
                        tmpDataLength = Val(.txtDataLength2.Text)
                        If tmpDataLength < 1 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength2Error", tmpMsgBoxResult)
                            mFocusObj = txtDataLength2
                            Exit Function
                        End If
                    End If
                End If
            End If

            If chkFieldQuery3.Checked = True Then
                tmpFieldName = Trim(.cmbQueryDataFieldName3.Text)
                If Len(tmpFieldName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgQueryDataFieldName3Empty", tmpMsgBoxResult)
                    mFocusObj = cmbQueryDataFieldName3
                    Exit Function
                Else
                    If IsNumeric(.txtDataLength3.Text) = False Then
                        MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength3Error", tmpMsgBoxResult)
                        mFocusObj = txtDataLength3
                        Exit Function
                    Else
                        tmpDataLength = Val(.txtDataLength3.Text)
                        If tmpDataLength < 1 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgDataLength3Error", tmpMsgBoxResult)
                            mFocusObj = txtDataLength3
                            Exit Function
                        End If
                    End If
                End If
            End If

            tmpBoolean = True
        End With

        CheckFormObj = tmpBoolean
    End Function
    ''' <summary>
    ''' Writes the controls back into the report addressed by mGroupIndex and mReportIndex, in this
    ''' order: date/time mode and style, field names, period, an added date/time column for TEXT
    ''' reports, then the data filters and text filter, both rebuilt from scratch. It does no
    ''' validation of its own, so callers run CheckFormObj first.
    ''' </summary>
    Public Sub SaveFormObj()
        Dim tmpCount As Integer
        Dim tmpDBReportConfigColumnInfo As New DBReportConfigColumnInfo
        Dim tmpExist As Boolean
        Dim tmpInitValueTmp As String
        Dim tmpInitValueStr As String
        Dim tmpField As String
        ' Reused by the three Select blocks below; a combo index that matches no case keeps the
        ' value left by the previous block, starting from an empty string.
        tmpInitValueStr = Space(0)

        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)

            ' Only the checked radio writes DateTimeQueryMode; the style fields of the other modes
            ' keep their old stored values.
            If rdoNoQueryDateTime.Checked = True Then
                .DateTimeQueryMode = 0
            End If

            ' These spellings are the ones LoadFormObj matches after upper-casing, so a save
            ' followed by a load restores the same combo index.
            If rdoQueryDateTimeFromTo.Checked = True Then
                .DateTimeQueryMode = 1
                Select Case (cmbQueryDateTimeFromTo.SelectedIndex)
                    Case 0
                        tmpInitValueStr = "FromYearToYear"
                    Case 1
                        tmpInitValueStr = "FromMonthToMonth"
                    Case 2
                        tmpInitValueStr = "FromDayToDay"
                    Case 3
                        tmpInitValueStr = "FromHourToHour"
                    Case 4
                        tmpInitValueStr = "FromMinuteToMinute"
                End Select
                .QueryDateTimeFromToStyle = tmpInitValueStr
            End If

            ' Index 0, 1 and 2 give Year, Month and Day, matching LoadFormObj's upper-case
            ' comparison.
            If rdoQueryDateTimeSelect.Checked = True Then
                .DateTimeQueryMode = 2
                Select Case (cmbQueryDateTimeSelect.SelectedIndex)
                    Case 0
                        tmpInitValueStr = "Year"
                    Case 1
                        tmpInitValueStr = "Month"
                    Case 2
                        tmpInitValueStr = "Day"
                End Select
                .QueryDateTimeSelectStyle = tmpInitValueStr
            End If

            ' Both name fields get the same trimmed date/time field name.
            .keyDateTimeFieldName = Trim(cmbQueryDateTimeFieldName.Text)
            .QueryDateTimeFieldName = Trim(cmbQueryDateTimeFieldName.Text)

            tmpField = Trim(cmbQueryDateTimeFieldName.Text)

            ' Period index 0 to 7 maps to these names in the same order LoadFormObj compares them,
            ' so each index saves and loads back unchanged.
            Select Case (cmbDateTimeInitValueMode.SelectedIndex)
                Case 0
                    tmpInitValueStr = "ThisHour"
                Case 1
                    tmpInitValueStr = "LastHour"
                Case 2
                    tmpInitValueStr = "ThisDay"
                Case 3
                    tmpInitValueStr = "LastDay"
                Case 4
                    tmpInitValueStr = "ThisMonth"
                Case 5
                    tmpInitValueStr = "LastMonth"
                Case 6
                    tmpInitValueStr = "ThisYear"
                Case 7
                    tmpInitValueStr = "LastYear"
            End Select
            .QueryDateTimeInitValueMode = tmpInitValueStr
            tmpExist = False
            ' Only TEXT reports get a date/time column. tmpExist becomes True when aColumn is
            ' missing or empty or holds no column of the date/time field.
            If UCase(.ReportType) = "TEXT" Then

                If .DBReportConfigTcf.aColumn Is Nothing Then
                    tmpExist = True
                Else
                    If (.DBReportConfigTcf.aColumn.Length = 0) Then
                        tmpExist = True
                    Else
                        tmpExist = True
                        ' The loop does not stop at a match; any column whose FieldName equals the
                        ' date/time field clears tmpExist.
                        For Each tmpDBReportConfigColumnInfo In .DBReportConfigTcf.aColumn
                            If tmpDBReportConfigColumnInfo.FieldName = tmpField Then
                                tmpExist = False
                            End If
                        Next tmpDBReportConfigColumnInfo
                    End If
                End If
                ' The new column goes at index Enum2, the current length (0 when aColumn is
                ' missing). Example: with 5 columns Enum2 is 5 and all three arrays are resized to
                ' 6 elements, keeping them aligned by position.
                If tmpExist = True Then
                    Dim Enum2 As Integer
                    If .DBReportConfigTcf.aColumn Is Nothing Then
                        Enum2 = 0
                    Else
                        Enum2 = .DBReportConfigTcf.aColumn.Length
                    End If
                    ' ReDim Preserve takes an upper bound, so the array grows to Enum2 + 1
                    ' elements and keeps the existing ones; on a missing array it creates a new
                    ' one.
                    ReDim Preserve .DBReportConfigTcf.aColumn(Enum2)
                    .DBReportConfigTcf.aColumn(Enum2) = New DBReportConfigColumnInfo
                    With .DBReportConfigTcf.aColumn(Enum2)
                        .FieldName = tmpField
                        .FieldIndex = Enum2
                        ' The column is a date column titled with the field name, and FieldIndex
                        ' equals its array position.
                        .TextType = "D"
                        .Title1 = tmpField
                        .Title2 = ""
                        .CalMethod = 0
                        .Width = 11
                        ' Standard .NET custom date/time format string.
                        .FormatStyle = "yyyy/MM/dd HH:mm"
                        .StaticsCode = 0
                        .aNotAvailableString = Nothing
                        .bIgnoreNoData = True
                        .bIgnoreNotAvailableData = True
                    End With
                    ' The regression array is grown to the same index so each column keeps a
                    ' matching regression entry, with method 0 and no automatic regression.
                    ReDim Preserve .DBReportConfigTcf.RegressionDef.aColumnRegressDef(Enum2)
                    .DBReportConfigTcf.RegressionDef.aColumnRegressDef(Enum2) = New AggregateUtil.ColumnRegressionDef
                    With .DBReportConfigTcf.RegressionDef.aColumnRegressDef(Enum2)
                        .RegressMethod = 0
                        .bAutoRegressionForNoRecord = False
                        .bAutoRegressionForNoData = False
                        .bAutoRegressionForNotAvailableData = False
                    End With

                    ' The blank-replacement array follows the same index rule, with empty marks
                    ' for all three cases.
                    ReDim Preserve .DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(Enum2)
                    .DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(Enum2) = New AggregateUtil.ColumnReplaceBlankDef
                    With .DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(Enum2)
                        .NoRecordMark = ""
                        .NoDataMark = ""
                        .NotAvailableDataMark = ""
                    End With
                End If

            End If

            ' Erase sets the array to Nothing, and each checked filter is appended at tmpCount in
            ' order 1, 2, 3, so unchecked filters leave no gap. Example: with filters 1 and 3
            ' checked the array has two entries and filter 3 sits at index 1, so the next load
            ' shows it in control set 2. With none checked the array stays Nothing.
            tmpCount = 0
            Erase .QueryaDataField
            If chkFieldQuery1.Checked = True Then
                ' Each entry is a new object, so nothing from the previous definition carries over
                ' beyond what is assigned below.
                ReDim Preserve .QueryaDataField(tmpCount)
                .QueryaDataField(tmpCount) = New QueryForFormUtil.QueryFieldDataDef
                With .QueryaDataField(tmpCount)
                    .FieldName = Trim(Me.cmbQueryDataFieldName1.Text)
                    Select Case (Me.cmbFieldType1.SelectedIndex)
                        Case 2
                            .FieldType = "D"
                        Case 1
                            .FieldType = "N"
                        Case 0
                            .FieldType = "C"
                    End Select
                    ' The length text has passed CheckFormObj's numeric and minimum checks by this
                    ' point.
                    .DataLength = Me.txtDataLength1.Text
                    tmpInitValueTmp = Me.cmbDeafultValue1.Text
                    ' The macro as the list shows it maps back to the stored token {NewValue}. Any
                    ' other text is saved as typed.
                    Select Case (tmpInitValueTmp)
                        Case "{最新值}", MLDNetUtil.MLText("strMarcoNewValue", False)
                            .InitValueOrMarco = "{NewValue}"
                        Case Else
                            .InitValueOrMarco = Me.cmbDeafultValue1.Text
                    End Select
                    .FieldPromptMsg = txtPromptText1.Text
                    ' The three content radios are exclusive: "none" clears the list, "auto" only
                    ' sets the flag, and "user defined" stores the text split on commas.
                    If Me.rdoContentNone1.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        .aFieldDataList = Nothing
                    End If

                    If Me.rdoContentListAuto1.Checked = True Then
                        .bAutoCollectFieldDataList = True
                    End If

                    If Me.rdoContentListUserDifine1.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        ' Split does not trim, so "A, B" stores "A" and " B"; FindaFieldDataString
                        ' joins them back to the same text. Empty text stores no list.
                        If Len(Me.txtConentList1.Text) > 0 Then
                            .aFieldDataList = Split(Me.txtConentList1.Text, ",")
                        End If
                    End If
                    ' Saved from the runtime-default check box as it stands, including a value
                    ' loaded earlier or set by the filter's Click handler.
                    .RuntimeDefaultChecked = Me.chkFieldQueryRuntimeDefaultChecked1.Checked
                End With
                tmpCount = tmpCount + 1
            End If


            ' Second filter, appended after the first if that one was saved, with the same mapping
            ' rules.
            If Me.chkFieldQuery2.Checked = True Then
                ReDim Preserve .QueryaDataField(tmpCount)
                .QueryaDataField(tmpCount) = New QueryForFormUtil.QueryFieldDataDef
                With .QueryaDataField(tmpCount)
                    .FieldName = Trim(Me.cmbQueryDataFieldName2.Text)
                    Select Case (Me.cmbFieldType2.SelectedIndex)
                        Case 2
                            .FieldType = "D"
                        Case 1
                            .FieldType = "N"
                        Case 0
                            .FieldType = "C"
                    End Select
                    .DataLength = Me.txtDataLength2.Text

                    tmpInitValueTmp = Me.cmbDeafultValue2.Text
                    Select Case (tmpInitValueTmp)
                        Case "{最新值}", MLDNetUtil.MLText("strMarcoNewValue", False)
                            .InitValueOrMarco = "{NewValue}"
                        Case Else
                            .InitValueOrMarco = Me.cmbDeafultValue2.Text
                    End Select

                    .FieldPromptMsg = txtPromptText2.Text

                    If Me.rdoContentNone2.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        .aFieldDataList = Nothing
                    End If

                    If Me.rdoContentListAuto2.Checked = True Then
                        .bAutoCollectFieldDataList = True
                    End If

                    If Me.rdoContentListUserDifine2.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        If Len(Me.txtConentList2.Text) > 0 Then
                            .aFieldDataList = Split(Me.txtConentList2.Text, ",")
                        End If
                    End If
                    .RuntimeDefaultChecked = Me.chkFieldQueryRuntimeDefaultChecked2.Checked
                End With
                tmpCount = tmpCount + 1
            End If

            ' Third filter, appended at whatever index tmpCount has reached, so it can land at
            ' index 0, 1 or 2.
            If Me.chkFieldQuery3.Checked = True Then
                ReDim Preserve .QueryaDataField(tmpCount)
                .QueryaDataField(tmpCount) = New QueryForFormUtil.QueryFieldDataDef
                With .QueryaDataField(tmpCount)
                    .FieldName = Trim(Me.cmbQueryDataFieldName3.Text)
                    Select Case (Me.cmbFieldType3.SelectedIndex)
                        Case 2
                            .FieldType = "D"
                        Case 1
                            .FieldType = "N"
                        Case 0
                            .FieldType = "C"
                    End Select
                    .DataLength = Me.txtDataLength3.Text

                    tmpInitValueTmp = Me.cmbDeafultValue3.Text
                    Select Case (tmpInitValueTmp)
                        Case "{最新值}", MLDNetUtil.MLText("strMarcoNewValue", False)
                            .InitValueOrMarco = "{NewValue}"
                        Case Else
                            .InitValueOrMarco = Me.cmbDeafultValue3.Text
                    End Select

                    .FieldPromptMsg = txtPromptText3.Text

                    If Me.rdoContentNone3.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        .aFieldDataList = Nothing
                    End If

                    If Me.rdoContentListAuto3.Checked = True Then
                        .bAutoCollectFieldDataList = True
                    End If

                    If Me.rdoContentListUserDifine3.Checked = True Then
                        .bAutoCollectFieldDataList = False
                        If Len(Me.txtConentList3.Text) > 0 Then
                            .aFieldDataList = Split(Me.txtConentList3.Text, ",")
                        End If
                    End If
                    .RuntimeDefaultChecked = Me.chkFieldQueryRuntimeDefaultChecked3.Checked
                End With
                tmpCount = tmpCount + 1
            End If
            ' The filter string and variable array are cleared first, so with the text filter off
            ' the save stores an empty string and no variables. The description and runtime flag
            ' keep their old stored values in that case.
            .QueryTextFilterStr = Space(0)
            Erase .aQueryTextVariableDef
            tmpCount = 0

            If Me.chkTextQuery.Checked = True Then
                .QueryTextFilterStr = Trim(Me.txtQueryTextFilterString.Text)
                .QueryTextFilterStrDsc = Trim(Me.txtUserDefinedQueryDsc.Text)
                .QueryTextFilterRuntimeDefaultChecked = Me.chkTextQueryRuntimeDefaultChecked.Checked
                Dim tmpIsFind As Boolean
                Dim tmpListViewItem As ListViewItem
                ' Variables are saved in name order {1} to {4}. For each number the whole list is
                ' scanned for items whose column 0 has that name, and the loop stops at the first
                ' number with no match. Example: names {1}, {2} and {4} save only {1} and {2}. Two
                ' items with the same name are both saved, one after the other.
                If Me.lstVariables.Items.Count > 0 Then
                    Dim it As Integer
                    For it = 1 To 4
                        tmpIsFind = False
                        For Each tmpListViewItem In Me.lstVariables.Items
                            If tmpListViewItem.SubItems.Item(0).Text = "{" & it & "}" Then
                                tmpIsFind = True
                                ReDim Preserve .aQueryTextVariableDef(tmpCount)
                                .aQueryTextVariableDef(tmpCount) = New QueryTextVariableDef
                                With .aQueryTextVariableDef(tmpCount)
                                    ' Columns map as: 1 prompt, 2 type label, 3 length, 4 control
                                    ' kind, 5 initial value, 6 style, 7 Yes/No required, 8
                                    ' empty-input message.
                                    .QueryFieldDataDef.FieldPromptMsg = tmpListViewItem.SubItems.Item(1).Text
                                    Dim tmpTypeString As String
                                    ' The label is upper-cased and matched against the English
                                    ' label or its localized form. PutVariable2ListItem writes
                                    ' DateTime, Numeric and Text, which match here; any other
                                    ' label leaves FieldType unset.
                                    tmpTypeString = UCase(tmpListViewItem.SubItems.Item(2).Text)
                                    Select Case tmpTypeString
                                        Case "DATETIME", "日期時間"
                                            .QueryFieldDataDef.FieldType = "D"
                                        Case "NUMERIC", "數字"
                                            .QueryFieldDataDef.FieldType = "N"
                                        Case "TEXT", "文字"
                                            .QueryFieldDataDef.FieldType = "C"
                                    End Select
                                    ' The same length text is stored both as the data length and
                                    ' as the control length.
                                    .QueryFieldDataDef.DataLength = tmpListViewItem.SubItems.Item(3).Text
                                    .UIControl_Length = tmpListViewItem.SubItems.Item(3).Text
                                    .UIControl = tmpListViewItem.SubItems.Item(4).Text
                                    .QueryFieldDataDef.InitValueOrMarco = tmpListViewItem.SubItems.Item(5).Text
                                    .Style = tmpListViewItem.SubItems.Item(6).Text

                                    ' Any case of "yes" marks the variable as required; every
                                    ' other value saves as not required.
                                    If UCase(tmpListViewItem.SubItems.Item(7).Text) = "YES" Then
                                        .bMustInput = True
                                    Else
                                        .bMustInput = False
                                    End If

                                    .EmptyErrorMessage = tmpListViewItem.SubItems.Item(8).Text
                                End With
                                tmpCount = tmpCount + 1
                            End If
                        Next
                        If tmpIsFind = False Then
                            Exit For
                        End If
                    Next
                End If
            End If

        End With

    End Sub
    ''' <summary>
    ''' The list is limited to four variables, the most numbers SaveFormObj looks for.
    ''' </summary>
    Private Sub btnAddNewVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNewVariable.Click
        Dim tmpMsgResult As MsgBoxResult
        If Me.lstVariables.Items.Count > 3 Then
            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgUserDefineQuery", tmpMsgResult)
            Exit Sub
        End If

        EditQueryVariable(True)
    End Sub

    ''' <summary>
    ''' Shows the variable dialog held in DBReportConfigGlobal and copies its controls into the nine
    ''' columns of a list item. When adding, the dialog runs first and a blank row is created only
    ''' after OK, so Cancel leaves the list unchanged. When editing, the first selected item is
    ''' passed in and overwritten. The name in column 0 is whatever the dialog's name combo holds;
    ''' no numbering is enforced here.
    ''' </summary>
    Public Sub EditQueryVariable(ByVal tmpIsAddNew As Boolean)
        Dim tmpListViewItem As System.Windows.Forms.ListViewItem
        With DBReportConfigGlobal.gfrmConfigQueryTextVariable
            If tmpIsAddNew = True Then
                .LoadFormObj(True, Nothing, "")
                .ShowDialog()

                If .mIsOK = False Then
                    Exit Sub
                End If

                tmpListViewItem = AddBlankListViewItem(Me.lstVariables, "", 9)
            Else
                ' Editing needs a selected item; with none the method returns without showing the
                ' dialog.
                If Me.lstVariables.SelectedItems Is Nothing = True Or Me.lstVariables.SelectedItems.Count = 0 Then
                    Exit Sub
                End If

                tmpListViewItem = Me.lstVariables.SelectedItems.Item(0)
                .LoadFormObj(False, tmpListViewItem, "")
                .ShowDialog()

                If .mIsOK = False Then
                    Exit Sub
                End If
            End If

            With DBReportConfigGlobal.gfrmConfigQueryTextVariable
                tmpListViewItem.SubItems.Item(0).Text = .cmbVariableName.Text
                tmpListViewItem.SubItems.Item(1).Text = .txtPromptText.Text
                tmpListViewItem.SubItems.Item(2).Text = .cmbDataType.Text
                tmpListViewItem.SubItems.Item(3).Text = .txtDataLength.Text
                ' Column 4 holds TEXT for a text box, otherwise COMBOX.
                If .rdoText.Checked = True Then
                    tmpListViewItem.SubItems.Item(4).Text = "TEXT"
                Else
                    tmpListViewItem.SubItems.Item(4).Text = "COMBOX"
                End If
                tmpListViewItem.SubItems.Item(5).Text = .txtInitValue.Text
                tmpListViewItem.SubItems.Item(6).Text = .txtItemList.Text
                ' A variable that is not required gets a blank error-message column, whatever the
                ' dialog's message box holds.
                If .chkIsKeyinValue.Checked = True Then
                    tmpListViewItem.SubItems.Item(7).Text = "Yes"
                    tmpListViewItem.SubItems.Item(8).Text = .txtEmptyErrorMsg.Text
                Else
                    tmpListViewItem.SubItems.Item(7).Text = "No"
                    tmpListViewItem.SubItems.Item(8).Text = Space(0)
                End If
            End With
        End With
        ' Refreshes so the edit and delete buttons follow the new item count.
        RefreshFormObj()
    End Sub
    ''' <summary>
    ''' Adds a row with tmpListItemText in column 0 and pads it to tmpItemCount columns. Items.Add
    ''' already creates the first subitem, so the loop adds tmpItemCount - 1 blanks. Example: 9
    ''' gives columns 0 to 8; a count below 2 adds no blanks. The list view is taken ByRef but is
    ''' not replaced.
    ''' </summary>
    Public Function AddBlankListViewItem(ByRef tmpListView As System.Windows.Forms.ListView _
                                         , ByVal tmpListItemText As String _
                                         , ByVal tmpItemCount As Integer) As System.Windows.Forms.ListViewItem
        Dim i As Integer
        With tmpListView
            Dim tmpListViewItem As System.Windows.Forms.ListViewItem = tmpListView.Items.Add(tmpListItemText)
            For i = 2 To tmpItemCount
                tmpListViewItem.SubItems.Add("")
            Next
            AddBlankListViewItem = tmpListViewItem
        End With
    End Function
    ''' <summary>
    ''' Sets enabled states from the check boxes and radios without changing the stored
    ''' configuration. Filter 1 maps to GroupBox7, 2 to GroupBox6 and 3 to GroupBox5. An unchecked
    ''' filter has its controls reset to defaults: no runtime default, empty name, length 12, the
    ''' new-value macro and no content list.
    ''' </summary>
    Public Sub RefreshFormObj()
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim mMLDNetUtil As New MLDNetUtil

        If Me.chkTextQuery.Checked = True Then
            Me.btnAddNewVariable.Enabled = True
            Me.txtQueryTextFilterString.Enabled = True

            ' Edit and delete start disabled and are enabled again only when the list has at least
            ' one item.
            Me.btnDeleteVariable.Enabled = False
            Me.btnEditVariable.Enabled = False

            Me.lstVariables.Enabled = True
            If Me.lstVariables.Items.Count <= 0 Then
                Me.btnDeleteVariable.Enabled = False
                Me.btnEditVariable.Enabled = False
            Else
                Me.btnDeleteVariable.Enabled = True
                Me.btnEditVariable.Enabled = True
            End If
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
        Else
            Me.btnAddNewVariable.Enabled = False
            Me.txtQueryTextFilterString.Enabled = False
            Me.lstVariables.Enabled = False
            Me.btnDeleteVariable.Enabled = False
            Me.btnEditVariable.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False
        End If

        ' The name list is cleared and refilled for a checked filter; an unchecked filter's list
        ' stays empty.
        cmbQueryDataFieldName1.Items.Clear()
        ' An enabled filter keeps its runtime-default box as loaded or chosen; the filter's Click
        ' handler checks it when the user turns the filter on.
        If Me.chkFieldQuery1.Checked = True Then
            Me.GroupBox7.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName1, "", "", "", "", "", "")
        Else
            Me.GroupBox7.Enabled = False
            Me.chkFieldQueryRuntimeDefaultChecked1.Checked = False
            Me.cmbQueryDataFieldName1.Text = Space(0)
            ' The integer 12 is converted to the text "12".
            Me.txtDataLength1.Text = 12
            Me.cmbDeafultValue1.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
            Me.txtPromptText1.Text = Space(0)
            Me.rdoContentNone1.Checked = True
        End If

        cmbQueryDataFieldName2.Items.Clear()
        If Me.chkFieldQuery2.Checked = True Then
            Me.GroupBox6.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName2, "", "", "", "", "", "")
        Else
            Me.GroupBox6.Enabled = False
            Me.chkFieldQueryRuntimeDefaultChecked2.Checked = False
            Me.cmbQueryDataFieldName2.Text = Space(0)
            Me.txtDataLength2.Text = 12
            Me.cmbDeafultValue2.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
            Me.txtPromptText2.Text = Space(0)
            Me.rdoContentNone2.Checked = True
        End If

        cmbQueryDataFieldName3.Items.Clear()
        If Me.chkFieldQuery3.Checked = True Then
            Me.GroupBox5.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName3, "", "", "", "", "", "")
        Else
            Me.GroupBox5.Enabled = False
            Me.chkFieldQueryRuntimeDefaultChecked3.Checked = False
            Me.cmbQueryDataFieldName3.Text = Space(0)
            Me.txtDataLength3.Text = 12
            Me.cmbDeafultValue3.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
            Me.txtPromptText3.Text = Space(0)
            Me.rdoContentNone3.Checked = True
        End If

        ' The field combo and field button are enabled in both branches; only the period combo
        ' depends on the "none" radio.
        If Me.rdoNoQueryDateTime.Checked = True Then
            Me.cmbDateTimeInitValueMode.Enabled = False
            Me.cmbQueryDateTimeFieldName.Enabled = True
            Me.btnGetDBFields.Enabled = True
        Else
            Me.cmbDateTimeInitValueMode.Enabled = True
            Me.cmbQueryDateTimeFieldName.Enabled = True
            Me.btnGetDBFields.Enabled = True
        End If

        ' Each style combo and its button are usable only while their radio is checked.
        Me.cmbQueryDateTimeFromTo.Enabled = Me.rdoQueryDateTimeFromTo.Checked
        Me.btnQueryDateTimeFromTo.Enabled = Me.rdoQueryDateTimeFromTo.Checked
        Me.cmbQueryDateTimeSelect.Enabled = Me.rdoQueryDateTimeSelect.Checked
        Me.btnQueryDateTimeSelect.Enabled = Me.rdoQueryDateTimeSelect.Checked
    End Sub
    ''' <summary>
    ''' EditQueryVariable does its own empty-selection check before opening the dialog.
    ''' </summary>
    Private Sub btnEditVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVariable.Click
        If Me.lstVariables.SelectedItems Is Nothing = True Then
            Exit Sub
        End If
        EditQueryVariable(False)
    End Sub
    ''' <summary>
    ''' DelQueryVariable also checks for an empty selection itself.
    ''' </summary>
    Private Sub btnDeleteVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteVariable.Click
        If Me.lstVariables.SelectedItems Is Nothing = True Then
            Exit Sub
        End If
        DelQueryVariable()
    End Sub

    ''' <summary>
    ''' Removes the first selected row only and does not renumber the rest. Because SaveFormObj
    ''' stops at the first missing number, deleting {2} from {1}, {2}, {3} leaves only {1} to be
    ''' saved.
    ''' </summary>
    Public Sub DelQueryVariable()

        If Me.lstVariables.SelectedItems Is Nothing = True Then
            Exit Sub
        End If

        If Me.lstVariables.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        Me.lstVariables.SelectedItems(0).Remove()
        RefreshFormObj()
    End Sub
    ''' <summary>
    ''' Loads the field names of the current report into filter 3's name list; the same pattern
    ''' follows for filters 2 and 1.
    ''' </summary>
    Private Sub btnGetDBFields3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDBFields3.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        mDBReportConfigUtil.ReadFields2ComboBox(mGroupIndex, mReportIndex, Me.cmbQueryDataFieldName3, "", "", "", "", "", "")
    End Sub

    Private Sub btnGetDBFields2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDBFields2.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        mDBReportConfigUtil.ReadFields2ComboBox(mGroupIndex, mReportIndex, Me.cmbQueryDataFieldName2, "", "", "", "", "", "")
    End Sub

    Private Sub btnGetDBFields1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDBFields1.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        mDBReportConfigUtil.ReadFields2ComboBox(mGroupIndex, mReportIndex, Me.cmbQueryDataFieldName1, "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Loads date/time field names into the date/time field list using the same group and report
    ''' indexes.
    ''' </summary>
    Private Sub btnGetDBFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDBFields.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        mDBReportConfigUtil.ReadDateTimeFields2ComboBox(mGroupIndex, mReportIndex, Me.cmbQueryDateTimeFieldName, "", "", "", "", "")
    End Sub
    ''' <summary>
    ''' Joins the list with commas, and returns an empty string for Nothing or an empty array. A
    ''' separator is added only once the result is non-empty, so leading empty items vanish: {"",
    ''' "A"} gives "A", while {"A", "", "B"} gives "A,,B".
    ''' </summary>
    Public Function FindaFieldDataString(ByVal tmpaFieldDataList() As String) As String
        FindaFieldDataString = Space(0)

        Dim tmpFieldDataItem As String
        Dim tmpString As String
        tmpString = Space(0)
        If tmpaFieldDataList Is Nothing = True Then
            Exit Function
        End If
        For Each tmpFieldDataItem In tmpaFieldDataList
            If Len(tmpString) > 0 Then
                tmpString = tmpString & "," & tmpFieldDataItem
            Else
                tmpString = tmpString & tmpFieldDataItem
            End If
        Next

        FindaFieldDataString = tmpString
    End Function
    ''' <summary>
    ''' Fills columns 1 to 8 of an existing row from a stored variable; the caller sets the name in
    ''' column 0. The row needs at least nine columns. Type codes D, N and C become DateTime,
    ''' Numeric and Text, the labels SaveFormObj matches. An unknown code leaves column 2 as it was.
    ''' </summary>
    Public Sub PutVariable2ListItem(ByVal tmpQueryTextVariableDef As QueryTextVariableDef _
                                    , ByRef tmpListViewItem As System.Windows.Forms.ListViewItem)
        Dim tmpstring As String
        With tmpQueryTextVariableDef
            tmpListViewItem.SubItems.Item(1).Text = .QueryFieldDataDef.FieldPromptMsg
            tmpstring = UCase(.QueryFieldDataDef.FieldType)
            Select Case tmpstring
                Case "D"
                    tmpListViewItem.SubItems.Item(2).Text = "DateTime"
                Case "N"
                    tmpListViewItem.SubItems.Item(2).Text = "Numeric"
                Case "C"
                    tmpListViewItem.SubItems.Item(2).Text = "Text"
            End Select

            tmpListViewItem.SubItems.Item(3).Text = .QueryFieldDataDef.DataLength
            tmpListViewItem.SubItems.Item(4).Text = .UIControl
            tmpListViewItem.SubItems.Item(5).Text = .QueryFieldDataDef.InitValueOrMarco
            tmpListViewItem.SubItems.Item(6).Text = .Style
            If .bMustInput = True Then
                tmpListViewItem.SubItems.Item(7).Text = "Yes"
            Else
                tmpListViewItem.SubItems.Item(7).Text = "No"
            End If
            tmpListViewItem.SubItems.Item(8).Text = .EmptyErrorMessage
        End With
    End Sub
    ''' <summary>
    ''' Puts every control back to its default. It reads date/time fields using mGroupIndex and
    ''' mReportIndex, so those must already be set. Defaults include the "none" date/time mode,
    ''' first style and period, field type index 1, length 12, first default-value item and no
    ''' content list. It also clears the text filter and its variables.
    ''' </summary>
    Public Sub LoadBlankFormObj()
        Dim mDBReportConfigUtil = New DBReportConfigUtil

        Me.rdoNoQueryDateTime.Checked = True
        Me.cmbQueryDateTimeFromTo.SelectedIndex = 0
        Me.cmbQueryDateTimeSelect.SelectedIndex = 0
        Me.cmbDateTimeInitValueMode.SelectedIndex = 0

        cmbQueryDateTimeFieldName.Text = Space(0)
        cmbQueryDateTimeFieldName.Items.Clear()
        mDBReportConfigUtil.ReadDateTimeFields2ComboBox(mGroupIndex, mReportIndex, Me.cmbQueryDateTimeFieldName, "", "", "", "", "")

        Me.chkFieldQuery1.Checked = False
        Me.cmbQueryDataFieldName1.Text = Space(0)
        ' Index 1 is the numeric type, matching code N in LoadFormObj and SaveFormObj.
        Me.cmbFieldType1.SelectedIndex = 1
        Me.txtDataLength1.Text = 12
        Me.cmbDeafultValue1.SelectedIndex = 0
        Me.txtPromptText1.Text = Space(0)
        Me.rdoContentNone1.Checked = True
        Me.cmbQueryDataFieldName1.Items.Clear()
        Me.chkFieldQueryRuntimeDefaultChecked1.Checked = False

        Me.chkFieldQuery2.Checked = False
        Me.cmbQueryDataFieldName2.Text = Space(0)
        Me.cmbFieldType2.SelectedIndex = 1
        Me.txtDataLength2.Text = 12
        Me.cmbDeafultValue2.SelectedIndex = 0
        Me.txtPromptText2.Text = Space(0)
        Me.rdoContentNone2.Checked = True
        Me.cmbQueryDataFieldName2.Items.Clear()
        Me.chkFieldQueryRuntimeDefaultChecked2.Checked = False

        Me.chkFieldQuery3.Checked = False
        Me.cmbQueryDataFieldName3.Text = Space(0)
        Me.cmbFieldType3.SelectedIndex = 1
        Me.txtDataLength3.Text = 12
        Me.cmbDeafultValue3.SelectedIndex = 0
        Me.txtPromptText3.Text = Space(0)
        Me.rdoContentNone3.Checked = True
        Me.cmbQueryDataFieldName3.Items.Clear()
        Me.chkFieldQueryRuntimeDefaultChecked3.Checked = False

        Me.chkTextQuery.Checked = False
        Me.txtQueryTextFilterString.Text = Space(0)

        Me.lstVariables.Items.Clear()
        Me.chkTextQueryRuntimeDefaultChecked.Checked = False
    End Sub
    ''' <summary>
    ''' Handles both Click and CheckedChanged of all three date/time radios, so a single change can
    ''' run it more than once. It repeats the same assignments each time and gives the same result.
    ''' For the checked style it sets the default period from the style combo and records that
    ''' index, then sets the same enabled states as the date/time part of RefreshFormObj.
    ''' </summary>
    Private Sub rdoNoQueryDateTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNoQueryDateTime.Click, _
        rdoNoQueryDateTime.CheckedChanged, rdoQueryDateTimeFromTo.CheckedChanged, rdoQueryDateTimeFromTo.Click, _
         rdoQueryDateTimeSelect.CheckedChanged, rdoQueryDateTimeSelect.Click

        Dim mSelectIndex As Integer

        ' Only indexes 0 to 2 set a period here, giving year 6, month 4 and day 2; other indexes
        ' keep the current period but are still recorded.
        If Me.rdoQueryDateTimeSelect.Checked = True Then
            mSelectIndex = Me.cmbQueryDateTimeSelect.SelectedIndex
            Select Case (mSelectIndex)
                Case 0
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                Case 1
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                Case 2
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 2
            End Select
            mSelectedReportIndex = mSelectIndex
        End If

        ' Same mapping for the from-to combo. Hour (3) and minute (4) leave the period unchanged
        ' here, while the SelectedIndexChanged handler maps both to 0.
        If Me.rdoQueryDateTimeFromTo.Checked = True Then
            mSelectIndex = Me.cmbQueryDateTimeFromTo.SelectedIndex
            Select Case (mSelectIndex)
                Case 0
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                Case 1
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                Case 2
                    Me.cmbDateTimeInitValueMode.SelectedIndex = 2
            End Select
            mSelectedFromToIndex = mSelectIndex
        End If

        If Me.rdoNoQueryDateTime.Checked = True Then
            Me.cmbDateTimeInitValueMode.Enabled = False
            Me.cmbQueryDateTimeFieldName.Enabled = True
            Me.btnGetDBFields.Enabled = True
        Else
            Me.cmbDateTimeInitValueMode.Enabled = True
            Me.cmbQueryDateTimeFieldName.Enabled = True
            Me.btnGetDBFields.Enabled = True
        End If

        Me.cmbQueryDateTimeFromTo.Enabled = Me.rdoQueryDateTimeFromTo.Checked
        Me.btnQueryDateTimeFromTo.Enabled = Me.rdoQueryDateTimeFromTo.Checked
        Me.cmbQueryDateTimeSelect.Enabled = Me.rdoQueryDateTimeSelect.Checked
        Me.btnQueryDateTimeSelect.Enabled = Me.rdoQueryDateTimeSelect.Checked
    End Sub

    ''' <summary>
    ''' Applies a default period only while the from-to radio is checked and the index differs from
    ''' the last one recorded. Example: changing from day (2) to hour (3) sets period 0 (ThisHour)
    ''' and records 3.
    ''' </summary>
    Private Sub cmbQueryDateTimeFromTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryDateTimeFromTo.SelectedIndexChanged
        Dim mSelectIndex As Integer

        If Me.rdoQueryDateTimeFromTo.Checked = True Then
            mSelectIndex = Me.cmbQueryDateTimeFromTo.SelectedIndex

            If mSelectedFromToIndex <> mSelectIndex Then
                Select Case (mSelectIndex)
                    Case 0
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                    Case 1
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                    Case 2
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 2
                    Case 3
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 0
                    Case 4
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 0
                End Select
                mSelectedFromToIndex = mSelectIndex
            End If
        End If

    End Sub

    ''' <summary>
    ''' Single-select counterpart: only year, month and day are mapped, and only when the index
    ''' differs from mSelectedReportIndex.
    ''' </summary>
    Private Sub cmbQueryDateTimeSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryDateTimeSelect.SelectedIndexChanged
        Dim mSelectIndex As Integer

        If Me.rdoQueryDateTimeSelect.Checked = True Then
            mSelectIndex = Me.cmbQueryDateTimeSelect.SelectedIndex

            If mSelectedReportIndex <> mSelectIndex Then
                Select Case (mSelectIndex)
                    Case 0
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 6
                    Case 1
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 4
                    Case 2
                        Me.cmbDateTimeInitValueMode.SelectedIndex = 2
                End Select
                mSelectedReportIndex = mSelectIndex
            End If
        End If

    End Sub

    ''' <summary>
    ''' Click fires after Checked has toggled, so Checked is the new state. Turning the filter on
    ''' reloads its name list, enables its group and checks its runtime default. Turning it off asks
    ''' for confirmation: OK clears and resets the controls, while Cancel checks the box again.
    ''' Setting Checked in code does not raise Click, so that reversal does not re-enter this
    ''' handler.
    ''' </summary>
    Private Sub chkFieldQuery1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFieldQuery1.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim mMLDNetUtil As New MLDNetUtil
        Dim tmpMsgBoxResult As MsgBoxResult

        If Me.chkFieldQuery1.Checked = True Then

            Me.cmbQueryDataFieldName1.Items.Clear()
            Me.GroupBox7.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName1, "", "", "", "", "", "")
            Me.chkFieldQueryRuntimeDefaultChecked1.Checked = True
        Else
            MLDNetUtil.MLMsgBox(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "msgDiscardFieldQuery1", tmpMsgBoxResult)
            If tmpMsgBoxResult = MsgBoxResult.Ok Then
                Me.cmbQueryDataFieldName1.Items.Clear()
                Me.GroupBox7.Enabled = False
                Me.chkFieldQueryRuntimeDefaultChecked1.Checked = False
                Me.cmbQueryDataFieldName1.Text = Space(0)
                Me.txtDataLength1.Text = 12
                Me.cmbDeafultValue1.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
                Me.txtPromptText1.Text = Space(0)
                Me.rdoContentNone1.Checked = True
            Else
                Me.chkFieldQuery1.Checked = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same on/off pattern for the text filter. Turning it on checks the runtime default;
    ''' confirming a discard clears the filter string and all variables but leaves the description
    ''' text. Cancel checks the box again.
    ''' </summary>
    Private Sub chkTextQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTextQuery.Click
        Dim mMLDNetUtil As New MLDNetUtil
        Dim tmpMsgBoxResult As MsgBoxResult
        If Me.chkTextQuery.Checked = True Then
            Me.btnAddNewVariable.Enabled = True
            Me.txtQueryTextFilterString.Enabled = True

            Me.btnDeleteVariable.Enabled = False
            Me.btnEditVariable.Enabled = False

            Me.lstVariables.Enabled = True
            If Me.lstVariables.Items.Count <= 0 Then
                Me.btnDeleteVariable.Enabled = False
                Me.btnEditVariable.Enabled = False
            Else
                Me.btnDeleteVariable.Enabled = True
                Me.btnEditVariable.Enabled = True
            End If
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            chkTextQueryRuntimeDefaultChecked.Checked = True
        Else
            MLDNetUtil.MLMsgBox(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "msgDiscardUserDefinedQuery", tmpMsgBoxResult)
            If tmpMsgBoxResult = MsgBoxResult.Ok Then

                Me.btnAddNewVariable.Enabled = False
                Me.txtQueryTextFilterString.Enabled = False
                Me.txtQueryTextFilterString.Text = Space(0)
                Me.lstVariables.Enabled = False
                Me.lstVariables.Items.Clear()
                Me.btnDeleteVariable.Enabled = False
                Me.btnEditVariable.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                chkTextQueryRuntimeDefaultChecked.Checked = False
            Else
                Me.chkTextQuery.Checked = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the type for filter 1 from the report's Fields via FindFieldDataType when a name is
    ''' chosen. A blank name or missing Fields does nothing, and an unrecognized type code leaves
    ''' the type combo as it was.
    ''' </summary>
    Private Sub cmbQueryDataFieldName1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryDataFieldName1.SelectedValueChanged
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim tmpFieldName As String
        Dim tmpFieldType As String

        tmpFieldName = Trim(Me.cmbQueryDataFieldName1.Text)
        If tmpFieldName.Length = 0 Then
            Exit Sub
        End If

        If DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields Is Nothing = True Then
            Exit Sub
        End If

        tmpFieldType = mDBReportConfigUtil.FindFieldDataType(tmpFieldName _
                                                             , DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields)
        Select Case (tmpFieldType)
            Case "C"
                Me.cmbFieldType1.SelectedIndex = 0
            Case "N"
                Me.cmbFieldType1.SelectedIndex = 1
            Case "D"
                Me.cmbFieldType1.SelectedIndex = 2
        End Select

    End Sub

    ''' <summary>
    ''' Filter 2 counterpart of the name-to-type lookup, with the same exits.
    ''' </summary>
    Private Sub cmbQueryDataFieldName2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryDataFieldName2.SelectedValueChanged
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim tmpFieldName As String
        Dim tmpFieldType As String

        tmpFieldName = Trim(Me.cmbQueryDataFieldName2.Text)
        If tmpFieldName.Length = 0 Then
            Exit Sub
        End If

        If DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields Is Nothing = True Then
            Exit Sub
        End If

        tmpFieldType = mDBReportConfigUtil.FindFieldDataType(tmpFieldName _
                                                             , DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields)
        Select Case (tmpFieldType)
            Case "C"
                Me.cmbFieldType2.SelectedIndex = 0
            Case "N"
                Me.cmbFieldType2.SelectedIndex = 1
            Case "D"
                Me.cmbFieldType2.SelectedIndex = 2
        End Select
    End Sub

    ''' <summary>
    ''' Filter 3 counterpart of the name-to-type lookup, with the same exits.
    ''' </summary>
    Private Sub cmbQueryDataFieldName3_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQueryDataFieldName3.SelectedValueChanged
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim tmpFieldName As String
        Dim tmpFieldType As String

        tmpFieldName = Trim(Me.cmbQueryDataFieldName3.Text)
        If tmpFieldName.Length = 0 Then
            Exit Sub
        End If

        If DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields Is Nothing = True Then
            Exit Sub
        End If

        tmpFieldType = mDBReportConfigUtil.FindFieldDataType(tmpFieldName _
                                                             , DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields)
        Select Case (tmpFieldType)
            Case "C"
                Me.cmbFieldType3.SelectedIndex = 0
            Case "N"
                Me.cmbFieldType3.SelectedIndex = 1
            Case "D"
                Me.cmbFieldType3.SelectedIndex = 2
        End Select
    End Sub

    ''' <summary>
    ''' Shows this dialog's help topic from the caption help button; setting Cancel stops the form's
    ''' default help-button handling.
    ''' </summary>
    Private Sub frmConfigQuery_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' F1 opens the same help topic as the caption button.
    ''' </summary>
    Private Sub frmConfigQuery_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub


    ''' <summary>
    ''' Filter 2 version of the check-box handler, driving GroupBox6 and the discard prompt for
    ''' filter 2.
    ''' </summary>
    Private Sub chkFieldQuery2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFieldQuery2.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim mMLDNetUtil As New MLDNetUtil
        Dim tmpMsgBoxResult As MsgBoxResult

        If Me.chkFieldQuery2.Checked = True Then

            Me.cmbQueryDataFieldName2.Items.Clear()
            Me.GroupBox6.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName2, "", "", "", "", "", "")
            Me.chkFieldQueryRuntimeDefaultChecked2.Checked = True
        Else
            MLDNetUtil.MLMsgBox(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "msgDiscardFieldQuery2", tmpMsgBoxResult)
            If tmpMsgBoxResult = MsgBoxResult.Ok Then
                Me.cmbQueryDataFieldName2.Items.Clear()
                Me.GroupBox6.Enabled = False
                Me.chkFieldQueryRuntimeDefaultChecked2.Checked = False
                Me.cmbQueryDataFieldName2.Text = Space(0)
                Me.txtDataLength2.Text = 12
                Me.cmbDeafultValue2.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
                Me.txtPromptText2.Text = Space(0)
                Me.rdoContentNone2.Checked = True
            Else
                Me.chkFieldQuery2.Checked = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter 3 version of the check-box handler, driving GroupBox5 and the discard prompt for
    ''' filter 3.
    ''' </summary>
    Private Sub chkFieldQuery3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFieldQuery3.Click
        Dim mDBReportConfigUtil = New DBReportConfigUtil
        Dim mMLDNetUtil As New MLDNetUtil

        Dim tmpMsgBoxResult As MsgBoxResult

        If Me.chkFieldQuery3.Checked = True Then

            Me.cmbQueryDataFieldName3.Items.Clear()
            Me.GroupBox5.Enabled = True
            mDBReportConfigUtil.ReadFields2ComboBox(Me.mGroupIndex, Me.mReportIndex, Me.cmbQueryDataFieldName3, "", "", "", "", "", "")
            Me.chkFieldQueryRuntimeDefaultChecked3.Checked = True
        Else
            MLDNetUtil.MLMsgBox(MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "msgDiscardFieldQuery3", tmpMsgBoxResult)
            If tmpMsgBoxResult = MsgBoxResult.Ok Then
                Me.cmbQueryDataFieldName3.Items.Clear()
                Me.GroupBox5.Enabled = False
                Me.chkFieldQueryRuntimeDefaultChecked3.Checked = False
                Me.cmbQueryDataFieldName3.Text = Space(0)
                Me.txtDataLength3.Text = 12
                Me.cmbDeafultValue3.Text = MLDNetUtil.MLText("strMarcoNewValue", False)
                Me.txtPromptText3.Text = Space(0)
                Me.rdoContentNone3.Checked = True
            Else
                Me.chkFieldQuery3.Checked = True
                Exit Sub
            End If
        End If
    End Sub
End Class
