' Edits, saves and displays the report designer's in-memory configuration in
' DBReportRuntimeGlobal.gDBReportConfig, which is a list of groups that each hold report
' definitions. Lookup methods find groups, reports, text columns and chart series by name and
' return zero-based positions. The Edit*, Delete* and Gen* methods then use those positions as
' indices into aGroup and aDBReport. Edits open shared global dialog forms: each form is loaded
' with the indices, shown modally, and its mIsOK flag is read afterwards. Saving turns each report
' into a bracketed-section, key=value string, built by GenReportBasicSetting followed by the text
' or chart builder, and writes it to a file or, after emptying both tables, to the Groups and
' Report tables. Tree nodes carry colon-joined tags that ParseNodeTag splits and
' RenameNodeTagString rebuilds when a group or report is renamed.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.OleDb

Public Class DBReportConfigUtil

    ''' <summary>
    ''' 拆解各個元件的夾帶資料的資料結構
    ''' </summary>
    ''' <param name="tmpNodeTag">來源資料節點資訊</param>
    ''' <param name="tmpDelimiter">資料串中間的分隔符號</param>
    ''' <param name="atmpNodeTagInfo">拆解好的資料陣列</param>
    ''' <returns>回傳拆解好的資料數</returns>
    ''' <remarks>依據tmpDelimiter來拆開tmpNodeTag的內容，拆解好的資料放到atmpNodeTagInfo[]裡面並回傳拆解的資料數
    '''資料拆解以後的意義: atmpNodeTagInfo[1];節點種類
    '''                    atmpNodeTagInfo[2];群組名稱
    '''                    atmpNodeTagInfo[3];報表名稱
    '''                    atmpNodeTagInfo[4];類別
    '''                    atmpNodeTagInfo[5];子類別
    ''' </remarks>
    Public Function ParseNodeTag(ByVal tmpNodeTag As String, ByRef atmpNodeTagInfo() As Object, Optional ByVal tmpDelimiter As String = ",") As Integer

        Dim atmp, I As Object
        Dim intI As Integer
        Dim intCnt As Integer
        Dim strMsg As String

        ' Len treats an empty tag and Nothing both as length 0. Either way the function returns 0
        ' before Split runs, and the caller's array is not touched.
        If Len(tmpNodeTag) = 0 Then
            ParseNodeTag = 0
            Exit Function
        End If

        ' The pieces are copied starting at slot 1, so slot 0 is never written and the caller's
        ' array must reach index count. For example, "REPORT:G1:R1:TEXT" split on ":" fills slots
        ' 1 to 4. RenameNodeTagString passes a seven-slot array for this reason.
        atmp = Split(tmpNodeTag, tmpDelimiter)
        For intI = 0 To UBound(atmp)
            atmpNodeTagInfo(intI + 1) = atmp(intI)
        Next

        ' Builds a multi-line text listing the tag and each piece. The returned count does not
        ' depend on it.
        strMsg = "夾帶資訊:" & tmpNodeTag & vbCrLf
        strMsg = strMsg & "拆解出[" & UBound(atmp) + 1 & "]個資料項" & vbCrLf
        For intI = 1 To UBound(atmp) + 1
            strMsg = strMsg & atmpNodeTagInfo(intI) & vbCrLf
        Next

        ' Split always returns at least one element for a non-empty string. A tag without the
        ' delimiter therefore returns 1, with the whole tag in slot 1.
        ParseNodeTag = UBound(atmp) + 1

    End Function

    ''' <summary>
    ''' 讀取所有群組定義
    ''' </summary>
    Public Sub ReadDBReportAllGroupSetting()

        Dim tmpGroup As New DBReportConfigClassUtil.DBReportGroup
        ' One reader instance serves every group in the loop below.
        Dim mDBReportSetting As New DBReportSettingUtil

        ' Each group in aGroup is passed in list order to ReadDBReportOneGroupReportSetting. With
        ' no group list loaded, nothing is read.
        With DBReportRuntimeGlobal.gDBReportConfig
            If .aGroup Is Nothing Then

            Else
                For Each tmpGroup In .aGroup
                    mDBReportSetting.ReadDBReportOneGroupReportSetting(tmpGroup)
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' 產生預設的群組名稱
    ''' </summary>
    ''' <returns>預設的群組名稱</returns>
    Public Function GenDefaultGroupName() As String

        Dim strDefaultGroupName As String = Space(0)
        Dim intIndex As Integer = 1
        Dim flgHaveGroupNameExist As Boolean = True

        ' Tries Group1, Group2 and so on, and stops at the first candidate that no group carries.
        ' The comparison is exact and case-sensitive, unlike IsGroupNameExist. For example, with
        ' Group1 and Group2 present, the loop tests three candidates and returns Group3.
        Do While flgHaveGroupNameExist
            strDefaultGroupName = "Group" & intIndex

            With DBReportRuntimeGlobal.gDBReportConfig
                flgHaveGroupNameExist = False
                ' With no group list at all, the first candidate, Group1, is returned at once. A
                ' zero-length list gives the same result, because the inner loop finds no clash.
                If .aGroup Is Nothing Then
                    Exit Do
                Else
                    Dim tmpGroup As DBReportConfigClassUtil.DBReportGroup
                    For Each tmpGroup In .aGroup
                        If strDefaultGroupName = tmpGroup.GroupName Then
                            flgHaveGroupNameExist = True
                            Exit For
                        End If
                    Next
                End If

                ' The counter also advances on the last pass. The candidate string was already
                ' built before that, so the returned name is not affected.
                intIndex += 1
            End With

        Loop

        GenDefaultGroupName = strDefaultGroupName

    End Function

    ''' <summary>
    ''' 產生預設的報表名稱
    ''' </summary>
    ''' <returns>預設的報表名稱</returns>
    Public Function GenDefaultReportName(ByVal tmpGroupName As String) As String
        Dim tmpGroup As DBReportConfigClassUtil.DBReportGroup
        Dim tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo

        Dim strDefaultName As String = Space(0)
        Dim intIndex As Integer = 1
        Dim flgHaveGroupNameExist As Boolean = True

        ' Same search as GenDefaultGroupName over the reports of the group whose name equals
        ' tmpGroupName exactly: REPORT1, REPORT2 and so on until one is free. Candidates are
        ' compared case-sensitively with each report's Name property. If no group has that name,
        ' nothing clashes and REPORT1 is returned.
        Do While flgHaveGroupNameExist
            strDefaultName = "REPORT" & intIndex

            With DBReportRuntimeGlobal.gDBReportConfig
                flgHaveGroupNameExist = False
                ' aGroup is iterated without a Nothing check, so a group list must exist before
                ' this is called. Groups with other names are visited but can never set the clash
                ' flag.
                For Each tmpGroup In .aGroup
                    If tmpGroupName = tmpGroup.GroupName Then
                        ' A matching group that has no reports ends the search at once with the
                        ' current candidate, which on the first pass is REPORT1.
                        If tmpGroup.aDBReport Is Nothing Then
                            Exit Do
                        End If
                        For Each tmpReport In tmpGroup.aDBReport
                            If strDefaultName = tmpReport.Name Then
                                flgHaveGroupNameExist = True
                                Exit For
                            End If
                        Next
                    End If

                    ' After a clash the group scan stops, and the outer loop tries the next
                    ' numbered candidate.
                    If (flgHaveGroupNameExist = True) Then
                        Exit For
                    End If
                Next

                intIndex += 1
            End With

        Loop

        GenDefaultReportName = strDefaultName

    End Function

    ''' <summary>
    ''' 檢查群組名稱是否已經存在
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <returns>True:    群組名稱已經存在
    '''          False:   群組名稱不存在</returns>
    ''' <remarks></remarks>
    Public Function IsGroupNameExist(ByVal tmpGroupName As String) As Boolean
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup

        IsGroupNameExist = False
        With DBReportRuntimeGlobal.gDBReportConfig

            ' A missing group list counts as "no such name", so the result stays False.
            If .aGroup Is Nothing Then
            Else
                For Each tmpDBReportGroup In .aGroup
                    ' Both names are upper-cased before comparing, so Sales and SALES count as the
                    ' same group. Use this check before creating or renaming a group.
                    If UCase(tmpGroupName) = UCase(tmpDBReportGroup.GroupName) Then
                        IsGroupNameExist = True
                        Exit Function
                    End If
                Next
            End If

        End With
    End Function

    ''' <summary>
    ''' 檢查報表名稱是否已經存在
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <param name="tmpReportName">報表名稱</param>
    ''' <returns>True:    報表名稱已經存在
    '''          False:   報表名稱不存在</returns>
    ''' <remarks></remarks>
    Public Function IsReportNameExist(ByVal tmpGroupName As String, ByVal tmpReportName As String) As Boolean
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo

        IsReportNameExist = False
        With DBReportRuntimeGlobal.gDBReportConfig

            If .aGroup Is Nothing Then
            Else
                For Each tmpDBReportGroup In .aGroup
                    ' The group name is matched ignoring case, the same way as in
                    ' IsGroupNameExist.
                    If UCase(tmpGroupName) = UCase(tmpDBReportGroup.GroupName) Then
                        ' A matching group with no reports ends the whole search with False.
                        If tmpDBReportGroup.aDBReport Is Nothing Then
                            Exit Function
                        End If
                        For Each tmpReportInfo In tmpDBReportGroup.aDBReport
                            ' Report names are compared through ReportName, ignoring case. The
                            ' first hit returns True at once.
                            If UCase(tmpReportName) = UCase(tmpReportInfo.ReportName) Then
                                IsReportNameExist = True
                                Exit Function
                            End If
                        Next
                    End If
                Next
            End If

        End With
    End Function

    ''' <summary>
    ''' 找出群組類別在DBReportGroup中存放的索引
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <returns>回傳索引
    '''          -1:  資料不存在
    '''          0...n: 資料存在對應的索引值</returns>
    ''' <remarks></remarks>
    Public Function FindDBReportGroupIndex(ByVal tmpGroupName As String, _
                                           Optional ByRef tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup = Nothing) As Integer
        Dim intI As Integer
        Dim tmpDBGroup As DBReportConfigClassUtil.DBReportGroup

        ' -1 means "not found". Any other value is the zero-based position in aGroup, which is the
        ' form the tmpGroupIndex parameters of the other methods expect.
        FindDBReportGroupIndex = -1
        intI = 0
        With DBReportRuntimeGlobal.gDBReportConfig
            If .aGroup Is Nothing Then
            Else
                For Each tmpDBGroup In .aGroup
                    ' The match is exact and case-sensitive, and the first match wins. The matched
                    ' group is also returned through tmpDBReportGroup. When nothing matches, that
                    ' argument keeps whatever the caller passed.
                    If tmpGroupName = tmpDBGroup.GroupName Then
                        FindDBReportGroupIndex = intI
                        tmpDBReportGroup = tmpDBGroup
                        Exit For
                    End If
                    ' The counter advances only past non-matching groups, so after Exit For it
                    ' still holds the matched position.
                    intI = intI + 1
                Next
            End If
        End With

    End Function

    ''' <summary>
    ''' 找出報表類別在DBReportConfigReportInfo中存放的索引
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <param name="tmpReportName">報表名稱</param>
    ''' <param name="tmpReportInfo">找到的報表定義</param>
    ''' <returns>回傳索引
    '''          -1:  資料不存在
    '''          0...n: 資料存在對應的索引值</returns>
    ''' <remarks></remarks>
    Public Function FindReportIndex(ByVal tmpGroupName As String, _
                                    ByVal tmpReportName As String, _
                                    Optional ByRef tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = Nothing) As Integer

        Dim intI As Integer
        Dim tmpDBReportGroup As New DBReportConfigClassUtil.DBReportGroup
        Dim tmpDBReport As DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim flgGroupExist As Boolean

        ' -1 is returned when the group or the report is missing, and also when the group has no
        ' reports.
        FindReportIndex = -1
        flgGroupExist = False
        With DBReportRuntimeGlobal.gDBReportConfig
            If .aGroup Is Nothing Then
            Else
                ' The group is matched by exact name. After Exit For the loop variable keeps the
                ' matched group. The flag stops the code from using whatever element the loop last
                ' held when no group matched.
                For Each tmpDBReportGroup In .aGroup
                    If tmpGroupName = tmpDBReportGroup.GroupName Then
                        flgGroupExist = True
                        Exit For
                    End If
                Next
            End If
        End With

        If flgGroupExist Then
            intI = 0
            ' A group without a report list gives -1, and tmpReportInfo is left unchanged.
            If tmpDBReportGroup.aDBReport Is Nothing Then
                Exit Function
            End If

            For Each tmpDBReport In tmpDBReportGroup.aDBReport
                ' The report is matched exactly on ReportName. The index is its position within
                ' that group's aDBReport: the third report is 2.
                If tmpReportName = tmpDBReport.ReportName Then
                    FindReportIndex = intI
                    tmpReportInfo = tmpDBReport
                    Exit For
                End If
                intI = intI + 1
            Next
        End If

    End Function

    ''' <summary>
    ''' 編輯群組內容
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <remarks></remarks>
    Public Sub EditDBReportGroup(ByVal tmpGroupIndex As Integer)
        Dim strGroupName, strGroupDsc As String

        ' The group is read by index first, so an out-of-range index fails here, before the dialog
        ' opens.
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
            strGroupName = .GroupName
            strGroupDsc = .GroupDsc
        End With

        ' The shared add-group form is loaded with the group's position and shown modally. This
        ' Sub reports nothing back about whether the user confirmed.
        With DBReportConfigGlobal.gfrmConfigAddNewGroup
            Call .LoadFormObj(tmpGroupIndex)
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' 編輯報表內容
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <remarks></remarks>
    Public Sub EditDBReportReport(ByVal tmpGroupIndex As Integer, ByRef tmpReportIndex As Integer, _
                                  Optional ByVal tmpIsAddNew As Boolean = True)
        ' Loads the shared report form for the given positions, in add mode by default or in edit
        ' mode when tmpIsAddNew is False, and shows it modally. No result is returned.
        With DBReportConfigGlobal.gfrmConfigAddNewReport
            .LoadFormObj(tmpGroupIndex, tmpReportIndex, tmpIsAddNew)
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Opens the shared basic-settings form for one report. Returns True only when the form's mIsOK
    ''' is set after the modal dialog closes. The same global form instance is used on every call,
    ''' and LoadFormObj fills it first.
    ''' </summary>
    Public Function EditDBReportGeneralBasic(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer) As Boolean

        EditDBReportGeneralBasic = False
        With DBReportConfigGlobal.gfrmConfigBasic
            Call .LoadFormObj(tmpGroupIndex, tmpReportIndex)
            .ShowDialog()
            If .mIsOK Then
                EditDBReportGeneralBasic = True
            End If
        End With

    End Function

    ''' <summary>
    ''' 編輯查詢設定
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpSelectedTabPageIndex">要顯示的TabPage index</param>
    ''' <returns>True  編輯成功
    '''          False  編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditReportQuerySettings(ByVal tmpGroupIndex As Integer, _
                                            ByVal tmpReportIndex As Integer, _
                                            Optional ByVal tmpSelectedTabPageIndex As Integer = 0) As Boolean
        EditReportQuerySettings = False
        ' Same load, show and check-mIsOK pattern as EditDBReportGeneralBasic. The tab index is
        ' passed through to LoadFormObj unchanged.
        With DBReportConfigGlobal.gfrmConfigQuery
            Call .LoadFormObj(tmpGroupIndex, tmpReportIndex, tmpSelectedTabPageIndex)
            .ShowDialog()
            If .mIsOK Then
                EditReportQuerySettings = True
            End If
        End With

    End Function


    ''' <summary>
    ''' 編輯Text報表定義
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpSelectedTabPageIndex">要顯示的TabPage index</param>
    ''' <returns>True  編輯成功
    '''          False  編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditTextReportSettings(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, ByVal tmpSelectedTabPageIndex As Integer) As Boolean
        EditTextReportSettings = False
        ' Text reports are edited in the shared column-list form, with the same load, show and
        ' check-mIsOK steps.
        With DBReportConfigGlobal.gfrmConfigTcfColumnList
            Call .LoadFormObj(tmpGroupIndex, tmpReportIndex, tmpSelectedTabPageIndex)
            .ShowDialog()
            If .mIsOK Then
                EditTextReportSettings = True
            End If
        End With

    End Function

    ''' <summary>
    ''' 編輯Chart報表定義
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpChartType">圖形報表種類(XYChart/DateTimeChart)</param>
    ''' <param name="tmpSelectedTabPageIndex">要顯示的TabPage index</param>
    ''' <returns>True  編輯成功
    '''          False  編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditChartReportSettings(ByVal tmpGroupIndex As Integer, _
                                            ByVal tmpReportIndex As Integer, _
                                            ByVal tmpChartType As String, _
                                            ByVal tmpSelectedTabPageIndex As Integer) As Boolean
        EditChartReportSettings = False
        ' Only the exact string XYChart opens the XY form. Any other chart type, including other
        ' casings of XYChart, opens the date-time chart form.
        If tmpChartType = "XYChart" Then
            With DBReportConfigGlobal.gfrmConfigGcf_XY
                Call .LoadFormObj(tmpGroupIndex, tmpReportIndex, tmpSelectedTabPageIndex)
                .ShowDialog()
                If .mIsOK Then
                    EditChartReportSettings = True
                End If
            End With
        Else
            With DBReportConfigGlobal.gfrmConfigGcf
                Call .LoadFormObj(tmpGroupIndex, tmpReportIndex, tmpSelectedTabPageIndex)
                .ShowDialog()
                If .mIsOK Then
                    EditChartReportSettings = True
                End If
            End With
        End If

    End Function

    ''' <summary>
    ''' 編輯資料來源
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <returns>True  編輯成功
    '''          False  編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditDataSource(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer) As Boolean
        ' The result is the form's mIsOK flag as it stands after the dialog closes.
        With DBReportConfigGlobal.gfrmConfigDataSource
            Call .LoadFormObj(tmpGroupIndex, tmpReportIndex)
            .ShowDialog()
            EditDataSource = .mIsOK
        End With
    End Function

    ''' <summary>
    ''' 儲存定義設定到文字檔裡面
    ''' </summary>
    Public Sub SaveDBSetting2Txt()
        Dim strTxtFileName As String
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim strGroupName As String
        Dim intGroupIndex As Integer

        Dim strReportName As String = Space(0)
        Dim tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim intReportIndex As Integer

        Dim strReportSetting As String = Space(0)
        Dim strBasicSetting As String = Space(0)

        Dim strTxt As String
        Dim clsStrTxt As New StrTxtAryDNetUtil

        ' Walks groups and reports in list order with zero-based counters. These counters name
        ' each file and are also the indices the Gen* builders use to read back from aGroup and
        ' aDBReport, so they must advance in step with the For Each loops.
        With DBReportRuntimeGlobal.gDBReportConfig
            intGroupIndex = 0
            If .aGroup Is Nothing Then

            Else
                For Each tmpDBReportGroup In .aGroup
                    ''Get Group Name/Dsc and Index
                    strGroupName = tmpDBReportGroup.GroupName

                    ' The report counter restarts at 0 for every group. A group with no reports
                    ' writes no file but still uses up a group number.
                    intReportIndex = 0
                    If tmpDBReportGroup.aDBReport Is Nothing Then
                        ''no report
                    Else
                        ' Each report gets its own file named group-report.txt from the two
                        ' counters. For example, the third report of the first group is written as
                        ' 0-2.txt.
                        For Each tmpDBReportConfigReportInfo In tmpDBReportGroup.aDBReport
                            ''Report Index
                            strTxt = Space(0)

                            ''File Name
                            strTxtFileName = CStr(intGroupIndex) & "-" & CStr(intReportIndex) & ".txt"

                            ''Create Report Config
                            strTxt = strTxt & GenReportBasicSetting(intGroupIndex, intReportIndex) '$TEXT Report Basic Setting

                            ' Basic settings always come first. TEXT reports then get the
                            ' column-list part and CHART reports the chart part, with the type
                            ' compared after UCase. Any other type is saved with the basic part
                            ' only.
                            Select Case UCase(tmpDBReportConfigReportInfo.ReportType)
                                Case "TEXT"
                                    strTxt = strTxt & GenTxtReportSetting(intGroupIndex, intReportIndex)
                                Case "CHART"
                                    strTxt = strTxt & GenChartReportSetting(intGroupIndex, intReportIndex)
                            End Select

                            ''Save to Configuration File
                            clsStrTxt.str2txt(strTxt, strTxtFileName)

                            ' The counter moves on only after the file is written, so each name
                            ' matches the report's position in aDBReport.
                            intReportIndex = intReportIndex + 1
                        Next
                    End If

                    intGroupIndex = intGroupIndex + 1
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' 儲存定義設定到MDB檔案內
    ''' </summary>
    ''' <returns>True  儲存成功
    '''          False 儲存失敗</returns>
    ''' <remarks></remarks>
    Public Function SaveDBSetting2MDB() As Boolean
        Dim strTxtFileName As String
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim strGroupName As String
        Dim strGroupDsc As String
        Dim intGroupIndex As Integer

        Dim strReportName As String
        Dim tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim intReportIndex As Integer
        Dim strReportDsc As String
        Dim strReportType As String

        Dim strReportSetting As String
        Dim strBasicSetting As String
        Dim flgIsDisable As Boolean

        ' The result starts as failure. Only the assignment at the end, reached after every insert
        ' has succeeded, sets it to True.
        SaveDBSetting2MDB = False
        ' Both tables are emptied before anything is written, so afterwards they mirror memory,
        ' deleted groups and reports included. If either delete fails, nothing is written and
        ' False is returned. A failed insert also returns False, with gIsModified still set.
        If Not DeletAllGroupsFromTable Then Exit Function

        ' The Report table is emptied second. If this delete fails, the Groups table has already
        ' been emptied.
        If Not DeleteAllReportsFromTable Then Exit Function

        With DBReportRuntimeGlobal.gDBReportConfig
            ' A configuration with no group list returns False here, with both tables already
            ' empty and gIsModified left unchanged.
            If .aGroup Is Nothing Then
                Exit Function
            End If

            intGroupIndex = 0
            ' intGroupIndex is the position used to read the names and also the Seq value stored
            ' in the Groups table, so saved groups get Seq 0, 1, 2 in list order.
            For Each tmpDBReportGroup In .aGroup
                ''Get Group Name/Dsc and Index
                strGroupName = .aGroup(intGroupIndex).GroupName
                strGroupDsc = .aGroup(intGroupIndex).GroupDsc

                ''''''''Append to Group
                If Not AppendOneGroup2Table(strGroupName, strGroupDsc, intGroupIndex) Then Exit Function

                ''Get Report Setting
                If tmpDBReportGroup.aDBReport Is Nothing Then
                    ''no report
                Else
                    ' Report Seq restarts at 0 in each group. Each report row carries its group's
                    ' name, which ties it to the matching Groups row.
                    intReportIndex = 0
                    For Each tmpDBReportConfigReportInfo In tmpDBReportGroup.aDBReport
                        ''Report Index
                        strReportName = tmpDBReportConfigReportInfo.ReportName
                        flgIsDisable = tmpDBReportConfigReportInfo.IsDisabled
                        strReportDsc = tmpDBReportConfigReportInfo.ReportDsc
                        strReportType = tmpDBReportConfigReportInfo.ReportType

                        strReportSetting = Space(0)
                        ''File Name
                        strTxtFileName = CStr(intGroupIndex) & "-" & CStr(intReportIndex) & ".txt"


                        ''Create Report Config
                        strReportSetting = strReportSetting & GenReportBasicSetting(intGroupIndex, intReportIndex) '$TEXT Report Basic Setting
                        ' Same type dispatch as SaveDBSetting2Txt. The setting string stored in
                        ' ReportSetting is exactly what that method would write to the report's
                        ' text file.
                        Select Case UCase(tmpDBReportConfigReportInfo.ReportType)
                            Case "TEXT"
                                strReportSetting = strReportSetting & GenTxtReportSetting(intGroupIndex, intReportIndex)
                            Case "CHART"
                                strReportSetting = strReportSetting & GenChartReportSetting(intGroupIndex, intReportIndex)
                        End Select

                        ''Save to Configuration MDB Table
                        If Not AppendOneReport2Table(strGroupName, strReportName, strReportDsc, strReportType, _
                                              strReportSetting, intReportIndex, flgIsDisable) Then Exit Function

                        ' The counter advances only after a successful insert. Any failed insert
                        ' has already returned False.
                        intReportIndex = intReportIndex + 1
                    Next
                End If

                intGroupIndex = intGroupIndex + 1
            Next
        End With

        ' Reached only when every group row and report row was inserted. Only then is the document
        ' marked unmodified and Save disabled on the main form.
        SaveDBSetting2MDB = True

        DBReportGlobal.gIsModified = False
        DBReportConfigGlobal.gfrmDBReportConfigMain.mnuFileSave.Enabled = False

    End Function

    ''' <summary>
    ''' 從MDB檔案內的Group Table內刪除所有資料
    ''' </summary>
    ''' <returns>True  刪除資料成功
    '''          False 刪除資料失敗</returns>
    ''' <remarks></remarks>
    Public Function DeletAllGroupsFromTable() As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        ' DELETE * is the Access form of the statement. Success means only that
        ' OpenMDBOleDbDataTable returned a table instead of Nothing. The number of deleted rows is
        ' not checked, so an already empty table still gives True.
        strSQL = "DELETE * FROM [Groups] "
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        If tmpTable Is Nothing Then
            DeletAllGroupsFromTable = False
        Else
            DeletAllGroupsFromTable = True
        End If
    End Function

    ''' <summary>
    ''' 從MDB檔案內的Group Table內刪除特定Group的資料
    ''' </summary>
    ''' <param name="tmpGroupName">要刪除的群組名稱</param>
    ''' <returns>True  刪除資料成功
    '''          False 刪除資料失敗</returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupFromTable(ByVal tmpGroupName As String) As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        ' The name is placed in a double-quoted literal with each embedded double quote doubled.
        ' For example, a group named My"Group is sent as "My""Group". Matching is against the
        ' GroupName column.
        strSQL = "DELETE FROM [Groups] WHERE [GroupName]=""" & Replace(tmpGroupName, """", """""") & """"
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        If tmpTable Is Nothing Then
            DeleteGroupFromTable = False
        Else
            DeleteGroupFromTable = True
        End If
    End Function

    ''' <summary>
    ''' 從MDB檔案內的Report Table內刪除所有資料
    ''' </summary>
    ''' <returns>True  刪除資料成功
    '''          False 刪除資料失敗</returns>
    ''' <remarks></remarks>
    Public Function DeleteAllReportsFromTable() As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        ' Same pattern as DeletAllGroupsFromTable, applied to the Report table.
        strSQL = "DELETE * FROM [Report]"
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        If tmpTable Is Nothing Then
            DeleteAllReportsFromTable = False
        Else
            DeleteAllReportsFromTable = True
        End If
    End Function

    ''' <summary>
    ''' 從MDB檔案內的Report Table內刪除特定Group的資料
    ''' </summary>
    ''' <param name="tmpGroupName">要刪除的群組名稱</param>
    ''' <returns>True  刪除資料成功
    '''          False 刪除資料失敗</returns>
    ''' <remarks></remarks>
    Public Function DeleteReportsByGroupNameFromTable(ByVal tmpGroupName As String) As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        ' Removes every report row whose GroupName equals the given name, quoted the same way as
        ' in DeleteGroupFromTable. Success is judged the same way: the call must return a table.
        strSQL = "DELETE FROM [Report] WHERE [GroupName]=""" & Replace(tmpGroupName, """", """""") & """"
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        If tmpTable Is Nothing Then
            DeleteReportsByGroupNameFromTable = False
        Else
            DeleteReportsByGroupNameFromTable = True
        End If
    End Function

    ''' <summary>
    ''' 寫入Group定義到Groups Table裡面
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <param name="tmpGroupDsc">群組說明</param>
    ''' <param name="tmpSeq">索引</param>
    ''' <returns>True  寫入資料成功
    '''          False 寫入資料失敗</returns>
    ''' <remarks></remarks>
    Public Function AppendOneGroup2Table(ByVal tmpGroupName As String, _
                                         ByVal tmpGroupDsc As String, _
                                         Optional ByVal tmpSeq As Integer = 0 _
                                         ) As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        AppendOneGroup2Table = False

        ' Seq is written as a bare number. The name and description are double-quoted with
        ' embedded quotes doubled, so values containing quotes still form a single literal each.
        strSQL = "INSERT INTO [Groups] ([Seq], [GroupName], [GroupDsc]) VALUES(" & _
                                             CStr(tmpSeq) & ",""" & _
                                             Replace(tmpGroupName, """", """""") & """,""" & _
                                             Replace(tmpGroupDsc, """", """""") & """)"
        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        ' Success means the returned table holds exactly one row. A failed insert returns Nothing.
        If Not tmpTable Is Nothing AndAlso tmpTable.Rows.Count = 1 Then
            AppendOneGroup2Table = True
        End If
    End Function

    ''' <summary>
    ''' 寫入Report定義到Report Table裡面
    ''' </summary>
    ''' <param name="tmpGroupName">群組名稱</param>
    ''' <param name="tmpReportName">報表名稱</param>
    ''' <param name="tmpReportDsc">報表說明</param>
    ''' <param name="tmpReportType">報表種類(TEXT/CHART)</param>
    ''' <param name="tmpReportSetting">報表定義內容</param>
    ''' <param name="tmpSeq">索引</param>
    ''' <returns>True  寫入資料成功
    '''          False 寫入資料失敗</returns>
    ''' <remarks></remarks>
    Public Function AppendOneReport2Table(ByVal tmpGroupName As String, _
                                          ByVal tmpReportName As String, _
                                          ByVal tmpReportDsc As String, _
                                          ByVal tmpReportType As String, _
                                          ByVal tmpReportSetting As String, _
                                          Optional ByVal tmpSeq As Integer = 0, _
                                          Optional ByVal tmpIsDisable As Boolean = False _
                                          ) As Boolean
        Dim tmpTable As New DataTable
        Dim strSQL As String = Space(0)

        AppendOneReport2Table = False

        ' tmpIsDisable is concatenated as a Boolean, so the IsDisabled value appears in the
        ' statement as the word True or False. Every text value goes in as a double-quoted literal
        ' with quotes doubled, including the whole multi-line setting string with its CRLFs.
        strSQL = "INSERT INTO [Report] ([Seq], [GroupName], [ReportName], [IsDisabled], [ReportDsc], [ReportType], [ReportSetting]) " & _
                            "Values(" & tmpSeq & ",""" & _
                                        Replace(tmpGroupName, """", """""") & """,""" & _
                                        Replace(tmpReportName, """", """""") & """," & _
                                        tmpIsDisable & ",""" & _
                                        Replace(tmpReportDsc, """", """""") & """,""" & _
                                        Replace(tmpReportType, """", """""") & """,""" & _
                                        Replace(tmpReportSetting, """", """""") & """)"

        tmpTable = OleDBDNetUtil.OpenMDBOleDbDataTable(DBReportRuntimeGlobal.gDBReportConfig.Conn, "TEXT", strSQL, Nothing, Nothing)

        ' As for groups, success requires a returned table holding exactly one row.
        If Not tmpTable Is Nothing AndAlso tmpTable.Rows.Count = 1 Then
            AppendOneReport2Table = True
        End If


    End Function

    ''' <summary>
    ''' 產生報表基本資料設定字串
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <returns>報表基本資料設定字串</returns>
    ''' <remarks></remarks>
    Public Function GenReportBasicSetting(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer) As String
        Dim atmp As String
        Dim strBasicSetting As String = Space(0)
        Dim strMargin As String
        Dim intI As Integer

        ' Indexes straight into aGroup and aDBReport, so both positions must be valid. Output
        ' starts with two header lines that give group and report as name/description pairs joined
        ' by "/".
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
            strBasicSetting = "GroupName/Dsc=" & .GroupName & "/" & .GroupDsc & vbCrLf

            With .aDBReport(tmpReportIndex)
                strBasicSetting = strBasicSetting & "ReportName/Dsc=" & .ReportName & "/" & .ReportDsc & vbCrLf
                ' The [Basic] section starts with the data-source keys. Each key=value line ends
                ' in CRLF, and blank lines separate the blocks.
                strBasicSetting = strBasicSetting & "[Basic]" & vbCrLf
                strBasicSetting = strBasicSetting & "dbDataSourceDefineType=" & .dbDataSourceDefineType & vbCrLf
                strBasicSetting = strBasicSetting & "dbDBTypeName=" & .dbDBTypeName & vbCrLf
                strBasicSetting = strBasicSetting & "dbFilePath=" & .DataBaseInfo.dbFilePath & vbCrLf
                strBasicSetting = strBasicSetting & "dbTableName=" & .DataBaseInfo.dbTableName & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf
                ' The file-based types EXCEL, EXCEL2007, ACCESS and ACCESS2007 (exact uppercase)
                ' write an empty dbDataSource value, because their location is already written as
                ' dbFilePath above. All other types write the stored data source.
                If .dbDBTypeName = "EXCEL" Or .dbDBTypeName = "EXCEL2007" Or .dbDBTypeName = "ACCESS" Or .dbDBTypeName = "ACCESS2007" Then
                    strBasicSetting = strBasicSetting & "dbDataSource=" & vbCrLf
                Else
                    strBasicSetting = strBasicSetting & "dbDataSource=" & .DataBaseInfo.dbDataSource & vbCrLf
                End If
                strBasicSetting = strBasicSetting & "dbInitialCatalog=" & .DataBaseInfo.dbInitialCatalog & vbCrLf
                strBasicSetting = strBasicSetting & "dbUserID=" & .DataBaseInfo.dbUserID & vbCrLf
                strBasicSetting = strBasicSetting & "dbPassword=" & .DataBaseInfo.dbPassword & vbCrLf
                strBasicSetting = strBasicSetting & "dbUdlFilePath=" & .dbUdlFilePath & vbCrLf
                strBasicSetting = strBasicSetting & "dbSQLSelectCmd=" & .dbSQLSelectCmd & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' Booleans are written as 1 or 0 throughout this builder. The reading side must
                ' use the same convention.
                If .IsTaiwanYear Then
                    strBasicSetting = strBasicSetting & "IsTaiwanYear=1" & vbCrLf
                Else
                    strBasicSetting = strBasicSetting & "IsTaiwanYear=0" & vbCrLf
                End If
                strBasicSetting = strBasicSetting & "DateOrderType=" & .DateOrderType & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' Margins and orientation share one line in the order
                ' left,right,top,bottom,landscape. For example, margins 50, 50, 60, 60 in
                ' landscape give PrinterPageSetting=50,50,60,60,1.
                With .PrinterPageSetting
                    strMargin = .Margins.Left & "," & _
                                .Margins.Right & "," & _
                                .Margins.Top & "," & _
                                .Margins.Bottom & ","
                    If .Landscape Then strMargin = strMargin & "1" Else strMargin = strMargin & "0"
                End With
                strBasicSetting = strBasicSetting & "PrinterPageSetting=" & strMargin & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                If .EnableOpenFileDialog Then
                    strBasicSetting = strBasicSetting & "EnableOpenFileDialog=" & "1" & vbCrLf
                Else
                    strBasicSetting = strBasicSetting & "EnableOpenFileDialog=" & "0" & vbCrLf
                End If
                strBasicSetting = strBasicSetting & "OpenFileDialogInitialFolder=" & .OpenFileDialogInitialFolder & vbCrLf
                strBasicSetting = strBasicSetting & "OpenFileDialogSkeleton=" & .OpenFileDialogSkeleton & vbCrLf
                strBasicSetting = strBasicSetting & "OpenFileDialogSkeletonDescription=" & .OpenFileDialogSkeletonDescription & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' Each title line is the title text, a comma, and then GenTextAttr's fields. A
                ' comma inside the title text would therefore add a field.
                strBasicSetting = strBasicSetting & "ReportTitle1=" & .ReportTitle1.Text & "," & GenTextAttr(.ReportTitle1.Attr) & vbCrLf
                strBasicSetting = strBasicSetting & "Reporttitle2=" & .ReportTitle2.Text & "," & GenTextAttr(.ReportTitle2.Attr) & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' ChartType is written only for chart reports. Any ChartType value other than
                ' XYChart is saved as DateTimeChart.
                If UCase(.ReportType) = "CHART" Then    ''Chart
                    Select Case .DBReportConfigGcf.ChartType
                        Case "XYChart"
                            strBasicSetting = strBasicSetting & "ChartType=XYChart" & vbCrLf
                        Case Else
                            strBasicSetting = strBasicSetting & "ChartType=DateTimeChart" & vbCrLf
                    End Select
                End If

                strBasicSetting = strBasicSetting & "keyDateTimeFieldName=" & .keyDateTimeFieldName & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                strBasicSetting = strBasicSetting & "FixReportRecordTimeIntervalUnit=" & .FixReportRecordTimeIntervalUnit & vbCrLf
                strBasicSetting = strBasicSetting & "FixReportRecordTimeInterval=" & .FixReportRecordTimeInterval & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' The three column-attribute lines are written only for TEXT reports, compared
                ' after UCase. Chart reports skip them.
                If UCase(.ReportType) = "TEXT" Then
                    strBasicSetting = strBasicSetting & "ColumnTitle1Attr=" & GenTextAttr(.ColumnTitle1Attr) & vbCrLf
                    strBasicSetting = strBasicSetting & "ColumnTitle2Attr=" & GenTextAttr(.ColumnTitle2Attr) & vbCrLf
                    strBasicSetting = strBasicSetting & "ColumnDataAttr=" & GenTextAttr(.ColumnDataAttr) & vbCrLf
                End If

                strBasicSetting = strBasicSetting & vbCrLf

                ' The [Query] section holds the date-time query settings, then up to three
                ' data-field blocks, then the free-text filter and its variables.
                strBasicSetting = strBasicSetting & "[Query]" & vbCrLf
                strBasicSetting = strBasicSetting & "DateTimeQueryMode=" & .DateTimeQueryMode & vbCrLf
                strBasicSetting = strBasicSetting & "QueryDateTimeFromToStyle=" & .QueryDateTimeFromToStyle & vbCrLf
                strBasicSetting = strBasicSetting & "QueryDateTimeSelectStyle=" & .QueryDateTimeSelectStyle & vbCrLf
                strBasicSetting = strBasicSetting & "QueryDateTimeInitvalueMode=" & .QueryDateTimeInitValueMode & vbCrLf
                strBasicSetting = strBasicSetting & "QueryDateTimeFieldName=" & .QueryDateTimeFieldName & vbCrLf
                strBasicSetting = strBasicSetting & vbCrLf

                ' Only the first three entries of QueryaDataField are written, numbered 1 to 3. A
                ' fourth or later entry is not saved. An existing but empty array writes no field
                ' lines at all, while Nothing takes the Else branch and writes empty lines for all
                ' three fields.
                If Not .QueryaDataField Is Nothing Then
                    If .QueryaDataField.Length > 0 Then
                        With .QueryaDataField(0)
                            ' The Name line packs FieldName, FieldType, DataLength and
                            ' InitValueOrMarco, comma-separated, in that order.
                            strBasicSetting = strBasicSetting & "QueryDataFieldName1=" & .FieldName & "," & .FieldType & "," & .DataLength & "," & .InitValueOrMarco & vbCrLf
                            strBasicSetting = strBasicSetting & "QueryDataFieldTitle1=" & .FieldPromptMsg & vbCrLf
                            ' An auto-collected list is saved as the {AutoList} marker. In that
                            ' case neither the UnChecked line nor the trailing blank line is
                            ' written for this field.
                            If .bAutoCollectFieldDataList Then
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent1={AutoList}" & vbCrLf
                            Else
                                ' A fixed list is joined with commas. For example, entries A, B
                                ' and C give QueryDataFieldContent1=A,B,C. A list of Nothing gives
                                ' an empty value.
                                atmp = Space(0)
                                If Not .aFieldDataList Is Nothing Then
                                    Dim strFieldDataList As String
                                    For Each strFieldDataList In .aFieldDataList
                                        If Len(atmp) > 0 Then
                                            atmp = atmp + "," + strFieldDataList
                                        Else
                                            atmp = atmp + strFieldDataList
                                        End If
                                    Next
                                End If
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent1=" & atmp & vbCrLf
                                ' The saved flag is the inverse of RuntimeDefaultChecked: a
                                ' checked field writes 0 and an unchecked one writes 1.
                                If .RuntimeDefaultChecked = True Then
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked1=0" & vbCrLf
                                Else
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked1=1" & vbCrLf
                                End If
                                strBasicSetting = strBasicSetting & vbCrLf
                            End If
                        End With
                    End If
                    ' The second field repeats the first field's layout with suffix 2, including
                    ' the {AutoList} case and the inverted UnChecked flag.
                    If .QueryaDataField.Length > 1 Then
                        With .QueryaDataField(1)
                            strBasicSetting = strBasicSetting & "QueryDataFieldName2=" & .FieldName & "," & .FieldType & "," & .DataLength & "," & .InitValueOrMarco & vbCrLf
                            strBasicSetting = strBasicSetting & "QueryDataFieldTitle2=" & .FieldPromptMsg & vbCrLf
                            If .bAutoCollectFieldDataList Then
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent2={AutoList}" & vbCrLf
                            Else
                                atmp = Space(0)
                                If Not .aFieldDataList Is Nothing Then
                                    Dim strFieldDataList As String
                                    For Each strFieldDataList In .aFieldDataList
                                        If Len(atmp) > 0 Then
                                            atmp = atmp + "," + strFieldDataList
                                        Else
                                            atmp = atmp + strFieldDataList
                                        End If
                                    Next
                                End If
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent2=" & atmp & vbCrLf
                                If .RuntimeDefaultChecked = True Then
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked2=0" & vbCrLf
                                Else
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked2=1" & vbCrLf
                                End If
                                strBasicSetting = strBasicSetting & vbCrLf
                            End If
                        End With
                    End If
                    ' The third field repeats the same layout with suffix 3. Nothing past this
                    ' index is written.
                    If .QueryaDataField.Length > 2 Then
                        With .QueryaDataField(2)
                            strBasicSetting = strBasicSetting & "QueryDataFieldName3=" & .FieldName & "," & .FieldType & "," & .DataLength & "," & .InitValueOrMarco & vbCrLf
                            strBasicSetting = strBasicSetting & "QueryDataFieldTitle3=" & .FieldPromptMsg & vbCrLf
                            If .bAutoCollectFieldDataList Then
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent3={AutoList}" & vbCrLf
                            Else
                                atmp = Space(0)
                                If Not .aFieldDataList Is Nothing Then
                                    Dim strFieldDataList As String
                                    For Each strFieldDataList In .aFieldDataList
                                        If Len(atmp) > 0 Then
                                            atmp = atmp + "," + strFieldDataList
                                        Else
                                            atmp = atmp + strFieldDataList
                                        End If
                                    Next
                                End If
                                strBasicSetting = strBasicSetting & "QueryDataFieldContent3=" & atmp & vbCrLf
                                If .RuntimeDefaultChecked = True Then
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked3=0" & vbCrLf
                                Else
                                    strBasicSetting = strBasicSetting & "QueryDataFieldRuntimeDefaultUnChecked3=1" & vbCrLf
                                End If
                                strBasicSetting = strBasicSetting & vbCrLf
                            End If
                        End With
                    End If
                Else
                    ' With no field array, all three field blocks are written with empty values,
                    ' so the key set in the output stays complete.
                    strBasicSetting = strBasicSetting & "QueryDataFieldName1=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldTitle1=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldContent1=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldName2=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldTitle2=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldContent2=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldName3=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldTitle3=" & vbCrLf
                    strBasicSetting = strBasicSetting & "QueryDataFieldContent3=" & vbCrLf
                    strBasicSetting = strBasicSetting & vbCrLf
                End If

                ' Variables are numbered from 1 in array order (Variable1=, Variable2= and so on),
                ' each formatted by GenVariableString.
                intI = 1
                strBasicSetting = strBasicSetting & "QueryTextFilterStr=" & _
                                                    .QueryTextFilterStr & vbCrLf
                strBasicSetting = strBasicSetting & "QueryTextFilterStrDsc=" & _
                                                    .QueryTextFilterStrDsc & vbCrLf
                If Not .aQueryTextVariableDef Is Nothing Then
                    Dim tmpQueryTextVariableDef As DBReportConfigClassUtil.QueryTextVariableDef
                    For Each tmpQueryTextVariableDef In .aQueryTextVariableDef
                        strBasicSetting = strBasicSetting & "Variable" & CStr(intI) & "=" & _
                                                            GenVariableString(tmpQueryTextVariableDef) & vbCrLf
                        intI = intI + 1
                    Next tmpQueryTextVariableDef
                End If

                ' The default-unchecked flag, inverted like the field flags, is written only when
                ' a filter string exists. Nothing or an empty string writes no line.
                If Not .QueryTextFilterStr Is Nothing AndAlso .QueryTextFilterStr.Length > 0 Then
                    If .QueryTextFilterRuntimeDefaultChecked = True Then
                        strBasicSetting = strBasicSetting & "QueryTextFilterDefaultUnChecked=0" & vbCrLf
                    Else
                        strBasicSetting = strBasicSetting & "QueryTextFilterDefaultUnChecked=1" & vbCrLf
                    End If
                End If

                strBasicSetting = strBasicSetting & vbCrLf
            End With
        End With

        GenReportBasicSetting = strBasicSetting

    End Function

    ''' <summary>
    ''' 產生TxtReport相關設定字串
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <returns>Txt 資料相關設定字串</returns>
    ''' <remarks></remarks>
    Public Function GenTxtReportSetting(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer) As String
        Dim intJ As Integer
        Dim strTextSQLFrom As String
        Dim tmpDBReportConfigColumnInfo As New DBReportConfigClassUtil.DBReportConfigColumnInfo
        Dim strTextList As String = Space(0)
        Dim strColumnInfo As String
        Dim atmp As String = Space(0)
        Dim strAggregationSetting As String = Space(0)
        Dim strNotAvailableString As String = Space(0)
        Dim strTmp, strRegressionMethod As String
        Dim intI As Integer

        ' intI is the 1-based column number used in the ColumnN keys. intI - 1 is the position in
        ' aColumn and also in the parallel regression and blank-fill arrays.
        intI = 1
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
            With .aDBReport(tmpReportIndex)

                ''''''''''''''''''''''''''''''''''''''''
                ''產生Column List,Aggregation,Replacement與Regression資料
                strTextList = "[ColumnList]" & vbCrLf
                strTmp = Space(0)
                ' Each column becomes one ColumnN line in this order: GenColumnInfo's eight
                ' fields, the not-available strings, two ignore flags, the regression method,
                ' three auto-regression flags, and three replacement marks. Nothing or an empty
                ' column array leaves [ColumnList] with no entries.
                If Not .DBReportConfigTcf.aColumn Is Nothing Then
                    For Each tmpDBReportConfigColumnInfo In .DBReportConfigTcf.aColumn
                        ''''Column Info
                        strTmp = "Column" & CStr(intI) & "=" & _
                                 GenColumnInfo(tmpDBReportConfigColumnInfo)
                        ''''''處理not available的字串
                        If tmpDBReportConfigColumnInfo.aNotAvailableString Is Nothing Then
                            strTmp = strTmp & ","
                        Else
                            atmp = Space(0)
                            For Each strNotAvailableString In tmpDBReportConfigColumnInfo.aNotAvailableString
                                If atmp.Length = 0 Then
                                    atmp = strNotAvailableString
                                Else
                                    atmp = atmp & ":" & strNotAvailableString
                                End If
                            Next
                            strTmp = strTmp & "," & atmp
                        End If

                        ' The ignore-no-data and ignore-not-available flags follow as 1 or 0.
                        If tmpDBReportConfigColumnInfo.bIgnoreNoData Then
                            strTmp = strTmp & ",1"
                        Else
                            strTmp = strTmp & ",0"
                        End If

                        If tmpDBReportConfigColumnInfo.bIgnoreNotAvailableData Then
                            strTmp = strTmp & ",1"
                        Else
                            strTmp = strTmp & ",0"
                        End If


                        ' aColumnRegressDef must have at least as many entries as aColumn, aligned
                        ' by position. DeleteTextReportDataColumn shifts the three arrays together
                        ' to keep this alignment.
                        With .DBReportConfigTcf.RegressionDef.aColumnRegressDef(intI - 1)
                            ' A blank or whitespace-only RegressMethod is written as 0. Any other
                            ' value is written as stored.
                            If Len(Trim(.RegressMethod)) = 0 Then
                                strTmp = strTmp & ",0"
                            Else
                                strTmp = strTmp & "," & .RegressMethod
                            End If

                            ' The three auto-regression flags (no record, no data, not-available
                            ' data) are written in that order as 1 or 0.
                            If .bAutoRegressionForNoRecord Then
                                strTmp = strTmp & ",1"
                            Else
                                strTmp = strTmp & ",0"
                            End If

                            If .bAutoRegressionForNoData Then
                                strTmp = strTmp & ",1"
                            Else
                                strTmp = strTmp & ",0"
                            End If

                            If .bAutoRegressionForNotAvailableData Then
                                strTmp = strTmp & ",1"
                            Else
                                strTmp = strTmp & ",0"
                            End If
                        End With

                        ''''NoRecordList
                        With .DBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(intI - 1)
                            ' A mark of @BLANK, in any casing, is written as a single space, so
                            ' the field is present but blank. Other marks are written as stored.
                            ' The blank-fill array must line up with aColumn by position.
                            If UCase(.NoRecordMark) = "@BLANK" Then
                                strTmp = strTmp & ", "  '''寫入Blank Mark
                            Else
                                strTmp = strTmp & "," & .NoRecordMark
                            End If
                            If UCase(.NoDataMark) = "@BLANK" Then
                                strTmp = strTmp & ", "  '''寫入Blank Mark
                            Else
                                strTmp = strTmp & "," & .NoDataMark
                            End If
                            If UCase(.NotAvailableDataMark) = "@BLANK" Then
                                strTmp = strTmp & ", "  '''寫入Blank Mark
                            Else
                                strTmp = strTmp & "," & .NotAvailableDataMark
                            End If
                        End With

                        ' One column per line. intI advances so the next key and the
                        ' parallel-array positions move together.
                        strTextList = strTextList & strTmp & vbCrLf  ''''寫入Column資料
                        intI = intI + 1
                    Next
                End If
                strTextList = strTextList & vbCrLf

                '''''整理Aggregation Setting
                strTextList = strTextList & "[Aggregation]" & vbCrLf
                ' [Aggregation] includes the interval, written as Value,Unit, only when
                ' aggregation is enabled. The two display-row flags follow in both cases.
                With .DBReportConfigTcf
                    If .AggregationDef.bIsEnabled Then
                        strTextList = strTextList & "IsEnabled=1" & vbCrLf
                        strTextList = strTextList & "ReportDateTimeInterval=" & .AggregationDef.ReportDateTimeInterval.Value & "," & .AggregationDef.ReportDateTimeInterval.Unit & vbCrLf
                    Else
                        strTextList = strTextList & "IsEnabled=0" & vbCrLf
                    End If
                    If .ReplaceBlankDef.bDisplayNoRecordDataRow Then
                        strTextList = strTextList & "DisplayNoRecordDataRow=1" & vbCrLf
                    Else
                        strTextList = strTextList & "DisplayNoRecordDataRow=0" & vbCrLf
                    End If

                    If .ReplaceBlankDef.bDisplayNotAvailableDataRow Then
                        strTextList = strTextList & "DisplayNotAvailableDataRow=1" & vbCrLf
                    Else
                        strTextList = strTextList & "DisplayNotAvailableDataRow=0" & vbCrLf
                    End If

                    strTextList = strTextList & vbCrLf

                    '''''整理Regression Setting
                    strTextList = strTextList & "[Regression]" & vbCrLf
                    ' [Regression] records only the enabled flag. The per-column regression
                    ' details are already on the ColumnN lines.
                    If .RegressionDef.bIsEnabled Then
                        strTextList = strTextList & "IsEnabled=1" & vbCrLf
                    Else
                        strTextList = strTextList & "IsEnabled=0" & vbCrLf
                    End If
                End With

            End With
        End With

        GenTxtReportSetting = strTextList

    End Function

    ''' <summary>
    ''' 產生ChartReport相關設定字串
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <returns>Chart 資料相關設定字串</returns>
    ''' <remarks></remarks>
    Public Function GenChartReportSetting(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer) As String

        Dim intI As Integer
        Dim tmpDataSeries As ChartReport.DataSeriesDef
        Dim strMacroOrValue As String
        Dim strCategoryOrValue As String
        Dim strRegressionMethod As String
        Dim strChartReportSetting As String = Space(0)
        Dim strChartType As String

        ' Builds the chart part that follows GenReportBasicSetting's text. The three paging lines
        ' come first, before any section header.
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
            With .aDBReport(tmpReportIndex).DBReportConfigGcf
                ''Chart Type
                strChartType = .ChartType
                strChartReportSetting = "DateTimeSpanPerPage=" & .DateTimeSpanPerPage & vbCrLf
                ' Intervals are written as Value,Unit pairs, the same format as the aggregation
                ' interval.
                strChartReportSetting = strChartReportSetting & "DateTimeOffsetPerPage=" & .DateTimeOffsetPerPage.Value & "," & .DateTimeOffsetPerPage.Unit & vbCrLf
                strChartReportSetting = strChartReportSetting & "DateTimeIntervalForContinuousData=" & .DateTimeIntervalForContinuousData.Value & "," & .DateTimeIntervalForContinuousData.Unit & vbCrLf
                strChartReportSetting = strChartReportSetting & vbCrLf
                '''''Legend定義
                If strChartType = "XYChart" Then
                Else
                    ' The [Legend] section is written only for date-time charts. XY charts skip it
                    ' entirely.
                    strChartReportSetting = strChartReportSetting & "[Legend]" & vbCrLf
                    With .Legend
                        If .bShow Then
                            strChartReportSetting = strChartReportSetting & "Show=1" & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "Show=0" & vbCrLf
                        End If
                        ' Writes Border=0 on its own, or Border=1,width,{A:R:G:B} when the border
                        ' is enabled.
                        If .bBorder Then
                            strChartReportSetting = strChartReportSetting & "Border=1," & _
                                                                            .BorderPen.Width & "," & _
                                                                            GenRGBColorString(.BorderPen.Color) & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "Border=0" & vbCrLf
                        End If

                        With .Caption
                            strChartReportSetting = strChartReportSetting & "Caption=" & .Text & "," & _
                                                                            .Font.Size & "," & _
                                                                            .Font.Name & "," & _
                                                                            .Font.Style & ","
                            ' Alignment codes 1, 2 and 3 become L, C and R. Any other value adds
                            ' nothing, so the line then has one field fewer before the color. The
                            ' same mapping is used at every alignment below.
                            Select Case .Alignment
                                Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                            End Select
                            strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf
                        End With

                        strChartReportSetting = strChartReportSetting & "Font=" & _
                                                                        .Font.Size & "," & _
                                                                        .Font.Name & "," & _
                                                                        .Font.Style & "," & _
                                                                        GenRGBColorString(.Brush.Color) & vbCrLf

                        ' IconWidth ends the legend block, followed by a blank line.
                        strChartReportSetting = strChartReportSetting & "IconWidth=" & .IconWidth & vbCrLf
                        strChartReportSetting = strChartReportSetting & vbCrLf
                    End With
                End If

                '''''AxisY定義
                With .AxisY
                    ' [AxisY] is written for both chart kinds, with the same layout.
                    strChartReportSetting = strChartReportSetting & "[AxisY]" & vbCrLf

                    '''Title
                    With .Title
                        strChartReportSetting = strChartReportSetting & "Title=" & .Text & "," & _
                                        .Font.Size & "," & _
                                        .Font.Name & "," & _
                                        .Font.Style & ","
                        Select Case .Alignment
                            Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                            Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                            Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                        End Select
                        strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf
                    End With

                    ''Axis Line, AutoScale
                    strChartReportSetting = strChartReportSetting & "AxisLine=" & .Pen.Width & "," & _
                                                                    GenRGBColorString(.Pen.Color) & vbCrLf
                    strChartReportSetting = strChartReportSetting & "AutoScale="
                    ' Any non-zero AutoScaleMode writes AutoScale=1 with a trailing comma. Zero
                    ' writes the manual range as 0,Min,Max,MajorTickInterval,MinorTickInterval.
                    If .AutoScaleMode <> 0 Then
                        strChartReportSetting = strChartReportSetting & "1," & vbCrLf
                    Else
                        strChartReportSetting = strChartReportSetting & "0," & .Min & "," & _
                                                                        .Max & "," & _
                                                                        .MajorTickInterval & "," & _
                                                                        .MinorTickInterval & vbCrLf
                    End If

                    ''Grid Line
                    If .bGridLine Then
                        ' Writes GridLine=0 on its own, or GridLine=1,width,{A:R:G:B} when grid
                        ' lines are on.
                        strChartReportSetting = strChartReportSetting & "GridLine=1," & _
                                                                        .GridPen.Width & "," & _
                                                                        GenRGBColorString(.GridPen.Color) & vbCrLf
                    Else
                        strChartReportSetting = strChartReportSetting & "GridLine=0" & vbCrLf
                    End If

                    ''Tick Label
                    If .bTickLabel Then
                        ' An enabled tick label writes format style, font size, font name, style,
                        ' alignment and color, followed by an extra blank line. A disabled one
                        ' writes only TickLabel=0, with no blank line.
                        With .TickLabel
                            strChartReportSetting = strChartReportSetting & "TickLabel=1," & _
                                                                        .FormatStyle & "," & _
                                                                        .Font.Size & "," & _
                                                                        .Font.Name & "," & _
                                                                        .Font.Style & ","
                            Select Case .Alignment
                                Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                            End Select
                            strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf
                            strChartReportSetting = strChartReportSetting & vbCrLf
                        End With
                    Else
                        strChartReportSetting = strChartReportSetting & "TickLabel=0" & vbCrLf
                    End If
                End With


                ''''''AxisX與XYDataSeries定義
                If strChartType = "XYChart" Then
                    ' XY charts add an [AxisX] block laid out like [AxisY].
                    With .AxisX
                        strChartReportSetting = strChartReportSetting & "[AxisX]" & vbCrLf

                        '''Title
                        With .Title
                            strChartReportSetting = strChartReportSetting & "Title=" & .Text & "," & _
                                    .Font.Size & "," & _
                                    .Font.Name & "," & _
                                    .Font.Style & ","
                            Select Case .Alignment
                                Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                            End Select
                            strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf

                        End With

                        ''Axis Line, AutoScale
                        strChartReportSetting = strChartReportSetting & "AxisLine=" & .Pen.Width & "," & _
                                                                        GenRGBColorString(.Pen.Color) & vbCrLf
                        strChartReportSetting = strChartReportSetting & "AutoScale="
                        If .AutoScaleMode <> 0 Then
                            strChartReportSetting = strChartReportSetting & "1," & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "0," & .Min & "," & _
                                                                            .Max & "," & _
                                                                            .MajorTickInterval & "," & _
                                                                            .MinorTickInterval & vbCrLf
                        End If

                        ''Grid Line
                        If .bGridLine Then
                            strChartReportSetting = strChartReportSetting & "GridLine=1," & _
                                                                            .GridPen.Width & "," & _
                                                                            GenRGBColorString(.GridPen.Color) & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "GridLine=0" & vbCrLf
                        End If

                        ''Tick Label
                        If .bTickLabel Then
                            With .TickLabel
                                strChartReportSetting = strChartReportSetting & "TickLabel=1," & _
                                                                            .FormatStyle & "," & _
                                                                            .Font.Size & "," & _
                                                                            .Font.Name & "," & _
                                                                            .Font.Style & ","
                                Select Case .Alignment
                                    Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                    Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                    Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                                End Select
                                strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf

                                strChartReportSetting = strChartReportSetting & vbCrLf
                            End With
                        Else
                            strChartReportSetting = strChartReportSetting & "TickLabel=0" & vbCrLf
                        End If
                    End With

                    ' [XYDataSeries] is written only when an XY series definition exists. Its
                    ' lines come from GenXYDataSeriesString.
                    If Not .XYDataSeriesDef Is Nothing Then
                        strChartReportSetting = strChartReportSetting & "[XYDataSeries]" & vbCrLf
                        strChartReportSetting = strChartReportSetting & GenXYDataSeriesString(.XYDataSeriesDef) & vbCrLf
                    End If
                Else
                    ''''''將AxisDateTime整理到ChartTxtString變數內
                    With .AxisDateTime
                        ' Date-time charts write [AxisDateTime] instead. Its manual range stores
                        ' Min and Max but only the Unit of the major and minor tick intervals, not
                        ' their values.
                        strChartReportSetting = strChartReportSetting & "[AxisDateTime]" & vbCrLf

                        '''Title
                        With .Title
                            strChartReportSetting = strChartReportSetting & "Title=" & .Text & "," & _
                                    .Font.Size & "," & _
                                    .Font.Name & "," & _
                                    .Font.Style & ","
                            Select Case .Alignment
                                Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                            End Select
                            strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf

                        End With

                        ''Axis Line, AutoScale
                        strChartReportSetting = strChartReportSetting & "AxisLine=" & .Pen.Width & "," & _
                                                                        GenRGBColorString(.Pen.Color) & vbCrLf
                        strChartReportSetting = strChartReportSetting & "AutoScale="
                        If .AutoScaleMode <> 0 Then
                            strChartReportSetting = strChartReportSetting & "1," & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "0," & .Min & "," & _
                                                                            .Max & "," & _
                                                                            .MajorTickDateTimeInterval.Unit & "," & _
                                                                            .MinorTickDateTimeInterval.Unit & vbCrLf
                        End If

                        ''Grid Line
                        If .bGridLine Then
                            strChartReportSetting = strChartReportSetting & "GridLine=1," & _
                                                                            .GridPen.Width & "," & _
                                                                            GenRGBColorString(.GridPen.Color) & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "GridLine=0" & vbCrLf
                        End If

                        ''Tick Label
                        If .bTickLabel Then
                            With .TickLabel
                                strChartReportSetting = strChartReportSetting & "TickLabel=1," & _
                                                                            .FormatStyle & "," & _
                                                                            .Font.Size & "," & _
                                                                            .Font.Name & "," & _
                                                                            .Font.Style & ","
                                Select Case .Alignment
                                    Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                    Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                    Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                                End Select
                                strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf

                            End With
                        Else
                            strChartReportSetting = strChartReportSetting & "TickLabel=0" & vbCrLf
                        End If

                        ''DataLabel
                        If .bDataLabel Then
                            ' The DataLabel line exists only on the date-time axis. The XY axes
                            ' have no such line.
                            With .DataLabel
                                strChartReportSetting = strChartReportSetting & "DataLabel=1," & _
                                                                            .FormatStyle & "," & _
                                                                            .Font.Size & "," & _
                                                                            .Font.Name & "," & _
                                                                            .Font.Style & ","
                                Select Case .Alignment
                                    Case 1 : strChartReportSetting = strChartReportSetting & "L,"
                                    Case 2 : strChartReportSetting = strChartReportSetting & "C,"
                                    Case 3 : strChartReportSetting = strChartReportSetting & "R,"
                                End Select
                                strChartReportSetting = strChartReportSetting & GenRGBColorString(.Brush.Color) & vbCrLf
                                strChartReportSetting = strChartReportSetting & vbCrLf

                            End With
                        Else
                            strChartReportSetting = strChartReportSetting & "DataLabel=0" & vbCrLf
                        End If

                    End With


                    '''''Data Series定義
                    intI = 1
                    ' Each series gets a [DataSeriesN] section numbered from 1, containing
                    ' GenDataSeriesString's lines and then a RegressMethod line read from
                    ' aColumnRegressDef at the same position. That array must therefore be at
                    ' least as long as aDataSeriesDef.
                    If Not .aDataSeriesDef Is Nothing Then
                        For Each tmpDataSeries In .aDataSeriesDef
                            strChartReportSetting = strChartReportSetting & "[DataSeries" & intI & "]" & vbCrLf
                            strChartReportSetting = strChartReportSetting & GenDataSeriesString(tmpDataSeries)
                            ' The RegressMethod line holds the method followed by the no-record,
                            ' no-data and not-available auto-regression flags as 1 or 0,
                            ' comma-separated.
                            strChartReportSetting = strChartReportSetting & "RegressMethod=" & .RegressionDef.aColumnRegressDef(intI - 1).RegressMethod & ","
                            If .RegressionDef.aColumnRegressDef(intI - 1).bAutoRegressionForNoRecord Then
                                strChartReportSetting = strChartReportSetting & "1,"
                            Else
                                strChartReportSetting = strChartReportSetting & "0,"
                            End If
                            If .RegressionDef.aColumnRegressDef(intI - 1).bAutoRegressionForNoData Then
                                strChartReportSetting = strChartReportSetting & "1,"
                            Else
                                strChartReportSetting = strChartReportSetting & "0,"
                            End If
                            If .RegressionDef.aColumnRegressDef(intI - 1).bAutoRegressionForNotAvailableData Then
                                strChartReportSetting = strChartReportSetting & "1" & vbCrLf
                            Else
                                strChartReportSetting = strChartReportSetting & "0" & vbCrLf
                            End If
                            strChartReportSetting = strChartReportSetting & vbCrLf
                            intI = intI + 1
                        Next tmpDataSeries
                    End If

                    ''IsChartReportAggregationEnable
                    strChartReportSetting = strChartReportSetting & "[Aggregation]" & vbCrLf
                    ' For date-time charts the [Aggregation] header is always written, but the
                    ' interval and the following [Regression] section are written only when
                    ' aggregation is enabled. XY charts get neither section.
                    If .AggregationDef.bIsEnabled Then
                        strChartReportSetting = strChartReportSetting & "IsEnabled=1" & vbCrLf
                        strChartReportSetting = strChartReportSetting & "ReportDateTimeInterval=" & .AggregationDef.ReportDateTimeInterval.Value & "," & .AggregationDef.ReportDateTimeInterval.Unit & vbCrLf

                        strChartReportSetting = strChartReportSetting & "[Regression]" & vbCrLf
                        If .RegressionDef.bIsEnabled Then
                            strChartReportSetting = strChartReportSetting & "IsEnabled=1" & vbCrLf
                        Else
                            strChartReportSetting = strChartReportSetting & "IsEnabled=0" & vbCrLf
                        End If
                    End If

                End If

            End With
        End With

        GenChartReportSetting = strChartReportSetting

    End Function

    ''' <summary>
    ''' 產生字串說明TextAttr變數的內容
    ''' </summary>
    ''' <param name="tmpTextAttr">TextAttr變數</param>
    ''' <returns>說明TextAttr內容的說明字串</returns>
    ''' <remarks></remarks>
    Public Function GenTextAttr(ByVal tmpTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr) As String

        Dim strChartReportTextAttr As String = Space(0)

        ' Nothing gives an empty string. Otherwise the result is
        ' size,name,style,alignment,{A:R:G:B}. Alignment is written as stored here, unlike the
        ' chart builders, which map codes 1 to 3 to L, C and R.
        If Not tmpTextAttr Is Nothing Then
            With tmpTextAttr

                strChartReportTextAttr = .Font.Size & "," & _
                                        .Font.Name & "," & _
                                        .Font.Style & "," & _
                                        .Alignment & ",{" & _
                                        .Brush.Color.A & ":" & _
                                        .Brush.Color.R & ":" & _
                                        .Brush.Color.G & ":" & _
                                        .Brush.Color.B & "}"

            End With
        End If

        GenTextAttr = strChartReportTextAttr

    End Function

    ''' <summary>
    ''' 產生Column資訊字串
    ''' </summary>
    ''' <param name="tmpDBReportConfigColumnInfo">Column資訊變數</param>
    ''' <returns>Column資訊字串 [FieldName],[TextType],[Title1],[Title2],[CalMethod],[Width],[FormatStyle],[StaticsCode]</returns>
    ''' <remarks></remarks>
    Public Function GenColumnInfo(ByVal tmpDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo) As String

        Dim strColumnInfo As String = Space(0)

        ' The eight fields are joined with commas without quoting, so a comma inside a title adds
        ' a field. Nothing gives an empty string.
        If Not tmpDBReportConfigColumnInfo Is Nothing Then
            With tmpDBReportConfigColumnInfo
                strColumnInfo = .FieldName & "," & _
                                .TextType & "," & _
                                .Title1 & "," & _
                                .Title2 & "," & _
                                .CalMethod & "," & _
                                .Width & "," & _
                                .FormatStyle & "," & _
                                .StaticsCode
            End With
        End If

        GenColumnInfo = strColumnInfo

    End Function

    ''' <summary>
    ''' 產生輸入變數的定義
    ''' </summary>
    ''' <param name="tmpQueryTextVariableDef">變數定義</param>
    ''' <returns>輸入變數的定義</returns>
    ''' <remarks></remarks>
    Public Function GenVariableString(ByVal tmpQueryTextVariableDef As DBReportConfigClassUtil.QueryTextVariableDef) As String
        Dim strVariableDef As String = Space(0)

        ' Eight comma-separated fields: prompt, field type, control length, control, initial value
        ' or macro, style, must-input as 1 or 0, and the empty-input error message. Nothing gives
        ' an empty string.
        If Not tmpQueryTextVariableDef Is Nothing Then
            With tmpQueryTextVariableDef
                strVariableDef = .QueryFieldDataDef.FieldPromptMsg & "," & _
                                 .QueryFieldDataDef.FieldType & "," & _
                                 .UIControl_Length & "," & _
                                 .UIControl & "," & _
                                 .QueryFieldDataDef.InitValueOrMarco & "," & _
                                 .Style & ","
                If .bMustInput Then
                    strVariableDef = strVariableDef & "1"
                Else
                    strVariableDef = strVariableDef & "0"
                End If
                strVariableDef = strVariableDef & "," & .EmptyErrorMessage
            End With
        End If
        GenVariableString = strVariableDef

    End Function

    ''' <summary>
    ''' 產生顏色說明字串
    ''' </summary>
    ''' <param name="tmpColor">顏色資訊</param>
    ''' <returns>顏色資訊說明字串</returns>
    ''' <remarks></remarks>
    Public Function GenRGBColorString(ByVal tmpColor As System.Drawing.Color) As String

        Dim strRGBColorString As String = Space(0)

        ' Alpha comes first. Opaque red (A=255, R=255, G=0, B=0) becomes {255:255:0:0}. This is
        ' the color format used by every builder in this class.
        strRGBColorString = "{" & _
                            tmpColor.A & ":" & _
                            tmpColor.R & ":" & _
                            tmpColor.G & ":" & _
                            tmpColor.B & "}"

        GenRGBColorString = strRGBColorString

    End Function

    ''' <summary>
    ''' 產生DataSeries定義說明字串
    ''' </summary>
    ''' <param name="tmpDataSeriesDef">DataSeries定義資料</param>
    ''' <returns>DataSeries定義說明字串</returns>
    ''' <remarks></remarks>
    Public Function GenDataSeriesString(ByVal tmpDataSeriesDef As ChartReport.DataSeriesDef) As String
        Dim atmp As String
        Dim strDataSeries As String = Space(0)
        Dim intJ As Integer

        ' Each key is on its own line. Symbol packs shape id, size, border flag, fill flag, then
        ' pen and brush colors. Nothing gives an empty string.
        If Not tmpDataSeriesDef Is Nothing Then
            With tmpDataSeriesDef
                strDataSeries = "DataColumnName=" & .DataColumnName & vbCrLf
                strDataSeries = strDataSeries & "LegendText=" & .LegendText & vbCrLf
                strDataSeries = strDataSeries & "Symbol=" & _
                                                .Symbol.ShapeID & "," & _
                                                .Symbol.Size & ","
                If .Symbol.bBolder Then
                    strDataSeries = strDataSeries & "1,"
                Else
                    strDataSeries = strDataSeries & "0,"
                End If
                If .Symbol.bFill Then
                    strDataSeries = strDataSeries & "1,"
                Else
                    strDataSeries = strDataSeries & "0,"
                End If

                strDataSeries = strDataSeries & GenRGBColorString(.Symbol.Pen.Color) & "," & _
                                GenRGBColorString(.Symbol.Brush.Color) & _
                                vbCrLf
                ' Writes Line=0 on its own, or Line=1,width,{A:R:G:B} when a connecting line is
                ' drawn.
                If .bLine = False Then
                    strDataSeries = strDataSeries & "Line=0" & vbCrLf
                Else
                    strDataSeries = strDataSeries & "Line=1," & _
                                                    .LinePen.Width & "," & _
                                                    GenRGBColorString(.LinePen.Color) & _
                                                    vbCrLf
                End If
                ' The DataLabel layout matches the axis tick labels: format style, font size,
                ' name, style, alignment letter and color.
                If .bDataLabel Then
                    With .DataLabel
                        strDataSeries = strDataSeries & "DataLabel=1," & _
                                                                    .FormatStyle & "," & _
                                                                    .Font.Size & "," & _
                                                                    .Font.Name & "," & _
                                                                    .Font.Style & ","
                        Select Case .Alignment
                            Case 1 : strDataSeries = strDataSeries & "L,"
                            Case 2 : strDataSeries = strDataSeries & "C,"
                            Case 3 : strDataSeries = strDataSeries & "R,"
                        End Select
                        strDataSeries = strDataSeries & GenRGBColorString(.Brush.Color) & vbCrLf
                    End With
                Else
                    strDataSeries = strDataSeries & "DataLabel=0" & vbCrLf
                End If

                ' The AggregateMethod line holds the calculation method and two ignore flags, then
                ' the not-available list joined by colons when that flag is set and a list exists.
                ' For example, method M with ignore-no-data off, ignore-not-available on and
                ' strings NA and -- gives M,0,1,NA:--.
                strDataSeries = strDataSeries & "AggregateMethod=" & .CalMethod & ","

                If .bIgnoreNoData Then
                    strDataSeries = strDataSeries & "1,"
                Else
                    strDataSeries = strDataSeries & "0,"
                End If

                If .bIgnoreNotAvailableData Then
                    strDataSeries = strDataSeries & "1,"
                    If Not .aNotAvailableString Is Nothing Then
                        atmp = Space(0)
                        For intJ = 0 To UBound(.aNotAvailableString)
                            If atmp.Length > 0 Then
                                atmp = atmp & ":"
                            End If
                            atmp = atmp & .aNotAvailableString(intJ)
                        Next
                        strDataSeries = strDataSeries & atmp
                    End If
                Else
                    ' When not-available data is not ignored, the line ends with "0," and no list
                    ' is written.
                    strDataSeries = strDataSeries & "0,"
                End If
                strDataSeries = strDataSeries & vbCrLf

            End With
        End If

        GenDataSeriesString = strDataSeries

    End Function

    ''' <summary>
    ''' 產生XYDataSeries定義說明字串
    ''' </summary>
    ''' <param name="tmpXYDataSeriesDef">XYDataSeries定義資料</param>
    ''' <returns>XYDataSeries定義說明字串</returns>
    ''' <remarks></remarks>
    Public Function GenXYDataSeriesString(ByVal tmpXYDataSeriesDef As ChartReport.XYDataSeriesDef) As String
        Dim strXYDataSeries As String = Space(0)

        ' Same layout as GenDataSeriesString, with X and Y column names instead of the single
        ' column and legend text, and with no AggregateMethod line.
        If Not tmpXYDataSeriesDef Is Nothing Then
            With tmpXYDataSeriesDef
                strXYDataSeries = "XDataColumnName=" & .XDataColumnName & vbCrLf
                strXYDataSeries = strXYDataSeries & "YDataColumnName=" & .YDataColumnName & vbCrLf
                strXYDataSeries = strXYDataSeries & "Symbol=" & _
                                                .Symbol.ShapeID & "," & _
                                                .Symbol.Size & ","
                If .Symbol.bBolder Then
                    strXYDataSeries = strXYDataSeries & "1,"
                Else
                    strXYDataSeries = strXYDataSeries & "0,"
                End If
                If .Symbol.bFill Then
                    strXYDataSeries = strXYDataSeries & "1,"
                Else
                    strXYDataSeries = strXYDataSeries & "0,"
                End If

                strXYDataSeries = strXYDataSeries & GenRGBColorString(.Symbol.Pen.Color) & "," & _
                                GenRGBColorString(.Symbol.Brush.Color) & _
                                vbCrLf
                If .bLine = False Then
                    strXYDataSeries = strXYDataSeries & "Line=0" & vbCrLf
                Else
                    strXYDataSeries = strXYDataSeries & "Line=1," & _
                                                    .LinePen.Width & "," & _
                                                    GenRGBColorString(.LinePen.Color) & _
                                                    vbCrLf
                End If

                If .bDataLabel Then
                    With .DataLabel
                        strXYDataSeries = strXYDataSeries & "DataLabel=1," & _
                                                                    .FormatStyle & "," & _
                                                                    .Font.Size & "," & _
                                                                    .Font.Name & "," & _
                                                                    .Font.Style & ","
                        Select Case .Alignment
                            Case 1 : strXYDataSeries = strXYDataSeries & "L,"
                            Case 2 : strXYDataSeries = strXYDataSeries & "C,"
                            Case 3 : strXYDataSeries = strXYDataSeries & "R,"
                        End Select
                        strXYDataSeries = strXYDataSeries & GenRGBColorString(.Brush.Color) & vbCrLf

                    End With
                Else
                    strXYDataSeries = strXYDataSeries & "DataLabel=0" & vbCrLf
                End If
            End With
        End If

        GenXYDataSeriesString = strXYDataSeries

    End Function

    ''' <summary>
    ''' 產生字串說明TextAttr變數的內容
    ''' </summary>
    ''' <param name="tmpDBReportConfigTextAttr">TextAttr變數</param>
    ''' <returns>說明TextAttr內容的說明字串</returns>
    ''' <remarks></remarks>
    Public Function GenTextAttrStringByTextAttr(ByVal tmpDBReportConfigTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr) As String

        Dim intFontSize As Integer
        Dim strFont As String
        Dim strAlignment As String
        Dim strFontStyle As String

        Dim strTextAttrString As String = Space(0)

        If Not tmpDBReportConfigTextAttr Is Nothing Then
            With tmpDBReportConfigTextAttr
                ' Size is rounded to a whole number: 9.75 becomes 10. Math.Round with no mode
                ' rounds halves to even, so 10.5 gives 10 and 11.5 gives 12.
                intFontSize = CInt(Math.Round(.Font.Size, 0))
                strFont = .Font.Name
                strFontStyle = .Font.Style
                strAlignment = .Alignment

                ' Style codes 0 to 3 are replaced by localized names looked up through
                ' MLDNetUtil.MLText. Other values stay as they were converted.
                Select Case strFontStyle
                    Case 0
                        strFontStyle = MLDNetUtil.MLText("strFontStyle_Regular", False)
                    Case 1
                        strFontStyle = MLDNetUtil.MLText("strFontStyle_Bold", False)
                    Case 2
                        strFontStyle = MLDNetUtil.MLText("strFontStyle_Italic", False)
                    Case 3
                        strFontStyle = MLDNetUtil.MLText("strFontStyle_BoldItalic", False)
                End Select

                ' Alignment letters C, L and R are localized the same way. Anything else,
                ' including the numeric codes the chart builders use, stays as stored.
                Select Case strAlignment
                    Case "C"
                        strAlignment = MLDNetUtil.MLText("strFontAlignment_Center", False)
                    Case "L"
                        strAlignment = MLDNetUtil.MLText("strFontAlignment_Left", False)
                    Case "R"
                        strAlignment = MLDNetUtil.MLText("strFontAlignment_Right", False)
                End Select

                ' The result is a display string ordered font, style, size, alignment. It is not
                ' the save format GenTextAttr produces.
                strTextAttrString = strFont & "," & strFontStyle & "," & CStr(intFontSize) & "," & strAlignment

            End With
        End If

        GenTextAttrStringByTextAttr = strTextAttrString

    End Function

    ''' <summary>
    ''' 將Color(System.Drawing.Color)的資料結構轉換成字串格式
    ''' </summary>
    ''' <param name="tmpColor">顏色資料</param>
    ''' <returns>回傳字串格式
    ''' Exp: {255:255:255:0}</returns>
    ''' <remarks></remarks>
    Public Function GenColor2String(ByVal tmpColor As System.Drawing.Color) As String
        Dim strColorTmp As String
        Dim intI, intJ As Integer
        Dim strConvertColor As String

        strColorTmp = Space(0)
        strConvertColor = Space(0)

        ' Works from Color.ToString. An ARGB color gives "Color [A=255, R=255, G=0, B=0]". The
        ' bracket contents then have commas turned into colons and the letters and "=" signs
        ' removed, giving "{255: 255: 0: 0}" with the spaces kept. A named color gives "Color
        ' [Red]" and is returned as the bare name Red.
        strConvertColor = tmpColor.ToString
        intI = InStr(strConvertColor, "[")
        intJ = InStr(strConvertColor, "]")

        ' Without a "[" before a "]", the result stays an empty string, and the "A=" test below
        ' then fails.
        If intJ > intI Then
            strConvertColor = Mid(strConvertColor, intI + 1, intJ - intI - 1)
            strColorTmp = strConvertColor
        End If
        If UCase(Mid(strColorTmp, 1, 2)) = "A=" Then
            strColorTmp = Replace(strConvertColor, ",", ":")
            strColorTmp = Replace(strColorTmp, "=", "")
            strColorTmp = Replace(strColorTmp, "A", "")
            strColorTmp = Replace(strColorTmp, "R", "")
            strColorTmp = Replace(strColorTmp, "G", "")
            strColorTmp = Replace(strColorTmp, "B", "")
            strColorTmp = "{" & strColorTmp & "}"
        End If
        GenColor2String = strColorTmp

    End Function

    ''' <summary>
    ''' 設定文字的格式
    ''' </summary>
    ''' <param name="tmpDBReportConfigTextAttr">要設定的文字格式資料</param>
    ''' <returns>True  編輯成功
    '''          False 編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditTextAtrr(ByRef tmpDBReportConfigTextAttr As DBReportConfigClassUtil.DBReportConfigTextAttr) As Boolean
        Dim tmpDBReportConfigTextAttr_EditTextAtrr As DBReportConfigClassUtil.DBReportConfigTextAttr

        EditTextAtrr = False

        ' The dialog is loaded with the caller's attribute object.
        tmpDBReportConfigTextAttr_EditTextAtrr = tmpDBReportConfigTextAttr
        With DBReportConfigGlobal.gfrmConfigFontUtil
            Call .LoadFormObj(tmpDBReportConfigTextAttr_EditTextAtrr)
            .ShowDialog()
        End With

        ' Only on OK are the font, brush color and alignment taken from the form's
        ' mDBReportConfigTextAttr and handed back through the ByRef argument. On cancel the
        ' function returns False and the argument is not reassigned.
        If DBReportConfigGlobal.gfrmConfigFontUtil.mIsOK Then
            With tmpDBReportConfigTextAttr_EditTextAtrr
                .Font = DBReportConfigGlobal.gfrmConfigFontUtil.mDBReportConfigTextAttr.Font
                .Brush.Color = DBReportConfigGlobal.gfrmConfigFontUtil.mDBReportConfigTextAttr.Brush.Color
                .Alignment = DBReportConfigGlobal.gfrmConfigFontUtil.mDBReportConfigTextAttr.Alignment
                EditTextAtrr = True
            End With
            tmpDBReportConfigTextAttr = tmpDBReportConfigTextAttr_EditTextAtrr
        End If

    End Function

    ''' <summary>
    ''' 設定刻度
    ''' </summary>
    ''' <param name="tmpMin">最小值</param>
    ''' <param name="tmpMax">最大值</param>
    ''' <param name="tmpMajorTickInterval">主要刻度格線</param>
    ''' <param name="tmpMinorTickInterval">次要刻度格線</param>
    ''' <returns>True  編輯成功
    '''          False 編輯沒有成功</returns>
    ''' <remarks></remarks>
    Public Function EditTick(Optional ByRef tmpMin As Decimal = 0, _
                       Optional ByRef tmpMax As Decimal = 0, _
                       Optional ByRef tmpMajorTickInterval As Decimal = 0, _
                       Optional ByRef tmpMinorTickInterval As Decimal = 0) As Boolean

        Dim tmpMin_EditTick As Decimal
        Dim tmpMax_EditTick As Decimal
        Dim tmpMajorTickInterval_EditTick As Decimal
        Dim tmpMinorTickInterval_EditTick As Decimal

        EditTick = False

        ' The Decimal arguments are copied into locals, so the dialog works on copies and the
        ' caller's variables change only on OK.
        tmpMin_EditTick = tmpMin
        tmpMax_EditTick = tmpMax
        tmpMajorTickInterval_EditTick = tmpMajorTickInterval
        tmpMinorTickInterval_EditTick = tmpMinorTickInterval
        With DBReportConfigGlobal.gfrmConfigUserDefineTick
            Call .LoadFormObj(tmpMin_EditTick, tmpMax_EditTick, tmpMajorTickInterval_EditTick, tmpMinorTickInterval_EditTick)
            .ShowDialog()
            If Not .mIsOK Then
                Exit Function
            Else
                ' Results are read from the form's text boxes with Val, which takes the leading
                ' number and ignores the rest: "12.5abc" gives 12.5 and an empty box gives 0.
                tmpMin = CDec(Val(.txtMin.Text))
                tmpMax = CDec(Val(.txtMax.Text))
                tmpMajorTickInterval = CDec(Val(.txtMajorTickInterval.Text))
                tmpMinorTickInterval = CDec(Val(.txtMinorTickInterval.Text))
                EditTick = True
            End If
        End With

    End Function

    ''' <summary>
    ''' 連接到報表定義的資料庫
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpConn">連接資料庫資訊</param>
    ''' <returns>true 連接成功</returns>
    ''' <remarks></remarks>
    Public Function ConnectReportDB(ByVal tmpGroupIndex As Integer, _
                                    ByVal tmpReportIndex As Integer, _
                                    ByRef tmpConn As OleDbConnection, _
                                    Optional ByVal tmpDBType As String = "", _
                                    Optional ByVal tmpFilePath As String = "", _
                                    Optional ByVal tmpDBName As String = "", _
                                    Optional ByVal tmpUserID As String = "", _
                                    Optional ByVal tmpPassword As String = "", _
                                    Optional ByVal tmpIsCallDataBaseInfomkConnectionString As Boolean = True) As Boolean

        Dim tmpConnTmp As New OleDbConnection
        Dim strMDBFileName As String
        Dim strConnectionString As String
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpDbReportSetting As New DBReportSettingUtil

        ConnectReportDB = False

        strConnectionString = Space(0)
        ' The report must exist at these positions even when explicit connection details are used,
        ' because it is looked up before the flag is checked.
        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        ' With the default flag, the report's own DataBaseInfo builds the connection string and
        ' the explicit type, path, name, user and password arguments are ignored. Passing False
        ' builds the string from those arguments with mkConnectionString instead.
        If tmpIsCallDataBaseInfomkConnectionString Then
            strConnectionString = tmpReportInfo.DataBaseInfo.mkConnectionString()
        Else
            strConnectionString = mkConnectionString(tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword)
        End If

        tmpConnTmp = OleDBDNetUtil.OpenOleDbConnection(strConnectionString)
        ' Success needs a returned connection in the Open state. Only then is tmpConn replaced, so
        ' after a failure the caller's connection variable is unchanged.
        If Not tmpConnTmp Is Nothing Then
            If tmpConnTmp.State = ConnectionState.Open Then
                ConnectReportDB = True
                tmpConn = tmpConnTmp
            End If
        End If

    End Function

    ''' <summary>
    ''' 讀取資料庫內的所有Table列表
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpTables">回傳所有的TABLE資料</param>
    ''' <param name="tmpDBType">要連接的資料庫種類</param>
    ''' <param name="tmpFilePath">資料庫所在的檔案路徑</param>
    ''' <param name="tmpDBName">資料庫的名稱</param>
    ''' <param name="tmpUserID">連接資料庫的User ID</param>
    ''' <param name="tmpPassword">連接資料庫的使用者密碼</param>
    ''' <returns>true   讀取成功
    '''          false  讀取失敗</returns>
    ''' <remarks></remarks>
    Public Function GetReportTables(ByVal tmpGroupIndex As Integer, _
                                    ByVal tmpReportIndex As Integer, _
                                    ByRef tmpTables() As String, _
                                    Optional ByVal tmpDBType As String = "", _
                                    Optional ByVal tmpFilePath As String = "", _
                                    Optional ByVal tmpDBName As String = "", _
                                    Optional ByVal tmpUserID As String = "", _
                                    Optional ByVal tmpPassword As String = "") As Boolean
        Dim tmpOleDbConn As New OleDbConnection
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim flgDBLink As Boolean

        GetReportTables = False

        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        flgDBLink = False
        With tmpReportInfo
            ' This call passes False, so table names come from the database the explicit arguments
            ' describe, which need not be the report's stored one.
            flgDBLink = ConnectReportDB(tmpGroupIndex, tmpReportIndex, tmpOleDbConn, tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword, False)

            If Not flgDBLink Then Exit Function
            tmpTables = OleDBDNetUtil.GetOleDbTableNames(tmpOleDbConn, True)

            GetReportTables = True
        End With

    End Function

    ''' <summary>
    ''' 讀取資料庫內指定Table裡面的所有Field列表
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpFields">回傳所有的Fields資料列表</param>
    ''' <param name="tmpDBType">要連接的資料庫種類</param>
    ''' <param name="tmpFilePath">資料庫所在的檔案路徑</param>
    ''' <param name="tmpDBName">資料庫的名稱</param>
    ''' <param name="tmpUserID">連接資料庫的User ID</param>
    ''' <param name="tmpPassword">連接資料庫的使用者密碼</param>
    ''' <returns>true  讀取成功
    '''          false 讀取失敗</returns>
    ''' <remarks></remarks>
    Public Function GetReportFields(ByVal tmpGroupIndex As Integer, _
                                    ByVal tmpReportIndex As Integer, _
                                    ByRef tmpFields() As DBReportConfigClassUtil.FieldInfo, _
                                    Optional ByVal tmpDBType As String = "", _
                                    Optional ByVal tmpFilePath As String = "", _
                                    Optional ByVal tmpDBName As String = "", _
                                    Optional ByVal tmpUserID As String = "", _
                                    Optional ByVal tmpPassword As String = "") As Boolean
        Dim tmpOleDbConn As New OleDbConnection
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo()
        Dim tmpDBInfo As DBUtil.DataBaseInfo
        Dim tmpDataTable As DataTable = New DataTable()
        Dim tmpDataRow As DataRow
        Dim flgDBLink As Boolean
        Dim intI As Integer

        GetReportFields = False

        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        flgDBLink = False
        tmpDBInfo = tmpReportInfo.DataBaseInfo
        ' Unlike GetReportTables, this call keeps the default flag. The connection therefore uses
        ' the report's stored DataBaseInfo, and the optional arguments have no effect.
        flgDBLink = ConnectReportDB(tmpGroupIndex, tmpReportIndex, tmpOleDbConn, tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword)

        If Not flgDBLink Then Exit Function
        ' The table name also comes from the stored DataBaseInfo. An empty name returns False.
        If Len(tmpDBInfo.dbTableName) = 0 Then Exit Function

        tmpDataTable = OleDBDNetUtil.GetOleDbTableSchema(tmpOleDbConn, tmpDBInfo.dbTableName)
        ' An empty schema returns False, so on True tmpFields always holds at least one entry. The
        ' ComboBox readers rely on this when they select item 0.
        If tmpDataTable Is Nothing OrElse tmpDataTable.Rows.Count = 0 Then Exit Function

        tmpFields = Nothing
        intI = 0
        For Each tmpDataRow In tmpDataTable.Rows
            ' The array grows by one per schema row and keeps the schema order. A table that is not
            ' found gives no rows and returns False above.
            ReDim Preserve tmpFields(intI)
            tmpFields(intI) = New DBReportConfigClassUtil.FieldInfo
            ' Each schema row supplies Column_Name and the numeric Data_Type code that
            ' FindFieldDataType and the ComboBox readers classify.
            tmpFields(intI).FieldName = CStr(tmpDataRow("Column_Name"))
            tmpFields(intI).DataType = CInt(tmpDataRow("Data_Type"))

            intI = intI + 1
        Next

        tmpDBInfo = Nothing
        GetReportFields = True

    End Function

    ''' <summary>
    ''' 將Fields讀取到ComboBox裡面(全部讀取)
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpComboBox">回傳所有的Fields資料列表</param>
    ''' <param name="tmpFirstFieldType">回傳第一個欄位的類別</param>
    ''' <param name="tmpDBType">要連接的資料庫種類</param>
    ''' <param name="tmpFilePath">資料庫所在的檔案路徑</param>
    ''' <param name="tmpDBName">資料庫的名稱</param>
    ''' <param name="tmpUserID">連接資料庫的User ID</param>
    ''' <param name="tmpPassword">連接資料庫的使用者密碼</param>
    ''' <returns>true 讀取成功
    '''          false 讀取失敗</returns>
    ''' <remarks></remarks>
    Public Function ReadFields2ComboBox(ByVal tmpGroupIndex As Integer, _
                                        ByVal tmpReportIndex As Integer, _
                                        ByRef tmpComboBox As ComboBox, _
                                        Optional ByRef tmpFirstFieldType As String = "", _
                                        Optional ByVal tmpDBType As String = "", _
                                        Optional ByVal tmpFilePath As String = "", _
                                        Optional ByVal tmpDBName As String = "", _
                                        Optional ByVal tmpUserID As String = "", _
                                        Optional ByVal tmpPassword As String = "" _
                                        ) As Boolean
        Dim tmpOleDBConnection As New OleDbConnection
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpFieldInfos() As DBReportConfigClassUtil.FieldInfo
        Dim tmpFieldInfo As DBReportConfigClassUtil.FieldInfo
        Dim flgDBLink As Boolean
        Dim flgFunctionResult As Boolean
        Dim intI As Integer

        ReadFields2ComboBox = False
        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        flgDBLink = False
        ' tmpFirstFieldType is cleared up front, so it is empty on every failure path.
        tmpFirstFieldType = Space(0)
        With tmpReportInfo
            ' GetReportFields opens its own connection again, so this test only decides whether to
            ' go on.
            flgDBLink = ConnectReportDB(tmpGroupIndex, tmpReportIndex, tmpOleDBConnection, tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword)

            If Not flgDBLink Then Exit Function
            If Len(.DataBaseInfo.dbTableName) = 0 Then Exit Function

            tmpFieldInfos = Nothing
            flgFunctionResult = GetReportFields(tmpGroupIndex, tmpReportIndex, tmpFieldInfos)
            If flgFunctionResult Then
                ' The report's Fields list is replaced with the freshly read schema before the
                ' combo is filled. Later FindFieldDataType calls see this list.
                .Fields = Nothing
                .Fields = tmpFieldInfos

                tmpComboBox.Items.Clear()
                intI = 1
                For Each tmpFieldInfo In .Fields
                    tmpComboBox.Items.Add(tmpFieldInfo.FieldName)

                    ' Only the first field's code is classified: 2 to 5 as N, 7 and 135 as D, 130
                    ' as C. Any other code leaves the type empty, unlike FindFieldDataType, which
                    ' defaults to N.
                    If intI = 1 Then
                        Select Case tmpFieldInfo.DataType
                            Case 2
                                tmpFirstFieldType = "N"
                            Case 3
                                tmpFirstFieldType = "N"
                            Case 4
                                tmpFirstFieldType = "N"
                            Case 5
                                tmpFirstFieldType = "N"
                            Case 7
                                tmpFirstFieldType = "D"
                            Case 135
                                tmpFirstFieldType = "D"
                            Case 130
                                tmpFirstFieldType = "C"
                        End Select
                    End If

                    intI = intI + 1
                Next

                ' Item 0 is selected only when the combo's Text is empty. GetReportFields has
                ' guaranteed at least one item here.
                If Len(tmpComboBox.Text) = 0 Then
                    tmpComboBox.SelectedIndex = 0
                End If
                ReadFields2ComboBox = True
            End If
        End With

    End Function
    ''' <summary>
    ''' 將Fields讀取到ComboBox裡面(DataTime Type)
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpComboBox">回傳所有的Fields資料列表</param>
    ''' <param name="tmpDBType">要連接的資料庫種類</param>
    ''' <param name="tmpFilePath">資料庫所在的檔案路徑</param>
    ''' <param name="tmpDBName">資料庫的名稱</param>
    ''' <param name="tmpUserID">連接資料庫的User ID</param>
    ''' <param name="tmpPassword">連接資料庫的使用者密碼</param>
    ''' <returns>true 讀取成功
    '''          false 讀取失敗</returns>
    ''' <remarks></remarks>
    Public Function ReadDateTimeFields2ComboBox(ByVal tmpGroupIndex As Integer, _
                                                ByVal tmpReportIndex As Integer, _
                                                ByRef tmpComboBox As ComboBox, _
                                                Optional ByVal tmpDBType As String = "", _
                                                Optional ByVal tmpFilePath As String = "", _
                                                Optional ByVal tmpDBName As String = "", _
                                                Optional ByVal tmpUserID As String = "", _
                                                Optional ByVal tmpPassword As String = "" _
                                                ) As Boolean
        Dim tmpOleDBConnection As New OleDbConnection
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpFieldInfos() As DBReportConfigClassUtil.FieldInfo
        Dim tmpFieldInfo As DBReportConfigClassUtil.FieldInfo
        Dim flgDBLink As Boolean
        Dim flgFunctionResult As Boolean
        Dim intI As Integer

        ReadDateTimeFields2ComboBox = False
        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        flgDBLink = False
        With tmpReportInfo
            ' IsDBOnline on the report caches a successful connection test. Once it is set, later
            ' calls skip ConnectReportDB, and a failed test clears it.
            If Not .IsDBOnline Then
                flgDBLink = ConnectReportDB(tmpGroupIndex, tmpReportIndex, tmpOleDBConnection, tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword)

                If Not flgDBLink Then
                    .IsDBOnline = False
                    Exit Function
                Else
                    .IsDBOnline = True
                End If
            End If

            If Len(.DataBaseInfo.dbTableName) = 0 Then Exit Function

            tmpFieldInfos = Nothing
            flgFunctionResult = GetReportFields(tmpGroupIndex, tmpReportIndex, tmpFieldInfos)
            If flgFunctionResult Then
                .Fields = Nothing
                .Fields = tmpFieldInfos

                tmpComboBox.Items.Clear()
                For Each tmpFieldInfo In .Fields
                    ' Only fields with codes 7 or 135 are listed. These are the codes the other
                    ' classifiers in this class treat as date-time.
                    Select Case tmpFieldInfo.DataType
                        Case 7
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                        Case 135
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                    End Select
                Next
                ' If no date-time field exists, the function returns False and the combo is left
                ' empty.
                If tmpComboBox.Items.Count = 0 Then
                    Exit Function
                End If

                If Len(tmpComboBox.Text) = 0 Then
                    tmpComboBox.SelectedIndex = 0
                End If
                ReadDateTimeFields2ComboBox = True
            End If
        End With

    End Function

    ''' <summary>
    ''' 將Fields讀取到ComboBox裡面(Numeric Type)
    ''' </summary>
    ''' <param name="tmpGroupIndex">群組索引</param>
    ''' <param name="tmpReportIndex">報表索引</param>
    ''' <param name="tmpComboBox">回傳所有的Fields資料列表</param>
    ''' <param name="tmpDBType">要連接的資料庫種類</param>
    ''' <param name="tmpFilePath">資料庫所在的檔案路徑</param>
    ''' <param name="tmpDBName">資料庫的名稱</param>
    ''' <param name="tmpUserID">連接資料庫的User ID</param>
    ''' <param name="tmpPassword">連接資料庫的使用者密碼</param>
    ''' <returns>true 讀取成功
    '''          false 讀取失敗</returns>
    ''' <remarks></remarks>
    Public Function ReadNumericFields2ComboBox(ByVal tmpGroupIndex As Integer, _
                                               ByVal tmpReportIndex As Integer, _
                                               ByRef tmpComboBox As ComboBox, _
                                               Optional ByVal tmpDBType As String = "", _
                                               Optional ByVal tmpFilePath As String = "", _
                                               Optional ByVal tmpDBName As String = "", _
                                               Optional ByVal tmpUserID As String = "", _
                                               Optional ByVal tmpPassword As String = "" _
                                               ) As Boolean
        Dim tmpOleDBConnection As New OleDbConnection
        Dim tmpReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpFieldInfos() As DBReportConfigClassUtil.FieldInfo
        Dim tmpFieldInfo As DBReportConfigClassUtil.FieldInfo
        Dim flgDBLink As Boolean
        Dim flgFunctionResult As Boolean
        Dim intI As Integer

        ReadNumericFields2ComboBox = False
        tmpReportInfo = DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
        flgDBLink = False
        With tmpReportInfo
            ' Same IsDBOnline caching as ReadDateTimeFields2ComboBox.
            If Not .IsDBOnline Then
                flgDBLink = ConnectReportDB(tmpGroupIndex, tmpReportIndex, tmpOleDBConnection, tmpDBType, tmpFilePath, tmpDBName, tmpUserID, tmpPassword)

                If Not flgDBLink Then
                    .IsDBOnline = False
                    Exit Function
                Else
                    .IsDBOnline = True
                End If
            End If

            If Len(.DataBaseInfo.dbTableName) = 0 Then Exit Function

            tmpFieldInfos = Nothing
            flgFunctionResult = GetReportFields(tmpGroupIndex, tmpReportIndex, tmpFieldInfos)
            If flgFunctionResult Then
                .Fields = Nothing
                .Fields = tmpFieldInfos

                tmpComboBox.Items.Clear()
                For Each tmpFieldInfo In .Fields
                    ' Only fields with codes 2 to 5 are listed. These are the codes classified as
                    ' N elsewhere in this class.
                    Select Case tmpFieldInfo.DataType
                        Case 2
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                        Case 3
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                        Case 4
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                        Case 5
                            tmpComboBox.Items.Add(tmpFieldInfo.FieldName)
                    End Select
                Next
                ' If no numeric field exists, the function returns False and the combo is left
                ' empty.
                If tmpComboBox.Items.Count = 0 Then
                    Exit Function
                End If

                If Len(tmpComboBox.Text) = 0 Then
                    tmpComboBox.SelectedIndex = 0
                End If
                ReadNumericFields2ComboBox = True
            End If
        End With
    End Function

    ''' <summary>
    ''' 找出指定的Field的Data Type
    ''' </summary>
    ''' <param name="tmpFieldName">要尋找的Field資料</param>
    ''' <param name="tmpFieldInfo">Table Schema資料結構</param>
    ''' <returns>空字串 找不到指定的Field
    '''          C      標示這個Field是Character Type
    '''          D      標示這個Field是DateTime Type
    '''          N      標示這個Field是Numeric Type</returns>
    ''' <remarks></remarks>
    Public Function FindFieldDataType(ByVal tmpFieldName As String, ByRef tmpFieldInfo() As DBReportConfigClassUtil.FieldInfo) As String

        Dim strFindFieldDataType As String = Space(0)
        FindFieldDataType = Space(0)
        Dim intDataType As Integer
        Dim tmpEachFieldInfo As DBReportConfigClassUtil.FieldInfo
        Dim flgFindField As Boolean = False

        If Not tmpFieldInfo Is Nothing AndAlso tmpFieldInfo.Length > 0 Then
            For Each tmpEachFieldInfo In tmpFieldInfo
                ' The field name is matched ignoring case, and the first match wins.
                If UCase(tmpFieldName) = UCase(tmpEachFieldInfo.FieldName) Then
                    intDataType = tmpEachFieldInfo.DataType
                    flgFindField = True
                    Exit For
                End If
            Next
        End If

        ' A missing field, or an empty or Nothing array, returns an empty string.
        If Not flgFindField Then    ''找不到就算找完了
            Exit Function
        End If

        ' Same code mapping as ReadFields2ComboBox, except that codes outside the list fall back
        ' to N. For example, a field with code 11 is reported as N.
        Select Case intDataType
            Case 2
                strFindFieldDataType = "N"
            Case 3
                strFindFieldDataType = "N"
            Case 4
                strFindFieldDataType = "N"
            Case 5
                strFindFieldDataType = "N"
            Case 7
                strFindFieldDataType = "D"
            Case 135
                strFindFieldDataType = "D"
            Case 130
                strFindFieldDataType = "C"
            Case Else   ''其他種類的Data先當成數字格式處理
                strFindFieldDataType = "N"
        End Select

        FindFieldDataType = strFindFieldDataType

    End Function

    ''' <summary>
    ''' Resets the designer to no open project. It clears the project and worksheet names, the tree
    ''' and the right-hand grid, marks the document unmodified, and disables Close and Save.
    ''' gDBReportConfig itself is not changed here.
    ''' </summary>
    Public Sub CloseProject()

        DBReportGlobal.gProjectName = Space(0)
        DBReportGlobal.gWksName = Space(0)

        Dim I As Integer
        With DBReportConfigGlobal.gfrmDBReportConfigMain
            .tvDBReport.Nodes.Clear()
            ' The loop always removes element 0, once for each style present when the loop starts,
            ' so every table style is removed.
            For I = 0 To .dbGridConfigRight.TableStyles.Count - 1
                .dbGridConfigRight.TableStyles.Remove(.dbGridConfigRight.TableStyles(0))
                .dbGridConfigRight.DataSource = Nothing
            Next
            DBReportGlobal.gIsModified = False
            .mnuFileClose.Enabled = False
            .mnuFileSave.Enabled = False
        End With

    End Sub

    ''' <summary>
    ''' Asks only for what is missing: the project dialog when gProjectName is empty, then the
    ''' worksheet dialog when gWksName is empty. Cancelling either dialog returns before any path is
    ''' built, and names chosen so far stay set.
    ''' </summary>
    Public Sub OpenProject()

        Dim frmProj As New frmConfigOpenProject
        Dim frmWks As New frmConfigSelectWksName

        If Len(DBReportGlobal.gProjectName) = 0 Then
            With frmProj
                .LoadFormObj()
                .ShowDialog()
                If Not .mIsOK Then
                    Exit Sub
                End If

                DBReportGlobal.gProjectName = .mProjName
            End With
        End If

        If Len(DBReportGlobal.gWksName) = 0 Then
            With frmWks
                .LoadFormObj(DBReportGlobal.gProjectName)
                .ShowDialog()
                If Not .mIsOK Then
                    Exit Sub
                End If

                DBReportGlobal.gWksName = .mWksName
            End With
        End If

        ' The path is relative. Project P and worksheet W give ../Project/P/cfg/W/DBReport.rpl.
        DBReportGlobal.gDBReportConfigMdbFilePath = "../Project/" & DBReportGlobal.gProjectName & "/cfg/" & DBReportGlobal.gWksName & "/DBReport.rpl"
        ' After OpenProj, every group's settings are read before the main form reloads.
        Call DBReportConfigMain.OpenProj(DBReportGlobal.gDBReportConfigMdbFilePath)

        With DBReportConfigGlobal.gfrmDBReportConfigMain
            Call ReadDBReportAllGroupSetting()
            .LoadFormObj()
        End With

    End Sub

    ''' <summary>
    ''' A column matches only when both its FieldName (ignoring case) and its FieldIndex agree, so
    ''' the same field used twice is told apart by FieldIndex. Returns the zero-based position in
    ''' aColumn, or -1.
    ''' </summary>
    Public Function FindTextReportColumnIndex(ByVal tmpGroupIndex As Integer, _
                                              ByVal tmpReportIndex As Integer, _
                                              ByVal tmpFieldName As String, _
                                              ByVal tmpFieldIndex As Integer) As Integer
        Dim tmpDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo
        Dim intColumnIndex As Integer = 0
        Dim flgFindDone As Boolean = False

        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex).DBReportConfigTcf
            If Not .aColumn Is Nothing Then
                For Each tmpDBReportConfigColumnInfo In .aColumn
                    If UCase(tmpFieldName) = UCase(tmpDBReportConfigColumnInfo.FieldName) And _
                       tmpFieldIndex = tmpDBReportConfigColumnInfo.FieldIndex Then
                        flgFindDone = True
                        Exit For
                    End If
                    intColumnIndex = intColumnIndex + 1
                Next
            End If
        End With
        If Not flgFindDone Then intColumnIndex = -1

        FindTextReportColumnIndex = intColumnIndex

    End Function

    ''' <summary>
    ''' Matches data series by DataColumnName alone, ignoring case. The first match wins and its
    ''' zero-based position is returned, or -1 when there is none.
    ''' </summary>
    Public Function FindChartReportColumnIndex(ByVal tmpGroupIndex As Integer, _
                                               ByVal tmpReportIndex As Integer, _
                                               ByVal tmpFieldName As String) As Integer
        Dim tmpDBReportDataSeriesDef As ChartReport.DataSeriesDef
        Dim intColumnIndex As Integer = 0
        Dim flgFindDone As Boolean = False

        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex).DBReportConfigGcf
            If Not .aDataSeriesDef Is Nothing Then
                For Each tmpDBReportDataSeriesDef In .aDataSeriesDef
                    If UCase(tmpFieldName) = UCase(tmpDBReportDataSeriesDef.DataColumnName) Then
                        flgFindDone = True
                        Exit For
                    End If
                    intColumnIndex = intColumnIndex + 1
                Next
            End If
        End With
        If Not flgFindDone Then intColumnIndex = -1

        FindChartReportColumnIndex = intColumnIndex

    End Function

    ''' <summary>
    ''' Adds one group node under tmpParentNode with image 0 and tag GROUP:name. It then builds the
    ''' report nodes only when the group has a report list, which mktvReportsByGroupName requires.
    ''' </summary>
    Public Sub mktvGroup(ByRef tmpParentNode As TreeNode, _
                          ByVal tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup)

        Dim strGroupName As String
        Dim tmpNode As TreeNode

        With tmpDBReportGroup
            strGroupName = .GroupName
            tmpNode = tmpParentNode.Nodes.Add(strGroupName)
            tmpNode.ImageIndex = 0
            tmpNode.SelectedImageIndex = 0
            tmpNode.Tag = "GROUP:" & strGroupName

            ''''' Loop for Report in Group
            If Not .aDBReport Is Nothing Then
                Call mktvReportsByGroupName(tmpNode, tmpDBReportGroup)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Removes the group from the in-memory list only. The Groups and Report tables change when
    ''' SaveDBSetting2MDB rewrites them.
    ''' </summary>
    Public Function DeleteGroup(ByVal tmpGroupName As String) As Boolean

        Dim intI, intIndex, intL As Integer
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup = Nothing

        DeleteGroup = False
        ' Blank or whitespace-only names are rejected. The lookup is exact and case-sensitive,
        ' through FindDBReportGroupIndex.
        If Len(Trim(tmpGroupName)) = 0 Then Exit Function

        intIndex = FindDBReportGroupIndex(tmpGroupName, tmpDBReportGroup)

        If intIndex = -1 Then Exit Function

        With DBReportRuntimeGlobal.gDBReportConfig
            If DBReportRuntimeGlobal.gDBReportConfig.aGroup Is Nothing Then
                ''nothing
            Else
                intL = .aGroup.Length
                ' Removing the last entry only shrinks the array. Deleting the only group gives an
                ' upper bound of -1, which is a zero-length array, not Nothing.
                If intIndex = intL - 1 Then
                    ReDim Preserve .aGroup(intIndex - 1)
                Else
                    ' Otherwise later entries first move down one slot. Deleting B from A, B, C
                    ' moves C into slot 1 and shrinks the list to A, C.
                    For intI = intIndex + 1 To intL - 1
                        .aGroup(intI - 1) = .aGroup(intI)
                    Next
                    ReDim Preserve .aGroup(intL - 2)
                End If
            End If
        End With

        DeleteGroup = True

    End Function

    ''' <summary>
    ''' Same removal as DeleteGroup, applied to the group's aDBReport. The group and report are
    ''' found by exact, case-sensitive names.
    ''' </summary>
    Public Function DeleteReport(ByVal tmpGroupName As String, _
                                 ByVal tmpReportName As String) As Boolean
        Dim intI, intGroupIndex, intReportIndex, intL As Integer
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup = Nothing
        Dim tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = Nothing

        DeleteReport = False
        intGroupIndex = FindDBReportGroupIndex(tmpGroupName, tmpDBReportGroup)
        If intGroupIndex = -1 Then Exit Function

        intReportIndex = FindReportIndex(tmpGroupName, tmpReportName, tmpDBReportConfigReportInfo)
        If intReportIndex = -1 Then Exit Function

        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(intGroupIndex)
            intL = .aDBReport.Length
            ' Removing the last report only shrinks the array. Deleting the only report leaves a
            ' zero-length array.
            If intReportIndex = intL - 1 Then
                ReDim Preserve .aDBReport(intReportIndex - 1)
            Else
                ' Later reports move down one slot before the last slot is dropped, so report
                ' positions after the deleted one drop by 1.
                For intI = intReportIndex + 1 To intL - 1
                    .aDBReport(intI - 1) = .aDBReport(intI)
                Next
                ReDim Preserve .aDBReport(intL - 2)
            End If
        End With

        DeleteReport = True

    End Function

    ''' <summary>
    ''' Rebuilds one group's subtree. Existing children are cleared first, then each report gets a
    ''' node with basic, query and type-specific children. Every tag is KIND:group:report:... joined
    ''' with colons, which ParseNodeTag splits on the same character, so slot 2 holds the group and
    ''' slot 3 the report.
    ''' </summary>
    Public Sub mktvReportsByGroupName(ByRef tmpParentNode As TreeNode, _
                                ByVal tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup)

        Dim intJ As Integer
        Dim strGroupName As String
        Dim strReportName As String
        Dim tmpDBReportConfigReportInfo As New DBReportConfigClassUtil.DBReportConfigReportInfo()
        Dim tmpNode As TreeNode
        Dim strReportType As String
        Dim strChartType As String

        Dim tmpNodeBasicSetting As TreeNode
        Dim tmpNodeQuerySetting As TreeNode
        Dim tmpNodeQuerySetting_DateTime As TreeNode
        Dim tmpNodeQuerySetting_Field1 As TreeNode
        Dim tmpNodeQuerySetting_Field2 As TreeNode
        Dim tmpNodeQuerySetting_Field3 As TreeNode
        Dim tmpNodeQuerySetting_Text As TreeNode

        Dim tmpNodeTextReportSetting As TreeNode
        Dim tmpNodeTextColumnSetting As TreeNode
        Dim tmpNodeTextColumns As TreeNode

        Dim tmpNodeChart As TreeNode
        Dim tmpNodeDataSeries As TreeNode

        Dim intImageIndex As Integer = 0
        Dim intSelectedImageIndex As Integer = 0

        If Not tmpDBReportGroup Is Nothing Then
            tmpParentNode.Nodes.Clear()

            With tmpDBReportGroup
                strGroupName = .GroupName

                intJ = 0
                ' aDBReport must not be Nothing here. mktvGroup checks this before calling.
                If .aDBReport.Length > 0 Then
                    For Each tmpDBReportConfigReportInfo In .aDBReport

                        strReportName = tmpDBReportConfigReportInfo.Name
                        strReportType = tmpDBReportConfigReportInfo.ReportType

                        tmpNode = tmpParentNode.Nodes.Add(strReportName)

                        ' The report type is compared after UCase. Types other than TEXT and CHART
                        ' get a bare node with no tag and no children.
                        Select Case UCase(strReportType)
                            Case "TEXT"

                                '''''''''''''''''''''''''''
                                ''報表定義
                                intImageIndex = 1
                                ' Text report nodes and all their children use image 1.
                                intSelectedImageIndex = 1
                                tmpNode.ImageIndex = intImageIndex
                                tmpNode.SelectedImageIndex = intSelectedImageIndex
                                tmpNode.Tag = "REPORT:" & strGroupName & ":" & strReportName & ":TEXT"

                                '''''''''''''''''''''''''''
                                ''基本設定定義
                                tmpNodeBasicSetting = New TreeNode(MLDNetUtil.MLText("strtvTagBasicsettings", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeBasicSetting.Tag = "BASICSETTINGS:" & strGroupName & ":" & strReportName & ":TEXT"
                                tmpNode.Nodes.Add(tmpNodeBasicSetting)

                                '''''''''''''''''''''''''''
                                ''查詢設定定義
                                tmpNodeQuerySetting = tmpNode.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery", False), intImageIndex, intSelectedImageIndex)
                                ' The query parent is tagged ALL. Its five children name their
                                ' part: DateTimeQuery, FieldQuery1 to FieldQuery3, and TextQuery.
                                tmpNodeQuerySetting.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":ALL:TEXT"


                                tmpNodeQuerySetting_DateTime = New TreeNode(MLDNetUtil.MLText("strtvTagDateTimeQuery", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_DateTime.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":DateTimeQuery:TEXT"
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_DateTime)

                                tmpNodeQuerySetting_Field1 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery1", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field1.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery1:TEXT"
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field1)

                                tmpNodeQuerySetting_Field2 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery2", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field2.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery2:TEXT"
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field2)

                                tmpNodeQuerySetting_Field3 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery3", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field3.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery3:TEXT"
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field3)

                                tmpNodeQuerySetting_Text = New TreeNode(MLDNetUtil.MLText("strtvTagTextQuery", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Text.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":TextQuery:TEXT"
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Text)

                                '''''''''''''''''''''''''''
                                ''Text相關設定定義
                                tmpNodeTextReportSetting = tmpNode.Nodes.Add("", MLDNetUtil.MLText("strtvTagText", False), intImageIndex, intSelectedImageIndex)
                                ' The text-settings parent (TCF) holds a column-attributes node
                                ' and a column-list node, and the column list receives one child
                                ' per column.
                                tmpNodeTextReportSetting.Tag = "TCF:" & strGroupName & ":" & strReportName & ":TEXT"

                                tmpNodeTextColumnSetting = New TreeNode(MLDNetUtil.MLText("strtvTagColumnAttr", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeTextColumnSetting.Tag = "COLUMNSETTINGS:" & strGroupName & ":" & strReportName & ":TEXT"
                                tmpNodeTextReportSetting.Nodes.Add(tmpNodeTextColumnSetting)

                                tmpNodeTextColumns = tmpNodeTextReportSetting.Nodes.Add("", MLDNetUtil.MLText("strtvTagColumnList", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeTextColumns.Tag = "COLUMNLIST:" & strGroupName & ":" & strReportName & ":TEXT"

                                ' Column nodes are added under the column-list node, tagged with
                                ' field name and FieldIndex.
                                mktvTextDataColumns(tmpNodeTextColumns, _
                                                    strGroupName, _
                                                    strReportName, _
                                                    tmpDBReportConfigReportInfo.DBReportConfigTcf)

                            Case "CHART"
                                ''''''''''''''''''''''''''
                                ''圖形定義
                                If tmpDBReportConfigReportInfo.DBReportConfigGcf.ChartType = "XYChart" Then
                                    ' Both chart kinds use image 2. The chart kind, XYChart or
                                    ' DateTimeChart, is the last segment of every chart tag.
                                    strChartType = "XYChart"
                                    intImageIndex = 2
                                    intSelectedImageIndex = 2
                                Else
                                    strChartType = "DateTimeChart"
                                    intImageIndex = 2
                                    intSelectedImageIndex = 2
                                End If
                                tmpNode.ImageIndex = intImageIndex
                                tmpNode.SelectedImageIndex = intSelectedImageIndex
                                ' Chart tags have one more segment than text tags. Query and GCF
                                ' chart tags reach six segments, which is the most
                                ' RenameNodeTagString's array holds.
                                tmpNode.Tag = "REPORT:" & strGroupName & ":" & strReportName & ":CHART:" & strChartType

                                '''''''''''''''''''''''''''
                                ''基本設定定義
                                tmpNodeBasicSetting = New TreeNode(MLDNetUtil.MLText("strtvTagBasicsettings", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeBasicSetting.Tag = "BASICSETTINGS:" & strGroupName & ":" & strReportName & ":CHART:" & strChartType
                                tmpNode.Nodes.Add(tmpNodeBasicSetting)

                                '''''''''''''''''''''''''''
                                ''查詢設定定義
                                tmpNodeQuerySetting = tmpNode.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":ALL:CHART:" & strChartType

                                tmpNodeQuerySetting_DateTime = New TreeNode(MLDNetUtil.MLText("strtvTagDateTimeQuery", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_DateTime.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":DateTimeQuery:CHART:" & strChartType
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_DateTime)

                                tmpNodeQuerySetting_Field1 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery1", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field1.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery1:CHART:" & strChartType
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field1)

                                tmpNodeQuerySetting_Field2 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery2", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field2.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery2:CHART:" & strChartType
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field2)

                                tmpNodeQuerySetting_Field3 = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery3", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Field3.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":FieldQuery3:CHART:" & strChartType
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Field3)

                                tmpNodeQuerySetting_Text = New TreeNode(MLDNetUtil.MLText("strtvTagTextQuery", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeQuerySetting_Text.Tag = "QUERYSETTINGS:" & strGroupName & ":" & strReportName & ":TextQuery:CHART:" & strChartType
                                tmpNodeQuerySetting.Nodes.Add(tmpNodeQuerySetting_Text)

                                ''''''''圖形相關設定項目
                                tmpNodeChart = tmpNode.Nodes.Add("", MLDNetUtil.MLText("strtvTagChart", False), intImageIndex, intSelectedImageIndex)
                                tmpNodeChart.Tag = "GCF:" & strGroupName & ":" & strReportName & ":ALL:CHART:" & strChartType
                                If strChartType = "XYChart" Then
                                    ' XY charts list AxisY, AxisX and a data-series list node. No
                                    ' series nodes are added under that list here.
                                    tmpNodeDataSeries = New TreeNode(MLDNetUtil.MLText("strtvTagXY_AxisY", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "GCF:" & strGroupName & ":" & strReportName & ":AxisY:CHART:" & strChartType
                                    tmpNodeChart.Nodes.Add(tmpNodeDataSeries)

                                    tmpNodeDataSeries = New TreeNode(MLDNetUtil.MLText("strtvTagXY_AxisX", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "GCF:" & strGroupName & ":" & strReportName & ":AxisX:CHART:" & strChartType
                                    tmpNodeChart.Nodes.Add(tmpNodeDataSeries)

                                    tmpNodeDataSeries = tmpNodeChart.Nodes.Add("", MLDNetUtil.MLText("strtvTagXY_DataSeries", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "DATASERIESLIST:" & strGroupName & ":" & strReportName & ":CHART:" & strChartType
                                Else
                                    ' Date-time charts list AxisY, an axis node tagged
                                    ' AxisDateTime (shown with the AxisX caption), Legend, and a
                                    ' data-series list that mktvChartDataSeries fills.
                                    tmpNodeDataSeries = New TreeNode(MLDNetUtil.MLText("strtvTagAxisY", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "GCF:" & strGroupName & ":" & strReportName & ":AxisY:CHART:" & strChartType
                                    tmpNodeChart.Nodes.Add(tmpNodeDataSeries)

                                    tmpNodeDataSeries = New TreeNode(MLDNetUtil.MLText("strtvTagAxisX", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "GCF:" & strGroupName & ":" & strReportName & ":AxisDateTime:CHART:" & strChartType
                                    tmpNodeChart.Nodes.Add(tmpNodeDataSeries)

                                    tmpNodeDataSeries = New TreeNode(MLDNetUtil.MLText("strtvTagLegend", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "GCF:" & strGroupName & ":" & strReportName & ":Legend:CHART:" & strChartType
                                    tmpNodeChart.Nodes.Add(tmpNodeDataSeries)

                                    tmpNodeDataSeries = tmpNodeChart.Nodes.Add("", MLDNetUtil.MLText("strtvTagDataSeries", False), intImageIndex, intSelectedImageIndex)
                                    tmpNodeDataSeries.Tag = "DATASERIESLIST:" & strGroupName & ":" & strReportName & ":CHART:" & strChartType

                                    mktvChartDataSeries(tmpNodeDataSeries, _
                                                        strGroupName, _
                                                        strReportName, _
                                                        tmpDBReportConfigReportInfo.DBReportConfigGcf)

                                End If
                        End Select
                    Next
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Adds one child per column with image 1, captioned with the field name and tagged
    ''' COLUMN:group:report:TEXT:field:FieldIndex. The trailing FieldIndex is what
    ''' FindTextReportColumnIndex needs together with the name.
    ''' </summary>
    Public Sub mktvTextDataColumns(ByRef tmpParentNode As TreeNode, _
                                   ByVal tmpGroupName As String, _
                                    ByVal tmpReportName As String, _
                                   ByVal tmpDBReportConfigTcf As DBReportConfigClassUtil.DBReportConfigTcf)

        Dim tmpDBReportConfigColumnInfo As DBReportConfigClassUtil.DBReportConfigColumnInfo
        Dim intJ As Integer
        Dim strTag As String


        ' A column list that is Nothing or empty adds no nodes.
        If tmpDBReportConfigTcf.aColumn Is Nothing Then Exit Sub
        If tmpDBReportConfigTcf.aColumn.Length <= 0 Then Exit Sub

        intJ = 0
        For Each tmpDBReportConfigColumnInfo In tmpDBReportConfigTcf.aColumn

            strTag = "COLUMN:" & tmpGroupName & ":" & _
                            tmpReportName & ":TEXT:" & _
                                        tmpDBReportConfigColumnInfo.FieldName & ":" & _
                                        tmpDBReportConfigColumnInfo.FieldIndex
            ' The tag records FieldIndex as it is now. DeleteTextReportDataColumn renumbers
            ' FieldIndex, so tags built before a delete can hold old numbers until the list is
            ' rebuilt.
            Call mktvNode(tmpParentNode, tmpDBReportConfigColumnInfo.FieldName, 1, 1, strTag)
            intJ = intJ + 1

        Next tmpDBReportConfigColumnInfo

    End Sub

    ''' <summary>
    ''' Creates a node with the given caption, images and tag and appends it under the parent.
    ''' Returns False and adds nothing when the parent is Nothing.
    ''' </summary>
    Public Function mktvNode(ByRef tmpParentNode As TreeNode, _
                              ByVal tmpTextString As String, _
                              ByVal tmpImageIndex As Integer, _
                              ByVal tmpSelectedImageIndex As Integer, _
                              ByVal tmpNodeTag As String) As Boolean

        Dim tmpNode As TreeNode

        mktvNode = False
        If tmpParentNode Is Nothing Then
            Exit Function
        End If

        tmpNode = New TreeNode(tmpTextString, tmpImageIndex, tmpSelectedImageIndex)
        tmpNode.Tag = tmpNodeTag
        tmpParentNode.Nodes.Add(tmpNode)

        mktvNode = True

    End Function

    Public Function RemovetvChildNodes(ByVal tmpParentNode As TreeNode) As Boolean
        Dim I As Integer

        RemovetvChildNodes = False
        If tmpParentNode Is Nothing Then
            Exit Function
        End If

        ' Removing the selected node makes the tree select the next row, which may belong to another
        ' report; the parent is selected first, so its report stays the selected one.
        If tmpParentNode.Nodes.Contains(tmpParentNode.TreeView.SelectedNode) Then tmpParentNode.TreeView.SelectedNode = tmpParentNode
        ' Children are removed from last to first, so each index still points at an existing node
        ' while the collection shrinks.
        For I = tmpParentNode.Nodes.Count - 1 To 0 Step -1
            tmpParentNode.Nodes(I).Remove()
        Next

        RemovetvChildNodes = True

    End Function

    ''' <summary>
    ''' Adds one child per data series with image 2, tagged DATASERIES:group:report:CHART:column.
    ''' The chart kind is not part of these tags.
    ''' </summary>
    Public Sub mktvChartDataSeries(ByRef tmpParentNode As TreeNode, _
                                   ByVal tmpGroupName As String, _
                                    ByVal tmpReportName As String, _
                                   ByVal tmpDBReportConfigGcf As DBReportConfigClassUtil.DBReportConfigGcf)


        Dim tmpDBReportConfigDataSeriesInfo As ChartReport.DataSeriesDef
        Dim intJ As Integer
        Dim strTag As String


        ' A series list that is Nothing or empty adds no nodes.
        If tmpDBReportConfigGcf.aDataSeriesDef Is Nothing Then Exit Sub
        If tmpDBReportConfigGcf.aDataSeriesDef.Length <= 0 Then Exit Sub

        intJ = 0
        For Each tmpDBReportConfigDataSeriesInfo In tmpDBReportConfigGcf.aDataSeriesDef

            strTag = "DATASERIES:" & tmpGroupName & ":" & _
                            tmpReportName & ":CHART:" & _
                                        tmpDBReportConfigDataSeriesInfo.DataColumnName
            Call mktvNode(tmpParentNode, tmpDBReportConfigDataSeriesInfo.DataColumnName, 2, 2, strTag)
            intJ = intJ + 1

        Next tmpDBReportConfigDataSeriesInfo

    End Sub

    Public Function EditTextReportDataColumn(ByVal tmpIsAddNew As Boolean, _
                                              ByVal tmpGroupIndex As Integer, _
                                              ByVal tmpReportIndex As Integer, _
                                             ByVal tmpEnabledAggregation As Boolean, _
                                             ByVal tmpEnabledRegression As Boolean, _
                                             Optional ByVal tmpColumnName As String = "", _
                                             Optional ByVal tmpColumnIndex As Integer = -1, _
                                             Optional ByVal tmpIsSaveClass As Boolean = False) As Boolean

        Dim intColumnIndex As Integer
        Dim tmpDBReportConfigTcf As DBReportConfigClassUtil.DBReportConfigTcf

        EditTextReportDataColumn = False
        ' Add mode opens the shared column editor with position -1. It returns True only when the
        ' dialog reports OK.
        If tmpIsAddNew Then
            With DBReportConfigGlobal.gfrmEditTcfColumn
                .LoadFormObj(tmpGroupIndex, tmpReportIndex, True, False, tmpEnabledAggregation, tmpEnabledRegression, -1, tmpIsSaveClass, Nothing, False, Nothing)
                .ShowDialog()
                If Not .mIsOK Then Exit Function
            End With
        Else
            ' Edit mode needs a non-blank name and a column that FindTextReportColumnIndex finds
            ' by name and FieldIndex. Otherwise it returns False without opening the dialog.
            If Len(Trim(tmpColumnName)) = 0 Then Exit Function
            intColumnIndex = FindTextReportColumnIndex(tmpGroupIndex, tmpReportIndex, tmpColumnName, tmpColumnIndex)
            If intColumnIndex = -1 Then Exit Function

            With DBReportConfigGlobal.gfrmEditTcfColumn
                .LoadFormObj(tmpGroupIndex, tmpReportIndex, False, False, tmpEnabledAggregation, tmpEnabledRegression, intColumnIndex, tmpIsSaveClass, Nothing, False, Nothing)
                .ShowDialog()
                If Not .mIsOK Then Exit Function
            End With
        End If

        EditTextReportDataColumn = True

    End Function

    Public Function DeleteTextReportDataColumn(ByVal tmpGroupIndex As Integer, _
                                               ByVal tmpReportIndex As Integer, _
                                               ByVal tmpColumnName As String, _
                                               ByVal tmpColumnIndex As Integer) As Boolean
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim tmpDBReportConfigTcf As DBReportConfigClassUtil.DBReportConfigTcf
        Dim intI, intJ, intIndex, intL As Integer

        DeleteTextReportDataColumn = False
        ' If the lookup returns -1, everything is left unchanged and the function returns False.
        intIndex = FindTextReportColumnIndex(tmpGroupIndex, tmpReportIndex, tmpColumnName, tmpColumnIndex)


        If intIndex <> -1 Then
            With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
                With .aDBReport(tmpReportIndex)
                    tmpDBReportConfigTcf = .DBReportConfigTcf
                    intL = tmpDBReportConfigTcf.aColumn.Length

                    ' Removing the last element only shrinks the arrays. Otherwise later columns,
                    ' with the regression and blank-fill entries beside them, move down one slot
                    ' before the last slot is dropped. Deleting the only column leaves zero-length
                    ' arrays.
                    If intIndex = intL - 1 Then
                        ReDim Preserve tmpDBReportConfigTcf.aColumn(intIndex - 1)
                    Else
                        ' Shifting also renumbers FieldIndex to the new position. Deleting
                        ' position 0 from a, b, c leaves b with FieldIndex 0 and c with FieldIndex
                        ' 1.
                        For intI = intIndex + 1 To intL - 1
                            tmpDBReportConfigTcf.aColumn(intI - 1) = tmpDBReportConfigTcf.aColumn(intI)
                            tmpDBReportConfigTcf.RegressionDef.aColumnRegressDef(intI - 1) = tmpDBReportConfigTcf.RegressionDef.aColumnRegressDef(intI)
                            tmpDBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(intI - 1) = tmpDBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(intI)
                            ''update Field Index
                            tmpDBReportConfigTcf.aColumn(intI - 1).FieldIndex = intI - 1
                        Next
                        ReDim Preserve tmpDBReportConfigTcf.aColumn(intL - 2)

                    End If
                    ' The regression and blank-fill arrays are shrunk to the same length as
                    ' aColumn in both branches, so GenTxtReportSetting still finds matching
                    ' positions.
                    ReDim Preserve tmpDBReportConfigTcf.RegressionDef.aColumnRegressDef(intL - 2)
                    ReDim Preserve tmpDBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef(intL - 2)

                End With
            End With
            DeleteTextReportDataColumn = True
        End If

    End Function

    Public Function EditChartReportDataSeries(ByVal tmpIsAddNew As Boolean, _
                                              ByVal tmpGroupIndex As Integer, _
                                              ByVal tmpReportIndex As Integer, _
                                              Optional ByVal tmpColumnFieldName As String = "", _
                                              Optional ByVal tmpIsSaveClass As Boolean = False) As Boolean

        Dim intColumnIndex As Integer
        Dim tmpDBReportConfigGcf As DBReportConfigClassUtil.DBReportConfigGcf
        Dim flgAggregationEnable As Boolean
        Dim flgRegressionEnable As Boolean
        Dim tmpGroupIndex_EditChartReportDataSeries As Integer
        Dim tmpReportIndex_EditChartReportDataSeries As Integer
        Dim strColumnFieldName As String

        ' The aggregation flag is read from the report's chart settings first and passed to the
        ' dialog in both modes.
        With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex).aDBReport(tmpReportIndex).DBReportConfigGcf
            flgAggregationEnable = .AggregationDef.bIsEnabled
        End With

        tmpGroupIndex_EditChartReportDataSeries = tmpGroupIndex
        tmpReportIndex_EditChartReportDataSeries = tmpReportIndex
        strColumnFieldName = tmpColumnFieldName

        EditChartReportDataSeries = False
        ' The regression flag stays False when adding. When editing, it becomes True only if the
        ' series' RegressMethod equals 1.
        flgRegressionEnable = False
        If tmpIsAddNew Then
            With DBReportConfigGlobal.gfrmConfigDataSeries
                .LoadFormObj(tmpGroupIndex_EditChartReportDataSeries, tmpReportIndex_EditChartReportDataSeries, True, False, flgAggregationEnable, flgRegressionEnable, -1, tmpIsSaveClass, Nothing, Nothing)
                .ShowDialog()
                If Not .mIsOK Then Exit Function
            End With
        Else
            ' Edit mode needs a non-blank column name that matches a data series. Otherwise it
            ' returns False without opening the dialog.
            If Len(Trim(strColumnFieldName)) = 0 Then Exit Function
            intColumnIndex = FindChartReportColumnIndex(tmpGroupIndex_EditChartReportDataSeries, tmpReportIndex_EditChartReportDataSeries, strColumnFieldName)
            If intColumnIndex = -1 Then Exit Function

            With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex_EditChartReportDataSeries).aDBReport(tmpReportIndex_EditChartReportDataSeries).DBReportConfigGcf
                If .RegressionDef.aColumnRegressDef(intColumnIndex).RegressMethod = 1 Then
                    flgRegressionEnable = True
                End If
            End With

            With DBReportConfigGlobal.gfrmConfigDataSeries
                .LoadFormObj(tmpGroupIndex_EditChartReportDataSeries, tmpReportIndex_EditChartReportDataSeries, False, False, flgAggregationEnable, flgRegressionEnable, intColumnIndex, tmpIsSaveClass, Nothing, Nothing)
                .ShowDialog()
                If Not .mIsOK Then Exit Function
            End With
        End If

        EditChartReportDataSeries = True

    End Function

    Public Function DeleteChartReportDataSeries(ByVal tmpGroupIndex As Integer, _
                                               ByVal tmpReportIndex As Integer, _
                                               ByVal tmpColumnName As String) As Boolean
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim tmpDBReportConfigGcf As DBReportConfigClassUtil.DBReportConfigGcf
        Dim intI, intIndex, intL As Integer

        DeleteChartReportDataSeries = False
        ' Series are found by DataColumnName alone, so the first series with that name, ignoring
        ' case, is the one removed.
        intIndex = FindChartReportColumnIndex(tmpGroupIndex, tmpReportIndex, tmpColumnName)

        If intIndex <> -1 Then
            With DBReportRuntimeGlobal.gDBReportConfig.aGroup(tmpGroupIndex)
                With .aDBReport(tmpReportIndex)
                    tmpDBReportConfigGcf = .DBReportConfigGcf
                    intL = tmpDBReportConfigGcf.aDataSeriesDef.Length

                    ' Same shifting as for text columns, with the regression entries beside the
                    ' series. Deleting the only series leaves zero-length arrays.
                    If intIndex = intL - 1 Then
                        ReDim Preserve tmpDBReportConfigGcf.aDataSeriesDef(intIndex - 1)
                    Else
                        For intI = intIndex + 1 To intL - 1
                            tmpDBReportConfigGcf.aDataSeriesDef(intI - 1) = tmpDBReportConfigGcf.aDataSeriesDef(intI)
                            tmpDBReportConfigGcf.RegressionDef.aColumnRegressDef(intI - 1) = tmpDBReportConfigGcf.RegressionDef.aColumnRegressDef(intI)
                        Next
                        ReDim Preserve tmpDBReportConfigGcf.aDataSeriesDef(intL - 2)
                    End If
                    ReDim Preserve tmpDBReportConfigGcf.RegressionDef.aColumnRegressDef(intL - 2)

                End With
            End With
            DeleteChartReportDataSeries = True
        End If

    End Function

    ''' <summary>
    ''' Moves the first selected ListView item to the front, back one, forward one or to the end, as
    ''' named by MoveFirst, MovePrevious, MoveNext or MoveLast.
    ''' </summary>
    Public Sub MoveListViewLocation(ByRef tmpListView As ListView, ByVal tmpMoveAction As String)
        Dim lstItemTotal As ListViewItem = New ListViewItem
        Dim tmItem As ListViewItem
        Dim intIndex As Integer

        With tmpListView
            If .SelectedItems Is Nothing Then Exit Sub
            If .SelectedItems.Count = 0 Then Exit Sub

            ' Only the first selected item moves, even when several are selected.
            tmItem = .SelectedItems(0)
            intIndex = tmItem.Index

            Select Case tmpMoveAction
                Case "MoveFirst"
                    ' An item already at the edge does not move, and the selection is left as it
                    ' was.
                    If intIndex = 0 Then Exit Sub

                    ' The item is cloned, the original removed and the clone reinserted. For
                    ' example, with five items and index 2 selected, MoveNext puts the clone at
                    ' index 3.
                    lstItemTotal = CType(tmItem.Clone(), ListViewItem)
                    .Items.RemoveAt(intIndex)
                    .Items.Insert(0, lstItemTotal)
                Case "MovePrevious"
                    If intIndex = 0 Then Exit Sub

                    lstItemTotal = CType(tmItem.Clone(), ListViewItem)
                    .Items.RemoveAt(intIndex)
                    .Items.Insert(intIndex - 1, lstItemTotal)
                Case "MoveNext"
                    If intIndex = .Items.Count - 1 Then Exit Sub

                    lstItemTotal = CType(tmItem.Clone(), ListViewItem)
                    .Items.RemoveAt(intIndex)
                    .Items.Insert(intIndex + 1, lstItemTotal)
                Case "MoveLast"
                    If intIndex = .Items.Count - 1 Then Exit Sub

                    lstItemTotal = CType(tmItem.Clone(), ListViewItem)
                    .Items.RemoveAt(intIndex)
                    .Items.Add(lstItemTotal)
            End Select

        End With

        ' The reinserted clone, not the removed original, is focused and selected, so the moved
        ' row stays highlighted.
        tmpListView.Focus()

        lstItemTotal.Focused = True
        lstItemTotal.Selected = True

    End Sub

    Public Function mkConnectionString( _
                                        ByVal tmpDBType As String, _
                                        ByVal tmpFilePath As String, _
                                        ByVal tmpDBName As String, _
                                        ByVal tmpUserID As String, _
                                        ByVal tmpPassword As String) As String
        Dim intI As Integer
        Dim strCs As String
        Dim strProvider As String
        Dim strDriver As String
        Dim strInfo As String
        Dim flgNoOLEDB As Boolean


        Dim tmpDBReportSetting1 As New DBReportSettingUtil

        strCs = Space(0)
        strProvider = Space(0)
        strDriver = Space(0)
        strInfo = Space(0)
        ' Looks up the provider, driver, persist-security value and NoOLEDB flag for the type in
        ' gDataBaseInfo. The first exact match wins. Without a match, all four stay empty or
        ' False.
        For intI = 0 To UBound(DBReportRuntimeGlobal.gDataBaseInfo)
            If tmpDBType = DBReportRuntimeGlobal.gDataBaseInfo(intI).dbDBType Then
                strProvider = DBReportRuntimeGlobal.gDataBaseInfo(intI).dbProvider
                strDriver = DBReportRuntimeGlobal.gDataBaseInfo(intI).dbDriver
                strInfo = DBReportRuntimeGlobal.gDataBaseInfo(intI).dbPersistSecurityInfo
                flgNoOLEDB = DBReportRuntimeGlobal.gDataBaseInfo(intI).dbNoOLEDB
                Exit For
            End If

        Next intI

        With Me
            ' Only ACCESS, ACCESS2007, SQLSERVER and ORACLE, in exact case, are handled. Any other
            ' type, EXCEL included, returns an empty string.
            Select Case tmpDBType
                Case "ACCESS", "ACCESS2007"
                    '''''Access資料庫存取方法部分
                    strCs = "Provider=" & strProvider & ";"
                    strCs = strCs & "Persist Security Info=" & strInfo & ";"
                    strCs = strCs & "User ID=" & tmpUserID & ";"
                    ' Driver is added only when the table entry names one.
                    If Len(strDriver) > 0 Then
                        strCs = strCs & "Driver=" & strDriver & ";"
                    End If
                    ' A driver whose name contains EXCEL, in any case, also gets DBQ with the
                    ' resolved path and ReadOnly=0.
                    If InStr(1, UCase(strDriver), "EXCEL") > 0 Then
                        strCs = strCs & "DBQ=" & tmpDBReportSetting1.GetRealFilePath(tmpFilePath) & ";"
                        strCs = strCs & "ReadOnly=0; "
                    End If
                    ' The file path is resolved through GetRealFilePath before it becomes the Data
                    ' Source.
                    strCs = strCs & "Data Source=" & tmpDBReportSetting1.GetRealFilePath(tmpFilePath) & ";"
                    ' The password, wrapped in double quotes, goes under Password when the entry
                    ' is marked NoOLEDB, and under Jet OLEDB:Database Password otherwise.
                    If flgNoOLEDB Then
                        strCs = strCs & " Password=""" & tmpPassword & """;"
                    Else
                        strCs = strCs & "Jet OLEDB:Database Password=""" & tmpPassword & """;"
                    End If
                Case "SQLSERVER"
                    '''''SQL Server資料庫存取方法部分
                    strCs = "Provider=" & strProvider & ";"
                    strCs = strCs & "UID=" & tmpUserID & ";"
                    ' Database is added only when a name is given. The server comes from
                    ' tmpFilePath, resolved through GetRealFilePath.
                    If Len(tmpDBName) > 0 Then
                        strCs = strCs & "Database=" & tmpDBName & ";"
                    End If
                    strCs = strCs & "Server=" & tmpDBReportSetting1.GetRealFilePath(tmpFilePath) & ";"
                    strCs = strCs & " PWD=" & tmpPassword & ";"
                Case "ORACLE"
                    '''''Oracle資料庫存取方法部分
                    strCs = "Provider=" & strProvider & ";Data Source=" & tmpFilePath & ";Persist Security Info=False;"
                    ' Oracle uses tmpFilePath unresolved as its Data Source, and adds the user and
                    ' password only when they are non-empty.
                    If Len(tmpUserID) > 0 Then
                        strCs = strCs & "User ID=" & tmpUserID & ";"
                    End If
                    If Len(tmpPassword) > 0 Then
                        strCs = strCs & "Password=" & tmpPassword & ";"
                    End If
            End Select
        End With

        mkConnectionString = strCs

    End Function

    ''' <summary>
    ''' Rewrites the tag of tmpNode and, recursively, of every descendant. Every tag below a group
    ''' carries the group name, so renaming a group updates its whole subtree.
    ''' </summary>
    Public Sub RenameNodeTag(ByVal tmpNode As TreeNode, _
                             ByVal tmpTypeString As String, _
                             ByVal tmpOldString As String, _
                             ByVal tmpNewString As String)

        Dim intI As Integer
        Dim strNewNodeTag, strTmp As String
        Dim tmpChildNode As TreeNode

        strNewNodeTag = Space(0)
        ' A Nothing node ends that branch of the recursion.
        If tmpNode Is Nothing Then Exit Sub

        tmpNode.Tag = RenameNodeTagString(CStr(tmpNode.Tag), tmpTypeString, tmpOldString, tmpNewString)

        For Each tmpChildNode In tmpNode.Nodes
            Call RenameNodeTag(tmpChildNode, tmpTypeString, tmpOldString, tmpNewString)
        Next

    End Sub

    Public Function RenameNodeTagString(ByVal tmpNodeTag As String, _
                                         ByVal tmpTypeString As String, _
                                         ByVal tmpOldName As String, _
                                         ByVal tmpNewName As String) As String

        Dim intI, intJ As Integer
        Dim atmpNode() As Object
        Dim strTmp As String
        Dim strNewNodeTag As String

        ' Seven slots, 0 to 6. ParseNodeTag fills from slot 1, and the longest tags built in this
        ' class, such as QUERYSETTINGS:G:R:ALL:CHART:XYChart or COLUMN:G:R:TEXT:F:0, have six
        ' segments, which fill slots 1 to 6 exactly.
        ReDim atmpNode(6)
        strNewNodeTag = Space(0)

        ' An empty tag returns an empty string without parsing.
        If tmpNodeTag.Length = 0 Then Return Space(0)

        intJ = ParseNodeTag(tmpNodeTag, atmpNode, ":")

        ' Every tag made by mktvGroup and mktvReportsByGroupName holds the group name in slot 2
        ' and the report name in slot 3. When that slot does not hold the old name, the slot is
        ' kept as it was (with a break only when a debugger is attached). Any other type string
        ' only rebuilds the tag.
        Select Case tmpTypeString
            ' The slot is compared with the old name exactly, case included.
            Case "GROUP"
                If atmpNode(2) = tmpOldName Then
                    atmpNode(2) = tmpNewName
                Else
                    If Debugger.IsAttached Then Debugger.Break()
                End If
            Case "REPORT"
                If atmpNode(3) = tmpOldName Then
                    atmpNode(3) = tmpNewName
                Else
                    If Debugger.IsAttached Then Debugger.Break()
                End If
            Case Else
        End Select

        strNewNodeTag = Space(0)

        ' The rebuild joins every non-empty slot with colons, skipping slot 0 and any empty
        ' segment. For example, renaming group G1 to G2 turns QUERYSETTINGS:G1:R1:ALL:TEXT into
        ' QUERYSETTINGS:G2:R1:ALL:TEXT.
        For intI = LBound(atmpNode) To UBound(atmpNode)
            If Not atmpNode(intI) Is Nothing Then
                If atmpNode(intI).ToString.Length > 0 Then
                    If strNewNodeTag.Length = 0 Then
                        strNewNodeTag = strNewNodeTag & atmpNode(intI).ToString
                    Else
                        strNewNodeTag = strNewNodeTag & ":" & atmpNode(intI).ToString
                    End If
                End If
            End If
        Next

        RenameNodeTagString = strNewNodeTag

    End Function


End Class
