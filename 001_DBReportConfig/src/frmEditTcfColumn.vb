Imports System.ComponentModel
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmEditTcfColumn
    ''' <summary>
    ''' Set to True only by the OK handler after validation passes and before saving, so a caller
    ''' that shows the dialog modally can read it afterwards to tell whether the column was
    ''' accepted.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Together with mReportIndex, this selects the report inside
    ''' DBReportRuntimeGlobal.gDBReportConfig whose column arrays are read, checked for duplicates
    ''' and written.
    ''' </summary>
    Public mGroupIndex As Integer
    Public mReportIndex As Integer
    ''' <summary>
    ''' This is an index into the report's column array and the two parallel definition arrays. It
    ''' keeps the default -1 when LoadFormObj is called for a new column.
    ''' </summary>
    Public mColumnIndex As Integer
    Public mIsNew As Boolean
    ''' <summary>
    ''' This holds the control that failed validation in CheckFormObj. btnOK_Click moves focus to
    ''' it, so the user lands on the field to correct.
    ''' </summary>
    Dim mFocusObj As Object
    ''' <summary>
    ''' This holds the field name the column had when loaded. The duplicate check lets an edited
    ''' column keep its own name, compared case-insensitively, instead of reporting it as taken.
    ''' </summary>
    Dim mOldFieldName As String
    ''' <summary>
    ''' When False, SaveFormObj returns at once and the global configuration is left untouched.
    ''' </summary>
    Dim mIsSaveClass As Boolean
    ''' <summary>
    ''' This holds the last field name acted on. cmbFieldName_SelectedIndexChanged compares against
    ''' it so that re-selecting the same name does not reset the type and first title again.
    ''' </summary>
    Dim mLastSelectedFieldName As String
    ''' <summary>
    ''' When True, the duplicate-name check scans mCheckFieldExistListView instead of the report's
    ''' column array. That list view must then be non-Nothing.
    ''' </summary>
    Dim mIsCheckFieldExistByListView As Boolean
    Dim mCheckFieldExistListView As ListView
    ''' <summary>
    ''' This is one of "Text", "Numeric" or "DateTime", kept in step with the field type combo. It
    ''' is handed to the format picker so the picker knows which kind of format to offer.
    ''' </summary>
    Dim mDataType As String
    ''' <summary>
    ''' The same help ID is passed to ShowHtmlHelp by both help handlers, so F1 and the title-bar
    ''' help button open the same topic.
    ''' </summary>
    Dim mHelpID As Object = "25"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the form for one column. It first resets every control to numeric defaults. It then
    ''' stops for a new column, or loads from tmpItem when tmpIsItem is True, or else loads from the
    ''' global configuration at mColumnIndex. Field type is always set before the format text and
    ''' calculation method, because changing the type runs cmbFieldType_SelectedIndexChanged. That
    ''' handler rebuilds the method list and overwrites the format box.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, _
                           ByVal tmpReportIndex As Integer, _
                           ByVal tmpIsNew As Boolean, _
                           ByVal tmpIsItem As Boolean, _
                           ByVal tmpEnabledAggregation As Boolean, _
                           ByVal tmpEnabledRegression As Boolean, _
                           Optional ByVal tmpColumnIndex As Integer = -1, _
                           Optional ByVal tmpIsSaveClass As Boolean = False, _
                           Optional ByVal tmpItem As ListViewItem = Nothing, _
                           Optional ByVal tmpIsCheckFieldExistByListView As Boolean = False, _
                           Optional ByVal tmpCheckFieldExistListView As ListView = Nothing)
        'LoadFormObj1
        Dim aDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo
        Dim aColumnRegressDef As AggregateUtil.ColumnRegressionDef
        Dim aColumnReplaceBlankDef As AggregateUtil.ColumnReplaceBlankDef
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil

        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex
        mColumnIndex = tmpColumnIndex
        mIsNew = tmpIsNew
        mOldFieldName = Space(0)
        mIsSaveClass = tmpIsSaveClass
        mIsOK = False
        mIsCheckFieldExistByListView = tmpIsCheckFieldExistByListView
        mCheckFieldExistListView = tmpCheckFieldExistListView

        ' If ReadFields2ComboBox leaves this at its initial value, none of the cases below match,
        ' and the numeric defaults set above remain.
        Dim aTextType As String = 0
        mDataType = Space(0)

        ' This starts from the eight-entry numeric method list, so the index 1 assignments below
        ' are in range before any type is known.
        mkcmbFieldCalMethod(True, 1)

        cmbFieldName.Text = Space(0)
        txtFieldTitle1.Text = Space(0)
        txtFieldTitle2.Text = Space(0)
        ' Changing SelectedIndex here raises cmbFieldType_SelectedIndexChanged, which enables the
        ' format controls. The three lines after the defaults disable them again until a type is
        ' known.
        cmbFieldType.SelectedIndex = 1
        txtFieldWidth.Text = 12
        txtFormatStyle.Text = "###.#0"
        chkSum.Checked = False
        chkAvg.Checked = False
        chkMin.Checked = False
        chkMax.Checked = False
        btnSelectFormat.Enabled = False
        Label7.Enabled = False
        txtFormatStyle.Enabled = False


        cmbFieldName.Items.Clear()

        tmpDBReportConfigUtil.ReadFields2ComboBox(mGroupIndex, mReportIndex, cmbFieldName, aTextType, "", "", "", "", "")

        Select Case aTextType
            Case "C"
                mDataType = "Text"
                cmbFieldType.SelectedIndex = 0
                ' The type handler rebuilt the three-entry list while keeping the old index where
                ' it fit. This call resets the selection to index 1 on that list.
                mkcmbFieldCalMethod(False, 1)
                GroupBoxRegression.Enabled = False
            Case "N"
                mDataType = "Numeric"
                cmbFieldType.SelectedIndex = 1
                GroupBoxRegression.Enabled = True
                btnSelectFormat.Enabled = True
                Label7.Enabled = True
                txtFormatStyle.Enabled = True
            Case "D"
                mDataType = "DateTime"
                cmbFieldType.SelectedIndex = 2
                mkcmbFieldCalMethod(False, 1)
                GroupBoxRegression.Enabled = False
                btnSelectFormat.Enabled = True
                Label7.Enabled = True
                txtFormatStyle.Enabled = True
        End Select

        TabControlMain.SelectedIndex = 0
        TabControlMain.SelectedTab = TabControlMain.TabPages(0)


        ' The caller's flags override what the type switch above chose. In the two edit paths, the
        ' later RefreshFormObj call sets the regression group again from the field type.
        GroupBoxAggregation.Enabled = tmpEnabledAggregation
        GroupBoxRegression.Enabled = tmpEnabledRegression

        chkEnabledRegression.Checked = False
        ' Combo index is CalMethod + 1, so index 1 stores CalMethod 0 and index 0 stores -1.
        cmbFieldCalMethod.SelectedIndex = 1

        chkIgnoreNoData.Checked = False
        chkIgnoreNotAvailableData.Checked = False
        txtNotAvailableData.Text = Space(0)


        chkEnabledRegression.Checked = tmpEnabledRegression
        lblRegressMethod.Text = Space(0)
        chkRegressNoRecord.Checked = False
        chkRegressNoData.Checked = False
        chkRegressNotAvailableData.Checked = False
        cmbNoData.SelectedIndex = 1
        cmbNoRecord.SelectedIndex = 1
        cmbNotAvailableData.SelectedIndex = 1


        ' A new column keeps the defaults. Returning here also skips setting
        ' mLastSelectedFieldName at the end, so it keeps whatever value it had before.
        If tmpIsNew Then
            Exit Sub
        End If

        ' The list item carries codes in subitem Tags and display text in subitem Text. Index 0 is
        ' the name, 1 the type, 2 and 3 the titles, and 4 the method. Index 5 is the width, 6 the
        ' format and 7 the statistics bits. Index 8 holds the not-available text, 9 and 10 the
        ' ignore flags, and 11 the regression flag. Indexes 12 to 14 hold the regression options
        ' and 15 to 17 the blank marks.
        If tmpIsItem Then
            If tmpItem Is Nothing Then
                Exit Sub
            End If

            Dim tmplvItem As ListViewItem = tmpItem

            cmbFieldName.Text = tmplvItem.SubItems(0).Text
            mOldFieldName = tmplvItem.SubItems(0).Text

            ' Text and date columns have only three method entries, so a stored code above 1 falls
            ' back to index 1. For example, Tag "2" gives index 1 and Tag "1" gives index 2.
            ' Numeric codes are not range-checked here.
            Select Case UCase(tmplvItem.SubItems(1).Tag)
                Case "C"
                    cmbFieldType.SelectedIndex = 0
                    If Val(tmplvItem.SubItems(4).Tag) > 1 Then
                        cmbFieldCalMethod.SelectedIndex = 1
                    Else
                        cmbFieldCalMethod.SelectedIndex = Val(tmplvItem.SubItems(4).Tag) + 1
                    End If
                    GroupBoxRegression.Enabled = False
                Case "N"
                    cmbFieldType.SelectedIndex = 1
                    cmbFieldCalMethod.SelectedIndex = Val(tmplvItem.SubItems(4).Tag) + 1
                    GroupBoxRegression.Enabled = True
                Case "D"
                    cmbFieldType.SelectedIndex = 2
                    If Val(tmplvItem.SubItems(4).Tag) > 1 Then
                        cmbFieldCalMethod.SelectedIndex = 1
                    Else
                        cmbFieldCalMethod.SelectedIndex = Val(tmplvItem.SubItems(4).Tag) + 1
                    End If
                    GroupBoxRegression.Enabled = False
            End Select

            ' RefreshFormObj runs once the type is known, because it enables the regression group
            ' only for numeric type and sets the sub-options from the master checkbox. The values
            ' read from the item below then replace those sub-option states.
            RefreshFormObj()
            txtFieldTitle1.Text = tmplvItem.SubItems(2).Text
            txtFieldTitle2.Text = tmplvItem.SubItems(3).Text
            txtFieldWidth.Text = tmplvItem.SubItems(5).Text
            ' The format is assigned after the type, because the type handler would otherwise
            ' overwrite it with its default format.
            txtFormatStyle.Text = tmplvItem.SubItems(6).Text

            ' The Tag is a bit mask decoded with And: 1 is sum, 2 is average, 4 is minimum and 8
            ' is maximum. For example, "5" checks Sum and Min and clears Avg and Max.
            If Val(tmplvItem.SubItems(7).Tag) And 1 Then
                chkSum.Checked = True
            Else
                chkSum.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Tag) And 2 Then
                chkAvg.Checked = True
            Else
                chkAvg.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Tag) And 4 Then
                chkMin.Checked = True
            Else
                chkMin.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Tag) And 8 Then
                chkMax.Checked = True
            Else
                chkMax.Checked = False
            End If

            txtNotAvailableData.Text = tmplvItem.SubItems(8).Text

            If Val(tmplvItem.SubItems(9).Tag) = 1 Then
                chkIgnoreNoData.Checked = True
            Else
                chkIgnoreNoData.Checked = False
            End If


            If Val(tmplvItem.SubItems(10).Tag) = 1 Then
                chkIgnoreNotAvailableData.Checked = True
            Else
                chkIgnoreNotAvailableData.Checked = False
            End If

            ' Setting Checked in code does not raise the Click event, so RefreshFormObj is not
            ' rerun. The label and sub-options are therefore copied directly from the item below.
            If Val(tmplvItem.SubItems(11).Tag) = 1 Then
                chkEnabledRegression.Checked = True
            Else
                chkEnabledRegression.Checked = False
            End If


            ' Subitem 11 uses its Tag for the on/off flag and its Text for the method name shown
            ' in the label.
            lblRegressMethod.Text = tmplvItem.SubItems(11).Text


            If Val(tmplvItem.SubItems(12).Tag) = 1 Then
                chkRegressNoRecord.Checked = True
            Else
                chkRegressNoRecord.Checked = False
            End If


            If Val(tmplvItem.SubItems(13).Tag) = 1 Then
                chkRegressNoData.Checked = True
            Else
                chkRegressNoData.Checked = False
            End If


            If Val(tmplvItem.SubItems(14).Tag) = 1 Then
                chkRegressNotAvailableData.Checked = True
            Else
                chkRegressNotAvailableData.Checked = False
            End If


            cmbNoRecord.Text = tmplvItem.SubItems(15).Text
            cmbNoData.Text = tmplvItem.SubItems(16).Text
            cmbNotAvailableData.Text = tmplvItem.SubItems(17).Text
            tmplvItem = Nothing

        Else
            'LoadFormObj2
            With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex)
                With .aDBReport(mReportIndex).DBReportConfigTcf
                    aDBReportConfigColumnInfo = .aColumn(mColumnIndex)
                    aColumnRegressDef = .RegressionDef.aColumnRegressDef(mColumnIndex)
                    aColumnReplaceBlankDef = .ReplaceBlankDef.aColumnReplaceBlankDef(mColumnIndex)
                    If aDBReportConfigColumnInfo Is Nothing Then
                        Exit Sub
                    End If

                    With aDBReportConfigColumnInfo

                        mOldFieldName = .FieldName
                        cmbFieldName.Text = .FieldName
                        ' For numeric, the list built by the earlier type change is kept. Text and
                        ' date reset to the short list with index 1.
                        Select Case .TextType
                            Case "C"
                                cmbFieldType.SelectedIndex = 0
                                mkcmbFieldCalMethod(False, 1)
                                GroupBoxRegression.Enabled = False
                            Case "N"
                                cmbFieldType.SelectedIndex = 1
                                GroupBoxRegression.Enabled = True
                            Case "D"
                                cmbFieldType.SelectedIndex = 2
                                mkcmbFieldCalMethod(False, 1)
                                GroupBoxRegression.Enabled = False
                        End Select

                        RefreshFormObj()

                        txtFieldTitle1.Text = .Title1
                        txtFieldTitle2.Text = .Title2
                        If .TextType = "N" Then
                            ' Numeric columns keep CalMethod up to 6 here (index 7); larger values
                            ' fall back to index 1. For example, CalMethod 2 shows as index 3.
                            If .CalMethod + 1 > 7 Then
                                cmbFieldCalMethod.SelectedIndex = 1
                            Else
                                cmbFieldCalMethod.SelectedIndex = .CalMethod + 1
                            End If
                        Else
                            ' The short list has indexes 0 to 2, so any CalMethod above 1 shows as
                            ' index 1.
                            If .CalMethod + 1 > 2 Then
                                cmbFieldCalMethod.SelectedIndex = 1
                            Else
                                cmbFieldCalMethod.SelectedIndex = .CalMethod + 1
                            End If
                        End If

                        txtFieldWidth.Text = .Width
                        txtFormatStyle.Text = .FormatStyle

                        ' StaticsCode uses the same bit layout that SaveFormObj builds. For
                        ' example, 9 means sum plus maximum.
                        If .StaticsCode And 1 Then
                            chkSum.Checked = True
                        Else
                            chkSum.Checked = False
                        End If

                        If .StaticsCode And 2 Then
                            chkAvg.Checked = True
                        Else
                            chkAvg.Checked = False
                        End If

                        If .StaticsCode And 4 Then
                            chkMin.Checked = True
                        Else
                            chkMin.Checked = False
                        End If

                        If .StaticsCode And 8 Then
                            chkMax.Checked = True
                        Else
                            chkMax.Checked = False
                        End If

                        ' This joins the stored not-available strings with commas, the inverse of
                        ' the Split in SaveFormObj. For example, {"NA","--"} becomes "NA,--". A
                        ' Nothing array leaves the box blank, as it was cleared above.
                        Dim aNotAvailableString As String
                        Dim aNotAvailable As String
                        aNotAvailableString = Space(0)
                        If Not (.aNotAvailableString Is Nothing) Then
                            For Each aNotAvailable In .aNotAvailableString
                                If Len(aNotAvailableString) > 0 Then
                                    aNotAvailableString = aNotAvailableString & "," & aNotAvailable
                                Else
                                    aNotAvailableString = aNotAvailable
                                End If
                            Next
                            txtNotAvailableData.Text = aNotAvailableString
                        End If

                        chkIgnoreNoData.Checked = .bIgnoreNoData
                        chkIgnoreNotAvailableData.Checked = .bIgnoreNotAvailableData

                    End With


                    'LoadFormObj3
                    With aColumnRegressDef

                        ' RegressMethod 1 is treated as linear regression. Any other value shows
                        ' no regression, and the three option boxes keep the states set by
                        ' RefreshFormObj.
                        If Val(.RegressMethod) = 1 Then
                            chkEnabledRegression.Checked = True

                            chkRegressNoRecord.Checked = .bAutoRegressionForNoRecord
                            chkRegressNoData.Checked = .bAutoRegressionForNoData
                            chkRegressNotAvailableData.Checked = .bAutoRegressionForNotAvailableData

                            lblRegressMethod.Text = MLText("strLinearRegression", False)
                        Else
                            chkEnabledRegression.Checked = False
                            lblRegressMethod.Text = MLText("strNoRegression", False)
                        End If

                    End With

                    With aColumnReplaceBlankDef
                        cmbNoRecord.Text = .NoRecordMark
                        cmbNoData.Text = .NoDataMark
                        cmbNotAvailableData.Text = .NotAvailableDataMark
                    End With
                End With
            End With
        End If

        ' Recording the loaded name keeps the field-name handler from overwriting the loaded type
        ' and title when the same name is selected again.
        mLastSelectedFieldName = cmbFieldName.Text

    End Sub

    ''' <summary>
    ''' This is a lighter loader that reads codes from subitem Text rather than Tag. It does not
    ''' touch mIsNew, mColumnIndex, mIsSaveClass, the regression controls or the blank-mark
    ''' controls, so those keep their earlier values.
    ''' </summary>
    Public Sub LoadFormObj1(ByVal tmpGroupIndex As Integer, _
                           ByVal tmpReportIndex As Integer, _
                           ByVal tmpIsNew As Boolean, _
                           Optional ByVal tmpItem As ListViewItem = Nothing)

        mIsOK = False

        cmbFieldName.Text = Space(0)
        txtFieldTitle1.Text = Space(0)
        txtFieldTitle2.Text = Space(0)
        txtFieldWidth.Text = 12
        txtFormatStyle.Text = "###.#0"


        cmbFieldName.Items.Clear()
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        ' The method index is set before the type, so when the type change raises its handler,
        ' this index is carried into the rebuilt numeric list.
        cmbFieldCalMethod.SelectedIndex = 4
        cmbFieldType.SelectedIndex = 1


        If tmpIsNew Then

        Else
            If tmpItem Is Nothing Then
                Exit Sub
            End If

            Dim tmplvItem As ListViewItem = tmpItem

            cmbFieldName.Text = tmplvItem.SubItems(0).Text
            mOldFieldName = tmplvItem.SubItems(0).Text

            Select Case UCase(tmplvItem.SubItems(1).Text)
                Case "C"
                    cmbFieldType.SelectedIndex = 0
                Case "N"
                    cmbFieldType.SelectedIndex = 1
                Case "D"
                    cmbFieldType.SelectedIndex = 2
            End Select

            txtFieldTitle1.Text = tmplvItem.SubItems(2).Text
            txtFieldTitle2.Text = tmplvItem.SubItems(3).Text
            ' This is checked against the current list size. With the eight-entry numeric list,
            ' text "6" gives index 7, and "7" gives 8, which exceeds 7 and so falls back to 1.
            If Val(tmplvItem.SubItems(4).Text) + 1 > cmbFieldCalMethod.Items.Count - 1 Then
                cmbFieldCalMethod.SelectedIndex = 1
            Else
                cmbFieldCalMethod.SelectedIndex = Val(tmplvItem.SubItems(4).Text) + 1
            End If
            txtFieldWidth.Text = tmplvItem.SubItems(5).Text
            txtFormatStyle.Text = tmplvItem.SubItems(6).Text

            If Val(tmplvItem.SubItems(7).Text) And 1 Then
                chkSum.Checked = True
            Else
                chkSum.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Text) And 2 Then
                chkAvg.Checked = True
            Else
                chkAvg.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Text) And 4 Then
                chkMin.Checked = True
            Else
                chkMin.Checked = False
            End If

            If Val(tmplvItem.SubItems(7).Text) And 8 Then
                chkMax.Checked = True
            Else
                chkMax.Checked = False
            End If


            tmplvItem = Nothing

        End If


    End Sub

    ''' <summary>
    ''' Returns True only if the name is non-empty, is not used by another column and the width is a
    ''' number of at least 1. On the first failure it shows a message, stores the control to focus
    ''' in mFocusObj and returns False.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim aMsgBoxResult As MsgBoxResult
        Dim tmpFieldName As String

        CheckFormObj = False
        mFocusObj = Nothing

        Dim aDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo

        '檢查欄位名稱
        tmpFieldName = Trim(cmbFieldName.Text)
        If Len(tmpFieldName) = 0 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgTextFieldNameError", aMsgBoxResult)
            mFocusObj = cmbFieldName
            Exit Function
        Else
            Dim bIsFieldNameExist As Boolean
            bIsFieldNameExist = False
            ' Name comparison is case-insensitive and stops at the first matching row. When
            ' editing, a match equal to mOldFieldName is accepted. For example, renaming "Temp" to
            ' "TEMP" passes.
            If mIsCheckFieldExistByListView Then
                Dim lvItem As ListViewItem
                With mCheckFieldExistListView
                    If .Items.Count > 0 Then
                        For Each lvItem In .Items
                            If UCase(tmpFieldName) = UCase(lvItem.SubItems(0).Text) Then
                                If mIsNew = False Then
                                    If UCase(tmpFieldName) = UCase(mOldFieldName) Then

                                    Else
                                        bIsFieldNameExist = True
                                    End If
                                Else
                                    bIsFieldNameExist = True
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End With

            Else
                ' Without a list view, existing names come from the report's column array. A
                ' Nothing or empty array means no name can clash.
                With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigTcf

                    If .aColumn Is Nothing = False Then
                        If .aColumn.Length > 0 Then
                            For Each aDBReportConfigColumnInfo In .aColumn
                                If UCase(tmpFieldName) = UCase(aDBReportConfigColumnInfo.FieldName) Then
                                    If mIsNew = False Then
                                        If UCase(tmpFieldName) = UCase(mOldFieldName) Then

                                        Else
                                            bIsFieldNameExist = True
                                        End If
                                    Else
                                        bIsFieldNameExist = True
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End With

            End If
            If bIsFieldNameExist Then
                MLMsgBox(MsgBoxStyle.Critical, "msgTextFieldNameExist", aMsgBoxResult)
                mFocusObj = cmbFieldName
                Exit Function
            End If
        End If


        ' IsNumeric accepts decimals such as "12.5". SaveFormObj then stores CInt of the text,
        ' which rounds halves to even: "12.5" becomes 12 and "13.5" becomes 14.
        If Not IsNumeric(txtFieldWidth.Text) Then
            MLMsgBox(MsgBoxStyle.Critical, "msgFieldWidthError", aMsgBoxResult)
            mFocusObj = txtFieldWidth
            Exit Function
        End If

        ' This rejects zero and negative widths that IsNumeric lets through.
        If Val(txtFieldWidth.Text) < 1 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgFieldWidthError", aMsgBoxResult)
            mFocusObj = txtFieldWidth
            Exit Function
        End If

        CheckFormObj = True

    End Function

    ''' <summary>
    ''' Writes the form back into the global report configuration. For a new column, it appends one
    ''' entry to each of the three parallel arrays. Otherwise it takes the existing entries at
    ''' mColumnIndex as the targets. btnOK_Click calls it only after CheckFormObj succeeds, which
    ''' guarantees that CInt on the width will not fail.
    ''' </summary>
    Public Sub SaveFormObj()

        If mIsSaveClass = False Then
            Exit Sub
        End If
        Dim aColumnUB As Integer
        Dim aDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo
        Dim aColumnRegressDef As AggregateUtil.ColumnRegressionDef
        Dim aColumnReplaceBlankDef As AggregateUtil.ColumnReplaceBlankDef
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigTcf
            If mIsNew Then
                If .aColumn Is Nothing Then
                    aColumnUB = 0
                Else
                    ' Length is used as the new upper bound, which adds one slot. For example,
                    ' three columns give bound 3 and four elements, and Nothing gives bound 0 and
                    ' one element.
                    aColumnUB = .aColumn.Length
                End If
                ReDim Preserve .aColumn(aColumnUB)

                .aColumn(aColumnUB) = New DBReportConfigClassUtil.DBReportConfigColumnInfo
                aDBReportConfigColumnInfo = .aColumn(aColumnUB)
                '欄位索引
                aDBReportConfigColumnInfo.FieldIndex = aColumnUB

                '公式
                ReDim Preserve .RegressionDef.aColumnRegressDef(aColumnUB)
                .RegressionDef.aColumnRegressDef(aColumnUB) = New AggregateUtil.ColumnRegressionDef
                aColumnRegressDef = .RegressionDef.aColumnRegressDef(aColumnUB)

                '填補空白函數
                ReDim Preserve .ReplaceBlankDef.aColumnReplaceBlankDef(aColumnUB)
                .ReplaceBlankDef.aColumnReplaceBlankDef(aColumnUB) = New AggregateUtil.ColumnReplaceBlankDef
                aColumnReplaceBlankDef = .ReplaceBlankDef.aColumnReplaceBlankDef(aColumnUB)

            Else
                aDBReportConfigColumnInfo = .aColumn(mColumnIndex)
                aColumnRegressDef = .RegressionDef.aColumnRegressDef(mColumnIndex)
                aColumnReplaceBlankDef = .ReplaceBlankDef.aColumnReplaceBlankDef(mColumnIndex)
            End If

        End With

        With aDBReportConfigColumnInfo

            '欄位名稱
            .FieldName = cmbFieldName.Text
            '欄位型態
            Select Case cmbFieldType.SelectedIndex
                Case 0
                    .TextType = "C"
                Case 1
                    .TextType = "N"
                Case 2
                    .TextType = "D"
            End Select
            '欄位標頭
            .Title1 = txtFieldTitle1.Text
            .Title2 = txtFieldTitle2.Text
            '欄位寬度
            .Width = CInt(txtFieldWidth.Text)
            '欄位顯示格式
            .FormatStyle = txtFormatStyle.Text
            '統計代碼
            Dim aStaticsCode As Integer
            ' This builds the bit mask that the loaders decode with And. For example, Sum plus Max
            ' gives 1 + 8 = 9.
            aStaticsCode = 0
            If chkSum.Checked Then
                aStaticsCode = aStaticsCode + 1
            End If
            If chkAvg.Checked Then
                aStaticsCode = aStaticsCode + 2
            End If
            If chkMin.Checked Then
                aStaticsCode = aStaticsCode + 4
            End If
            If chkMax.Checked Then
                aStaticsCode = aStaticsCode + 8
            End If
            .StaticsCode = aStaticsCode
            '統計計算方法
            Dim aNotAvailableString As String
            Dim aNotAvailable As String
            Dim i As Integer
            aNotAvailableString = Space(0)
            aNotAvailable = Space(0)
            ' This is the inverse of the loaders' "+ 1". The first entry is stored as -1 and the
            ' second as 0.
            .CalMethod = cmbFieldCalMethod.SelectedIndex - 1
            '將空白、資料不足表示為「可略過」的選項加入
            .bIgnoreNoData = chkIgnoreNoData.Checked
            .bIgnoreNotAvailableData = chkIgnoreNotAvailableData.Checked
            '將資料不足表示為 加入
            aNotAvailableString = Trim(txtNotAvailableData.Text)
            If Len(aNotAvailableString) > 0 Then
                .aNotAvailableString = Split(aNotAvailableString, ",")
                If Not (.aNotAvailableString Is Nothing) Then
                    i = 0
                    For Each aNotAvailable In .aNotAvailableString
                        .aNotAvailableString(i) = Trim(aNotAvailable)
                        i = i + 1
                    Next
                End If
            End If

            '是否自動迴歸
            If chkEnabledRegression.Checked Then
                ' Turning regression on for any column also switches it on for the whole report.
                ' Turning it off here clears only this column's settings.
                aColumnRegressDef.RegressMethod = 1
                aColumnRegressDef.bAutoRegressionForNoRecord = chkRegressNoRecord.Checked
                aColumnRegressDef.bAutoRegressionForNoData = chkRegressNoData.Checked
                aColumnRegressDef.bAutoRegressionForNotAvailableData = chkRegressNotAvailableData.Checked
                DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).DBReportConfigTcf.RegressionDef.bIsEnabled = True
            Else
                aColumnRegressDef.RegressMethod = 0
                aColumnRegressDef.bAutoRegressionForNoRecord = False
                aColumnRegressDef.bAutoRegressionForNoData = False
                aColumnRegressDef.bAutoRegressionForNotAvailableData = False
            End If

            '空白填補
            aColumnReplaceBlankDef.NoRecordMark = cmbNoRecord.Text
            aColumnReplaceBlankDef.NoDataMark = cmbNoData.Text
            aColumnReplaceBlankDef.NotAvailableDataMark = cmbNotAvailableData.Text
        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The dialog ends through DialogResult, not closed, so the caller can still read mIsOK, which stays False
        ' from loading.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' mIsOK is set before saving, and the DialogResult assignment closes the modal dialog.
        ' After that, the whole configuration is marked modified and the main window's Save menu
        ' item is enabled.
        If CheckFormObj() Then
            mIsOK = True
            SaveFormObj()
            Me.DialogResult = DialogResult.OK
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            ' mFocusObj is declared as Object, so focus is called late-bound on whichever control
            ' failed validation.
            If mFocusObj Is Nothing = False Then
                mFocusObj.focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Statistics checkboxes are usable only when the type handler passes True, which it does for
    ''' the numeric type.
    ''' </summary>
    Public Sub SetStatic(ByVal tmpIsUseStatic As Boolean)

        Label8.Enabled = tmpIsUseStatic
        chkAvg.Enabled = tmpIsUseStatic
        chkMax.Enabled = tmpIsUseStatic
        chkMin.Enabled = tmpIsUseStatic
        chkSum.Enabled = tmpIsUseStatic
    End Sub

    ''' <summary>
    ''' Rebuilds the calculation-method list, with eight entries for numeric and three otherwise.
    ''' Slot 0 of aTarray is never filled, and items are added from slot 1. Combo index is therefore
    ''' array index minus one. A requested index past the end falls back to 1. For example, moving
    ''' from numeric index 5 to the text list gives 1, because 5 &gt; 2.
    ''' </summary>
    Public Sub mkcmbFieldCalMethod(Optional ByVal tmpIsNumeric As Boolean = True, _
                                        Optional ByVal tmpSelectedIndex As Integer = 1)
        ''資料轉換方法

        Dim aTarray() As String
        Dim y As Integer
        Dim i As Integer

        If tmpIsNumeric Then
            y = 8
            ReDim aTarray(y)
            aTarray(1) = MLText("strCalMethod_None", False)
            aTarray(2) = MLText("strCalMethod_Newest", False)
            aTarray(3) = MLText("strCalMethod_Oldest", False)
            aTarray(4) = MLText("strCalMethod_Average", False)
            aTarray(5) = MLText("strCalMethod_Maximum", False)
            aTarray(6) = MLText("strCalMethod_Minimum", False)
            aTarray(7) = MLText("strCalMethod_Sum", False)
            aTarray(8) = MLText("strCalMethod_Int", False)
        Else
            y = 3
            ReDim aTarray(y)
            aTarray(1) = MLText("strCalMethod_None", False)
            aTarray(2) = MLText("strCalMethod_Newest", False)
            aTarray(3) = MLText("strCalMethod_Oldest", False)
        End If
        With cmbFieldCalMethod
            .Items.Clear()
            For i = 1 To y
                .Items.Add(aTarray(i))
            Next
        End With
        If tmpSelectedIndex > cmbFieldCalMethod.Items.Count - 1 Then
            cmbFieldCalMethod.SelectedIndex = 1
        Else
            cmbFieldCalMethod.SelectedIndex = tmpSelectedIndex
        End If


    End Sub


    ''' <summary>
    ''' This reloads the field names for the current report into the name combo. An empty string is
    ''' passed where LoadFormObj passes its type variable.
    ''' </summary>
    Private Sub btnSelectField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectField.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil

        tmpDBReportConfigUtil.ReadFields2ComboBox(mGroupIndex, mReportIndex, cmbFieldName, "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' Picking a field looks up its data type in the report's Fields and sets the type combo, which
    ''' triggers the type handler. The first title is then set to the field name. Empty names, a
    ''' repeat of the last name and reports without Fields are ignored.
    ''' </summary>
    Private Sub cmbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFieldName.SelectedIndexChanged

        Dim aTextType As String
        Dim aField As String
        Dim aDBReportConfigUtil As New DBReportConfigUtil

        aField = Trim(cmbFieldName.Text)
        If aField.Length = 0 Then
            Exit Sub
        End If
        If mLastSelectedFieldName = aField Then
            Exit Sub
        End If
        If DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields Is Nothing Then
            Exit Sub
        End If


        aTextType = aDBReportConfigUtil.FindFieldDataType(aField, DBReportRuntimeGlobal.gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).Fields)
        Select Case aTextType
            Case "C"
                cmbFieldType.SelectedIndex = 0
            Case "N"
                cmbFieldType.SelectedIndex = 1
            Case "D"
                cmbFieldType.SelectedIndex = 2
        End Select
        mLastSelectedFieldName = aField
        txtFieldTitle1.Text = aField

    End Sub

    ''' <summary>
    ''' This handler runs whenever the type changes, including changes made in code. It resets the
    ''' format text to the type's default and enables format selection only for numeric and date. It
    ''' enables statistics only for numeric and rebuilds the method list, keeping the previous index
    ''' where it fits. Finally it updates the regression controls through RefreshFormObj.
    ''' </summary>
    Private Sub cmbFieldType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFieldType.SelectedIndexChanged

        Dim tmpSelectedIndex As Integer
        Dim tmpIsNumeric As Boolean

        tmpSelectedIndex = cmbFieldCalMethod.SelectedIndex
        btnSelectFormat.Enabled = False
        Label7.Enabled = False
        txtFormatStyle.Enabled = False

        Select Case cmbFieldType.SelectedIndex
            Case 0
                tmpIsNumeric = False
                txtFormatStyle.Text = ""
                mDataType = "Text"
                SetStatic(False)
            Case 1
                tmpIsNumeric = True
                txtFormatStyle.Text = "###.#0"
                mDataType = "Numeric"
                btnSelectFormat.Enabled = True
                Label7.Enabled = True
                txtFormatStyle.Enabled = True
                SetStatic(True)
            Case 2
                tmpIsNumeric = False
                mDataType = "DateTime"
                txtFormatStyle.Text = "yyyy/MM/dd HH:mm:ss"
                btnSelectFormat.Enabled = True
                Label7.Enabled = True
                txtFormatStyle.Enabled = True
                SetStatic(False)
            Case Else
                tmpIsNumeric = False
                mDataType = "Text"
                txtFormatStyle.Text = ""
                SetStatic(False)
        End Select
        mkcmbFieldCalMethod(tmpIsNumeric, tmpSelectedIndex)

        RefreshFormObj()

    End Sub
    Private Sub cmbFieldType_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbFieldType.SelectedValueChanged

    End Sub

    ''' <summary>
    ''' Only a user click reaches here. Code that sets Checked must call RefreshFormObj itself.
    ''' </summary>
    Private Sub chkEnabledRegression_Click(sender As Object, e As System.EventArgs) Handles chkEnabledRegression.Click
        RefreshFormObj()
    End Sub
    ''' <summary>
    ''' Regression applies only to the numeric type (index 1). For other types, the group is
    ''' disabled and the sub-options are cleared, but chkEnabledRegression itself is left as it is.
    ''' Each run also sets all three sub-options to match the master checkbox, so any individual
    ''' choices are lost.
    ''' </summary>
    Public Sub RefreshFormObj()
        Dim bIsChecked As Boolean
        Dim tmpSelectedIndex As Integer

        bIsChecked = Me.chkEnabledRegression.Checked

        tmpSelectedIndex = cmbFieldType.SelectedIndex
        If tmpSelectedIndex = 1 Then
            GroupBoxRegression.Enabled = True
        Else
            GroupBoxRegression.Enabled = False
            bIsChecked = False
        End If

        Me.Label12.Enabled = bIsChecked
        Me.Label13.Enabled = bIsChecked
        Me.Label20.Enabled = bIsChecked
        Me.lblRegressMethod.Enabled = bIsChecked
        Me.chkRegressNoRecord.Enabled = bIsChecked
        Me.chkRegressNoData.Enabled = bIsChecked
        Me.chkRegressNotAvailableData.Enabled = bIsChecked
        Me.chkRegressNoRecord.Checked = bIsChecked
        Me.chkRegressNoData.Checked = bIsChecked
        Me.chkRegressNotAvailableData.Checked = bIsChecked
        If bIsChecked Then
            Me.lblRegressMethod.Text = MLText("strLinearRegression", False)
        Else
            Me.lblRegressMethod.Text = MLText("strNoRegression", False)
        End If

    End Sub

    '選擇資料型態的格式
    Private Sub btnSelectFormat_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectFormat.Click
        ' The picker gets the current data type and format. Its chosen code is copied back only
        ' when it reports mIsOK.
        Dim aFrm As New frmSelectFormat

        With aFrm
            .LoadFormObj(mDataType, Trim(txtFormatStyle.Text))
            .ShowDialog()
            If .mIsOK Then
                txtFormatStyle.Text = .lblFormatCode.Text
            End If
        End With

    End Sub


    ''' <summary>
    ''' This opens the same help topic as F1, through mHelpID.
    ''' </summary>
    Private Sub frmEditTcfColumn_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        '屏蔽本視窗上的幫助提示，若想顯示幫助，則將下面一行註解
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Pressing F1 anywhere on the form shows the topic selected by mHelpID.
    ''' </summary>
    Private Sub frmEditTcfColumn_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

    Private Sub chkIgnoreNoData_Click(sender As Object, e As EventArgs) Handles chkIgnoreNoData.Click

    End Sub
End Class
