' Drives the main runtime window's query area: it lays out and fills the tool strips from the
' current report's settings, turns what the user entered into a row filter, and runs the report.
' mkToolStripQuery rebuilds the strips for gDBReportInfo.CurReportIndex, and strips are stacked 32
' pixels apart using mLastToolStripPoint as the running reference. A query goes through
' mkToolStripQueryRowFilterStr, which saves the strip inputs and prepares the filter. QueryReport
' then loads, sorts and post-processes the data and hands it to the data and chart windows.
' Registry helpers remember the last opened database file per project, gWksName, group and report.
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every layout pass of the form, so the strip widths and text-box minimums below are
    ''' reapplied after each resize.
    ''' </summary>
    Private Sub frmRuntimeMain_Layout(sender As System.Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' After End, Mono's finalizers dispose the tool-strip boxes once the display is closed: the layout that starts is left alone.
        If Environment.HasShutdownStarted Then Exit Sub

        ' The seven query and report strips follow the form's current width rather than keeping a
        ' fixed size.
        ToolStripQueryDateTimeA.Width = Me.Width
        ToolStripQueryDateTimeB.Width = Me.Width
        ToolStripQueryFieldData1.Width = Me.Width
        ToolStripQueryFieldData2.Width = Me.Width
        ToolStripQueryFieldData3.Width = Me.Width
        ToolStripQueryText.Width = Me.Width
        ToolStripQueryReport.Width = Me.Width
        ' Mono lays a tool-strip text box out at the width of its text; the box's own minimum keeps its set width.
        For Each tmpTextBox As ToolStripTextBox In New ToolStripTextBox() {txtDBFilePath, txtSQLServerName, txtSQLServerDatabaseName, txtSQLServerUserID, txtSQLServerPassword, txtOracleServiceName, txtOracleUserName, txtOraclePassword, ToolStriptxtQueryText1, ToolStriptxtQueryText2, ToolStriptxtQueryText3}
            tmpTextBox.TextBox.MinimumSize = tmpTextBox.Size
        Next

    End Sub

    ''' <summary>
    ''' Moves the form to the top-left corner and sizes it to the primary screen's full Bounds,
    ''' which include the taskbar area, unlike WorkingArea; each property is written only when it
    ''' differs from the target.
    ''' </summary>
    Public Sub SetFormPosition()
        'Set Form's position
        Dim WinRationWidth As Integer, WinRationHeight As Integer
        Dim DR As Drawing.Rectangle
        Dim ScreenWidth As Integer, ScreenHeight As Integer

        DR = Screen.PrimaryScreen.Bounds

        ScreenWidth = DR.Width
        ScreenHeight = DR.Height

        WinRationWidth = ScreenWidth
        WinRationHeight = ScreenHeight

        If Me.Left <> 0 Then Me.Left = 0
        If Me.Top <> 0 Then Me.Top = 0

        If Me.Width <> WinRationWidth Then Me.Width = WinRationWidth
        If Me.Height <> WinRationHeight Then Me.Height = WinRationHeight

    End Sub
    ''' <summary>
    ''' Refresh reloads the database info, then saves the strip inputs with bCheckError False, so a
    ''' bad date entry stops the query but a failed text query does not.
    ''' </summary>
    Private Sub mnuViewRefresh_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewRefresh.Click

        Dim bResult As Boolean

        RefreshDatabaseInfo()

        bResult = Me.mkToolStripQueryRowFilterStr(False)

        If bResult = False Then
            '因為有可能變更了模式，所以這邊要立即更新 =-=
            '要先執行 mkToolStripQueryRowFilterStr 要再執行QueryReport

            Exit Sub
        End If

        RefreshFormObj()

    End Sub
    ''' <summary>
    ''' Guards the query. CurReportIndex must lie within aReport's bounds; for example, with reports
    ''' 0 to 4, an index of 5 shows the critical message and no query runs.
    ''' </summary>
    Private Sub RefreshFormObj()
        Dim tmpReportInfo As DBReportInfoUtil.DBReportInfo

        tmpReportInfo = gDBReportInfo

        If tmpReportInfo.CurReportIndex < tmpReportInfo.aReport.GetLowerBound(0) Or tmpReportInfo.CurReportIndex > tmpReportInfo.aReport.GetUpperBound(0) Then
            MsgBox("A bad report index[" & tmpReportInfo.CurReportIndex & "]", MsgBoxStyle.Critical, Application.ProductName)
            Exit Sub
        End If

        tmpReportInfo = Nothing


        QueryReport()

    End Sub

    ''' <summary>
    ''' Fills the group combo box from gDBReportConfig.aGroup and sizes it to its longest entry. It
    ''' returns False, leaving the box empty, when there are no groups, and True once the list is
    ''' built.
    ''' </summary>
    Private Function mkcbxGroupName() As Boolean
        mkcbxGroupName = False

        Dim i As Integer
        Dim tmpfrmComboBox As ToolStripComboBox
        Dim tmpStringLenW As Long
        Dim GroupName As String, GroupDsc As String
        Dim tmpDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim tmpSizeF As System.Drawing.SizeF

        tmpfrmComboBox = Me.cmbSelectGroup

        With tmpfrmComboBox
            .Text = Space(0)
            .Items.Clear()
            ' tmpStringLenW is still 0 here, so the box collapses until the loop measures the
            ' entries; unlike the report box, it can therefore shrink.
            .Width = CInt(tmpStringLenW)
        End With

        If gDBReportConfig.aGroup Is Nothing Then
            Exit Function
        End If

        If gDBReportConfig.aGroup.Length = 0 Then
            Exit Function
        End If

        For Each tmpDBReportGroup In gDBReportConfig.aGroup
            GroupName = tmpDBReportGroup.GroupName
            GroupDsc = Trim(tmpDBReportGroup.GroupDsc)

            ' Groups with an empty name get no item, so when such groups exist a combo index can
            ' differ from the group's array index.
            If Len(GroupName) > 0 Then
                If Len(GroupDsc) > 0 Then
                    GroupName = GroupName & "-" & GroupDsc
                End If

                ' Entries read "Name-Description"; the description is trimmed and left out when
                ' blank, and mGraphics measures the text in the form font.
                tmpSizeF = mGraphics.MeasureString(GroupName, Me.Font)

                tmpfrmComboBox.Items.Add(GroupName)
                ' The width is the widest measured text plus 50 pixels; for example, a text 180.4
                ' wide gives 230.4, which CLng stores as 230.
                If tmpSizeF.Width + 50.0! > tmpStringLenW Then
                    tmpStringLenW = CLng(tmpSizeF.Width + 50.0!)
                End If
            End If
        Next tmpDBReportGroup

        tmpfrmComboBox.Width = CInt(tmpStringLenW)
        ' The first listed group is selected whenever at least one item was added.
        If tmpfrmComboBox.Items.Count > 0 Then Me.cmbSelectGroup.SelectedIndex = 0

        tmpfrmComboBox = Nothing

        mkcbxGroupName = True

    End Function

    ''' <summary>
    ''' Fills the report combo box with one entry per report in aReport, in array order, so each
    ''' item index equals its report index; that is what lets SelectedIndex be set straight from
    ''' CurReportIndex at the end.
    ''' </summary>
    Private Sub mkcbxReportName()
        Dim i As Integer
        Dim ReportName As String, ReportDsc As String

        ReportName = Space(0)
        ReportDsc = Space(0)

        Dim tmpfrmComboBox As ToolStripComboBox
        Dim tmpStringLenW As Long
        Dim tmpSizeF As System.Drawing.SizeF

        tmpfrmComboBox = Me.cmbSelectReport

        With tmpfrmComboBox
            .Text = Space(0)
            .Items.Clear()
        End With

        ' Starting from the current width means this box only grows to fit longer names and is
        ' never narrowed here.
        tmpStringLenW = tmpfrmComboBox.Width
        For i = 0 To gDBReportInfo.aReport.GetUpperBound(0)
            ReportName = gDBReportInfo.aReport(i).Name
            ReportDsc = gDBReportInfo.aReport(i).Dsc

            ' Unlike the group list, the name is added even when it is empty, and the description
            ' is not trimmed.
            If Len(ReportDsc) > 0 Then
                ReportName = ReportName & "-" & ReportDsc
            End If

            tmpSizeF = mGraphics.MeasureString(ReportName, Me.Font)

            tmpfrmComboBox.Items.Add(ReportName)
            If tmpSizeF.Width + 50.0! > tmpStringLenW Then
                tmpStringLenW = CLng(tmpSizeF.Width + 50.0!)
            End If
        Next i

        tmpfrmComboBox.Width = CInt(tmpStringLenW)
        Me.cmbSelectReport.SelectedIndex = gDBReportInfo.CurReportIndex

        tmpfrmComboBox = Nothing

    End Sub
    ''' <summary>
    ''' Rebuilds the query strips for the current report. It hides everything, checks the report's
    ''' settings, shows the database connection strip the report asks for, then builds the query
    ''' strips its DataQueryMode needs; tmpIsInitialValue is passed on to the date-time builders.
    ''' </summary>
    Private Sub mkToolStripQuery(tmpIsInitialValue As Boolean, Optional tmpIsReportSettingError As Boolean = False, _
                                 Optional tmpMessageString As String = "")
        Dim i As Integer
        Dim tmpReportSettingUtil As New DBReportSettingUtil
        Dim tmpToolStrip As ToolStrip
        Dim tmpLoc As Point

        tmpLoc = New Point
        ' tmpToolStrip starts as a new strip that is not on the form and is replaced by whichever
        ' database strip is chosen below.
        tmpToolStrip = New ToolStrip
        tmpLoc = New Point

        '要把上面全部關閉 =_="""
        ToolStripQueryDateTimeA.Visible = False
        ToolStripQueryDateTimeB.Visible = False
        ToolStripQueryFieldData1.Visible = False
        ToolStripQueryFieldData2.Visible = False
        ToolStripQueryFieldData3.Visible = False
        ToolStripQueryText.Visible = False

        With ToolStripQueryText
            ' The loop starts at 1, so the first item of ToolStripQueryText stays visible while
            ' every later item is hidden.
            For i = 1 To .Items.Count - 1
                .Items.Item(i).Visible = False
            Next i
        End With

        ' Layout is fixed: the group strip sits at y 24 and the report strip at y 56.
        ' mLastToolStripPoint records the lowest placed strip, and each later strip goes 32 below
        ' it, e.g. a database strip at 88 and then a field-data strip at 120. Resetting it here
        ' keeps repeated rebuilds from drifting downward.
        tmpLoc = New Point(0, 24)
        ToolStripGroup.Location = tmpLoc
        tmpLoc = New Point(0 + 0, ToolStripGroup.Location.Y + 32)
        ToolStripQueryReport.Location = tmpLoc
        mLastToolStripPoint = tmpLoc
        ToolStripAccess.Visible = False
        ToolStripSQLServer.Visible = False
        ToolStripOracle.Visible = False
        ToolStripMessage.Visible = False

        '要先檢查 IsReportSettingsError
        Dim bResult As Boolean

        bResult = tmpReportSettingUtil.IsReportSettingsError( _
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex), _
            False, tmpMessageString)


        ' A report whose settings fail the check gets only the message strip: the query button is
        ' disabled, ToolStripButton1 is hidden, and no query strips are built.
        If bResult = True Then
            ToolStripMessage.Visible = True
            lblToolStripMessage.Visible = True

            ' Visual Basic literals have no escapes, so "\n" is the two characters backslash and
            ' n; they become spaces so the message fits on one label line.
            tmpMessageString = Replace(tmpMessageString, "\n", " ")

            lblToolStripMessage.Text = tmpMessageString

            btnQueryReport.Enabled = False
            ToolStripButton1.Visible = False

            Exit Sub
        Else
            ' Both controls are restored here because an earlier report with bad settings may have
            ' disabled them.
            btnQueryReport.Enabled = True
            ToolStripButton1.Visible = True
        End If

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            If .EnableOpenFileDialog = True Then
                '加入 Open DB File Name in Here
                Select Case UCase(.OpenFileDialogSkeletonDescription)
                    Case "MICROSOFT ACCESS", "ACCESS2007", "ACCESS", "MICROSOFT ACCESS 97-2003"
                        ToolStripAccess.Visible = True

                        txtDBFilePath.Text = .DataBaseInfo.dbFilePath

                        ' This runs after the configured path is written, so whatever the registry
                        ' helper puts into txtDBFilePath comes last.
                        SetLastOpenedDBFilePathFromRegistry()

                        tmpToolStrip = ToolStripAccess
                    Case "SQLSERVER"
                        ToolStripSQLServer.Visible = True

                        txtSQLServerName.Text = .DataBaseInfo.dbDataSource
                        txtSQLServerDatabaseName.Text = .DataBaseInfo.dbInitialCatalog
                        txtSQLServerUserID.Text = .DataBaseInfo.dbUserID
                        txtSQLServerPassword.Text = .DataBaseInfo.dbPassword

                        tmpToolStrip = ToolStripSQLServer
                    Case "ORACLE"
                        ToolStripOracle.Visible = True

                        txtOracleServiceName.Text = .DataBaseInfo.dbDataSource
                        txtOracleUserName.Text = .DataBaseInfo.dbUserID
                        txtOraclePassword.Text = .DataBaseInfo.dbPassword

                        tmpToolStrip = ToolStripOracle

                End Select

                ' The chosen database strip goes 32 pixels below the report strip and becomes the
                ' new reference for the query strips.
                tmpLoc = New Point(0, mLastToolStripPoint.Y + 32)
                tmpToolStrip.Location = tmpLoc
                mLastToolStripPoint = tmpLoc

            End If

            ' Combined modes call the builders in a fixed order: text first, then field data, then
            ' date time.
            Select Case .DataQuery.DataQueryMode
                Case eDataQueryMode.None
                    '表示沒有查詢功能, ToolStripAccess上面應該要有顯示檔案的部份
                Case eDataQueryMode.DateTimeQuery
                    Call mkToolStirpQueryDateTime(tmpIsInitialValue)
                Case eDataQueryMode.FieldDataQuery
                    Call mkToolStripQueryFieldData()
                Case eDataQueryMode.FieldDataDateTimeQuery
                    Call mkToolStripQueryFieldData()
                    Call mkToolStirpQueryDateTime(tmpIsInitialValue)
                Case eDataQueryMode.QueryText
                    Call mkToolStripQueryText()
                Case eDataQueryMode.QueryTextDateTimeQuery
                    Call mkToolStripQueryText()
                    Call mkToolStirpQueryDateTime(tmpIsInitialValue)

                Case eDataQueryMode.QueryTextFieldDataQuery
                    Call mkToolStripQueryText()
                    Call mkToolStripQueryFieldData()

                Case eDataQueryMode.QueryTextFieldDataDateTimeQuery
                    Call mkToolStripQueryText()
                    Call mkToolStripQueryFieldData()
                    Call mkToolStirpQueryDateTime(tmpIsInitialValue)

            End Select
        End With

        '清除所有 ComboBox 的選取 !="""""
        ClearComboBoxSelection()


    End Sub
    ''' <summary>
    ''' Sets SelectionLength to 0 on the report list, the twelve from/to date-time part boxes and
    ''' the six field-data and operator boxes, so no text stays highlighted in their edit areas. It
    ''' runs after each strip rebuild and before each query.
    ''' </summary>
    Public Sub ClearComboBoxSelection()
        'Report List
        Me.cmbSelectReport.SelectionLength = 0
        'Real-Time
        Me.cmbQueryDateTimeAFromYear.SelectionLength = 0
        Me.cmbQueryDateTimeAFromMonth.SelectionLength = 0
        Me.cmbQueryDateTimeAFromDay.SelectionLength = 0
        Me.cmbQueryDateTimeAFromHour.SelectionLength = 0
        Me.cmbQueryDateTimeAFromMinute.SelectionLength = 0
        Me.cmbQueryDateTimeAFromSec.SelectionLength = 0

        Me.cmbQueryDateTimeAToYear.SelectionLength = 0
        Me.cmbQueryDateTimeAToMonth.SelectionLength = 0
        Me.cmbQueryDateTimeAToDay.SelectionLength = 0
        Me.cmbQueryDateTimeAToHour.SelectionLength = 0
        Me.cmbQueryDateTimeAToMinute.SelectionLength = 0
        Me.cmbQueryDateTimeAToSec.SelectionLength = 0

        Me.ToolStripcmbQueryFieldData1.SelectionLength = 0
        Me.ToolStripcmbQueryFieldData2.SelectionLength = 0
        Me.ToolStripcmbQueryFieldData3.SelectionLength = 0

        Me.ToolStripcmbQueryFieldOp1.SelectionLength = 0
        Me.ToolStripcmbQueryFieldOp2.SelectionLength = 0
        Me.ToolStripcmbQueryFieldOp3.SelectionLength = 0

    End Sub
    ''' <summary>
    ''' Logs the database path only when the path box is visible and the path, resolved by
    ''' GetRealFilePath, names an existing file. The key
    ''' Runtime\gProjectName\gWksName\group\report\ReportData is built the same way as in
    ''' SetLastOpenedDBFilePathFromRegistry, so both must change together.
    ''' </summary>
    Public Sub LogLastOpenedDBFilePath2Registry()
        Dim tmpDBFilePath As String

        Dim tmpDBReportSettingUtil As New DBReportSettingUtil
        Dim tmpRealFilePath As String


        If txtDBFilePath.Visible = True Then
            tmpDBFilePath = Trim(txtDBFilePath.Text)

            tmpRealFilePath = tmpDBReportSettingUtil.GetRealFilePath(tmpDBFilePath)

            If System.IO.File.Exists(tmpRealFilePath) = True Then

                Dim tmpRegPath As String
                tmpRegPath = "Runtime\" & gProjectName & "\" & gWksName & "\" & _
                    gCurDBReportGroup.GroupName & "\" & _
                    gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).Name & "\" & _
                    "ReportData"

                ' The text box is passed rather than tmpRealFilePath; the existence check only
                ' decides whether the call happens.
                Call RegistryDNetUtil.LogTextBoxLastOpenedDBFilePathToRegistry(gRegKeyApp, tmpRegPath, txtDBFilePath)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Reads the remembered path into txtDBFilePath under the same key layout used when logging. It
    ''' uses gCurDBReportGroup and CurReportIndex as they stand, so the group and report must be
    ''' current before it is called.
    ''' </summary>
    Public Sub SetLastOpenedDBFilePathFromRegistry()
        Dim tmpRegPath As String
        If txtDBFilePath Is Nothing Then
            Exit Sub
        End If

        tmpRegPath = "Runtime\" & gProjectName & "\" & gWksName & "\" & _
            gCurDBReportGroup.GroupName & "\" & _
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).Name & "\" & _
            "ReportData"

        Call RegistryDNetUtil.SetTextBoxLastOpenedDBFilePathFromRegistry(gRegKeyApp, tmpRegPath, txtDBFilePath)
    End Sub

    ''' <summary>
    ''' Runs the current report. It checks the settings, builds the row filter from the strips,
    ''' loads and sorts the data, and passes it through aggregation, regression and blank
    ''' replacement. It then shows the result in the data window and, for chart reports, a new chart
    ''' window. Print, preview and export stay disabled unless the run ends with rows.
    ''' </summary>
    Private Sub QueryReport()
        Dim tmpReportInfo As New DBReportInfoUtil.DBReportInfoReport
        Dim tmpDBReportSettingUtil As New DBReportSettingUtil
        Dim tmpReportType As String
        '要從這裡把資料抓出來，然後存到 tmpReportInfo.ReportDataTable

        '要先檢查查詢是否已經重新設定，如果有重新設定，必須設定 Index From 或者是 Index To


        mnuFilePrintPreview.Enabled = False
        mnuFilePrint.Enabled = False
        btnPrinter.Enabled = False
        mnuFileExportCSV.Enabled = False
        mnuFileExportXML.Enabled = False

        Dim bError As Boolean
        Dim tmpMessageString As String = ""
        bError = tmpDBReportSettingUtil.IsReportSettingsError( _
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex), _
            True, tmpMessageString)

        ' A settings error exits before the cursor changes, leaving print and export disabled.
        If bError = True Then Exit Sub



        Dim tmpDateTime As System.DateTime

        tmpDateTime = Now

        Me.Cursor = Cursors.WaitCursor

        ClearComboBoxSelection()

        tmpReportInfo = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        ' Registry logging is switched on only when the group and report match the last run that
        ' reached the end of this method, so the first query of a report writes nothing.
        If (Me.mLastGroupName = gCurDBReportGroup.GroupName And Me.mLastReportName = tmpReportInfo.Name) Then
            mIsLogReportDataInfo2Registry = True
        Else
            mIsLogReportDataInfo2Registry = False
        End If

        With tmpReportInfo
            tmpReportType = UCase(tmpReportInfo.ReportType)

            '要先設定好 RowFilterStr, ReportStartDateTime, ReportEndDateTime
            If Me.mkToolStripQueryRowFilterStr(True) = False Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            '把 RowFilterStr 設定到 DataSource 的 RowFilterStr
            .DataSource.SelectWhereStr = .DataQuery.RowFilterStr


            ' A fresh empty table replaces the previous run's data before loading starts.
            .ReportDataTable = Nothing
            .ReportDataTable = New System.Data.DataTable

            Dim tmpDataTable2, tmpDataTable As System.Data.DataTable
            'Original Data Table of ReportDataTable
            Dim tmpDataGroupByTable As System.Data.DataTable

            Dim tmpDataTableCalcGroupBy As System.Data.DataTable
            Dim tmpLngDataTableCalcGroupBy As Long

            Dim tmpDataTableCalcRegress As System.Data.DataTable
            Dim tmpLngDataTableCalcRegress As Long

            Dim tmpDataTableReplaceBlankData As System.Data.DataTable
            Dim tmpLngDataTableReplaceBlankData As Long

            '
            'Prepare Data
            '要把資料先重新整理一次

            tmpDataTable2 = New DataTable
            tmpDataTable = New DataTable
            tmpDataGroupByTable = New DataTable

            '
            '抓資料，然後存到 tmpReportInfo.ReportDataTable
            Dim bResult As Boolean
            ' LoadData reads into tmpDataTable2 after SelectWhereStr was set from the row filter.
            ' On failure the cursor is reset and the menus stay disabled.
            bResult = tmpReportInfo.LoadData(tmpDataTable2, "", False)
            If bResult = False Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            '先排序後才進行統計 =-=
            '先依 tmpReporfInfo.DateTimeDef.KeyDateTimeFieldName 排序

            If .DateTimeDef.KeyDateTimeFieldName.Length > 0 Then
                ' Sorting through DefaultView and copying with ToTable puts the rows in key
                ' date-time order, which the first-row and last-row range below relies on; with no
                ' key field the load order is kept.
                tmpDataTable2.DefaultView.Sort = .DateTimeDef.KeyDateTimeFieldName
                tmpDataTable2 = tmpDataTable2.DefaultView.ToTable
            End If

            tmpDataTable = tmpDataTable2


            'Aggregation
            Select Case tmpReportType
                Case "TEXT"
                    '在這裡，要先檢查要處理的欄位是否存在？主要目的是為了要支援可以使用不同的 DataSquare 先進行查詢，查出來之後在進行一起統整

                    '檢查固定欄位的統計 >>>
                    .TextReportDef.AggregationDef.DateTimeFieldName = .DateTimeDef.KeyDateTimeFieldName

                    ' Without a date query, the aggregation range comes from the first and last
                    ' sorted rows, so rows from 08:00 to 17:00 give exactly that range, and an
                    ' empty table leaves the range unchanged. With a date query, the range is the
                    ' query's start and end.
                    If .DataQuery.QueryDateTimeType = eQueryDateTimeType.None Then
                        If tmpDataTable.Rows.Count > 0 Then
                            .TextReportDef.AggregationDef.ReportStartDateTime = CDate(tmpDataTable.Rows(0).Item(.DateTimeDef.KeyDateTimeFieldName))
                            .TextReportDef.AggregationDef.ReportEndDateTime = CDate(tmpDataTable.Rows(tmpDataTable.Rows.Count - 1).Item(.DateTimeDef.KeyDateTimeFieldName))
                        End If
                    Else
                        .TextReportDef.AggregationDef.ReportStartDateTime = .DataQuery.QueryDateTimeStart
                        .TextReportDef.AggregationDef.ReportEndDateTime = .DataQuery.QueryDateTimeEnd
                    End If

                    ' Each stage (aggregation, regression, blank replacement) replaces
                    ' tmpDataTable only when it returns True, so a stage that fails passes its
                    ' input on unchanged.
                    bResult = .DoReportAggregate(tmpDataTable, tmpDataGroupByTable, .TextReportDef.aColumnDef, _
                                                 .TextReportDef.AggregationDef, tmpLngDataTableCalcGroupBy)

                    If bResult = True Then
                        tmpDataTable = tmpDataGroupByTable
                    End If

                    tmpDataTableCalcRegress = New DataTable
                    bResult = .DoReportRegress(tmpDataTable, tmpDataTableCalcRegress, _
                                               .TextReportDef.RegressDef, tmpLngDataTableCalcRegress)

                    If bResult = True Then
                        tmpDataTable = tmpDataTableCalcRegress
                    End If

                    '取代空白資料
                    tmpDataTableReplaceBlankData = New DataTable
                    bResult = .DoReportReplaceBlank(tmpDataTable, tmpDataTableReplaceBlankData, _
                                              .TextReportDef.ReplaceBlankDef, tmpLngDataTableReplaceBlankData)

                    If bResult = True Then
                        tmpDataTable = tmpDataTableReplaceBlankData
                    End If

                Case "CHART"
                    ' This comparison is case-sensitive, and only "DateTimeChart" runs the stages;
                    ' other chart types, and report types other than TEXT and CHART, keep the
                    ' sorted raw table.
                    If .ChartReportDef.ChartType = "DateTimeChart" Then
                        '檢查固定欄位的統計 >>>
                        .ChartReportDef.AggregationDef.DateTimeFieldName = .DateTimeDef.KeyDateTimeFieldName

                        If .DataQuery.QueryDateTimeType = eQueryDateTimeType.None Then
                            If tmpDataTable.Rows.Count > 0 Then
                                .ChartReportDef.AggregationDef.ReportStartDateTime = CDate(tmpDataTable.Rows(0).Item(.DateTimeDef.KeyDateTimeFieldName))
                                .ChartReportDef.AggregationDef.ReportEndDateTime = CDate(tmpDataTable.Rows(tmpDataTable.Rows.Count - 1).Item(.DateTimeDef.KeyDateTimeFieldName))
                            End If
                        Else
                            .ChartReportDef.AggregationDef.ReportStartDateTime = .DataQuery.QueryDateTimeStart
                            .ChartReportDef.AggregationDef.ReportEndDateTime = .DataQuery.QueryDateTimeEnd
                        End If

                        ' The chart overloads also take the date-time axis, and the series
                        ' definitions take the place of the text column definitions.
                        bResult = .DoReportAggregate(tmpDataTable, tmpDataGroupByTable, .ChartReportDef.AxisDateTime, _
                                                     .ChartReportDef.aDataSeriesDef, .ChartReportDef.AggregationDef, tmpLngDataTableCalcGroupBy)

                        If bResult = True Then
                            tmpDataTable = tmpDataGroupByTable
                        End If

                        tmpDataTableCalcRegress = New DataTable
                        bResult = .DoReportRegress(tmpDataTable, tmpDataTableCalcRegress, .ChartReportDef.AxisDateTime, _
                                                   .ChartReportDef.RegressDef, tmpLngDataTableCalcRegress)

                        If bResult = True Then
                            tmpDataTable = tmpDataTableCalcRegress
                        End If

                        '取代空白資料
                        tmpDataTableReplaceBlankData = New DataTable
                        bResult = .DoReportReplaceBlank(tmpDataTable, tmpDataTableReplaceBlankData, _
                                                  .ChartReportDef.ReplaceBlankDef, tmpLngDataTableReplaceBlankData)

                        If bResult = True Then
                            tmpDataTable = tmpDataTableReplaceBlankData
                        End If

                    End If

            End Select

            ' The final table becomes the report's data, which the row count and menu checks below
            ' read.
            .ReportDataTable = tmpDataTable


            With Me.mfrmReportData
                ' Logging runs before LoadFormObj reloads the data window.
                If mIsLogReportDataInfo2Registry = True Then
                    '如果要把 DBFilePath 寫入 Registry
                    Call Me.LogLastOpenedDBFilePath2Registry()

                    '如果要把 DataGridColumnWidth 寫入 Registry
                    Call .LogDataGridColumnWidth2Registry()
                End If

                .LoadFormObj(Me, gDBReportInfo.CurReportIndex)

                .Show()
            End With

            ' Chart runs build the chart view, prepare the chart against ReportDataTable with Now
            ' for both times, and expand its macros before the new window loads.
            If UCase(tmpReportInfo.ReportType) = "CHART" Then
                tmpReportInfo.mkCurChartDataView()
                tmpReportInfo.ChartReportDef.Prepare(tmpReportInfo, tmpReportInfo.ReportDataTable, Now, Now)

                tmpReportInfo.ChartReportDef.ExpandMacro(tmpReportInfo)

                ' Any previous chart window is disposed, and a new one is built for every chart
                ' run.
                If IsNothing(Me.mfrmChartReport) = False Then
                    Me.mfrmChartReport.Dispose()
                    Me.mfrmChartReport = Nothing
                End If

                Me.mfrmChartReport = New frmChartReport

                With Me.mfrmChartReport
                    '如果是最後畫布 =-=
                    .LoadFormObj(Me)
                    .Show()
                End With
            Else
                '先暫時用 TextReportDef
                tmpReportInfo.TextReportDef.ExpandMacro(tmpReportInfo)

                ' For text reports, the existing chart window is marked as not loaded and hidden
                ' rather than disposed.
                Me.mfrmChartReport.mbLoadFormObjOK = False
                Me.mfrmChartReport.Hide()
                ' A chart window shown maximised leaves the data window restored.
                Me.mfrmReportData.WindowState = FormWindowState.Maximized
            End If

            If tmpReportInfo.ReportDataTable Is Nothing = False Then
                If tmpReportInfo.ReportDataTable.Rows.Count = 0 Then
                    ToolStripStatusLabel.Text = "Report Data: 0 records."
                Else
                    ToolStripStatusLabel.Text = "Report Data:" & tmpReportInfo.ReportDataTable.Rows.Count & " records."
                End If
            End If

        End With

        Me.Cursor = Cursors.Default

        ' Exiting here skips recording the last group and report, so the next run of this report
        ' will not log to the registry.
        If tmpReportInfo.ReportDataTable Is Nothing Then
            Exit Sub
        End If

        ' Preview needs only rows. Printing and export also need gVersionMode to differ from Demo,
        ' and XY charts never get CSV or XML export.
        If tmpReportInfo.ReportDataTable.Rows.Count > 0 Then
            mnuFilePrintPreview.Enabled = True
            If gVersionMode <> eVersionMode.Demo Then
                mnuFilePrint.Enabled = True
                btnPrinter.Enabled = True
                mnuFileExportCSV.Enabled = True
                mnuFileExportXML.Enabled = True

                '在這裡要處理 Chart Report 才有 XY Chart
                If UCase(tmpReportInfo.ReportType) = "CHART" Then
                    If UCase(tmpReportInfo.ChartReportDef.ChartType) = "XYCHART" Then
                        '如果是 XY Chart，CSV, XML 更新資料表輸出需要停用
                        mnuFileExportCSV.Enabled = False
                        mnuFileExportXML.Enabled = False
                    End If
                End If

            End If

        End If

        ' These values are recorded only after a full run, and the flag is cleared until the next
        ' run decides again.
        mLastGroupName = gCurDBReportGroup.GroupName
        mLastReportName = tmpReportInfo.Name
        mIsLogReportDataInfo2Registry = False

    End Sub

    ''' <summary>
    ''' Saves what the user entered in the visible strips into the current report, then calls its
    ''' PrepareRowFilterStr. It returns False when a date strip rejects its input or, with
    ''' bCheckError True, when a visible and enabled text query fails. The ByRef start and end dates
    ''' are handed to SaveToolStripQueryDateTimeA.
    ''' </summary>
    Public Function mkToolStripQueryRowFilterStr(Optional ByVal bCheckError As Boolean = False, _
                                                 Optional ByRef tmpReportStartDate As DateTime = Nothing, _
                                                 Optional ByRef tmpReportEndDate As DateTime = Nothing _
                                                 ) As Boolean
        mkToolStripQueryRowFilterStr = False

        Dim bResult As Boolean

        Dim bIsQueryText As Boolean

        '第一段檢查，資料 DateTime
        bResult = True

        ' bResult starts True, so a hidden date strip counts as passing.
        If Me.ToolStripQueryDateTimeA.Visible = True Then
            bResult = Me.SaveToolStripQueryDateTimeA(tmpReportStartDate, tmpReportEndDate)
        End If

        If bResult = False Then
            Exit Function
        End If

        '第二段檢查，報表 DateTime
        If Me.ToolStripQueryDateTimeB.Visible = True Then
            bResult = Me.SaveToolStripQueryDateTimeB()
        End If

        If bResult = False Then
            Exit Function
        End If

        ' Field data is saved every time, and its result is not checked.
        Me.SaveToolStripQueryFieldData()

        Dim tmpString As String
        tmpString = CStr(Me.chkEnableQueryText.Tag)

        ' The text query counts as enabled only when chkEnableQueryText.Tag is exactly "YES". The
        ' text is saved either way, and its failure matters only when the strip is visible, the
        ' query is enabled and bCheckError is True.
        If tmpString = "YES" Then
            bIsQueryText = True
        Else
            bIsQueryText = False
        End If


        '檢查文字型態
        bResult = Me.SaveToolStripQueryText()

        If Me.ToolStripQueryText.Visible = True And bIsQueryText = True Then
            If bCheckError = True Then
                If bResult = False Then Exit Function
            End If

        End If

        ' Every False return above skips this call, so the filter is prepared only after all
        ' checks pass.
        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            '設定以下的三個參數
            .PrepareRowFilterStr()
        End With

        mkToolStripQueryRowFilterStr = True

    End Function

    'This is merely a function which calls other functions
    Private Sub mkToolStirpQueryDateTime(tmpIsInitialValue As Boolean)
        ' Chooses one date-time builder by QueryDateTimeType: by date time, by interval or by
        ' period. None builds nothing, and an unknown value shows a critical message with that
        ' value.
        Dim tmpReportInfo As DBReportInfoUtil.DBReportInfoReport

        tmpReportInfo = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        With tmpReportInfo
            Select Case .DataQuery.QueryDateTimeType
                Case eQueryDateTimeType.None
                    '工具列上，會有一個按鈕，用來顯示DateTime查詢，如果為 eQueryDateTimeType.None，主介面讓使用者選擇要不要開啟
                Case eQueryDateTimeType.KeyByDateTime
                    Call mkToolStripQueryDataTimeA(tmpIsInitialValue, Nothing, Nothing)
                Case eQueryDateTimeType.KeyByInterval
                    Call mkToolStripQueryDataTimeB(tmpIsInitialValue, Nothing)
                Case eQueryDateTimeType.KeyByPeriod
                    Call mkToolStripQueryDataTimeC(tmpIsInitialValue)
                Case Else
                    MsgBox("Undefined QueryDateTimeType [" & .DataQuery.QueryDateTimeType, MsgBoxStyle.Critical, Application.ProductName)
            End Select

        End With

        tmpReportInfo = Nothing

    End Sub
    ''' <summary>
    ''' Fills one strip per field query definition; for example, aQueryFieldDataDef(0) fills
    ''' ToolStripQueryFieldData1 as number 1, and aQueryFieldDataDef(1) fills strip 2. tmpIndexStart
    ''' is the zero-based array index, one behind the one-based tmpIndexInt.
    ''' </summary>
    Public Sub mkToolStripQueryFieldData()
        '建立查詢值與欄位值
        Dim tmpReportInfo As DBReportInfoUtil.DBReportInfoReport
        Dim tmpToolStrip As New ToolStrip

        Dim tmpIndexStart, tmpIndexInt As Integer
        tmpIndexStart = 0

        Dim tmpLoc As System.Drawing.Point


        tmpReportInfo = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        ' With no definitions, no strip is filled and mLastToolStripPoint stays where it was.
        If IsNothing(tmpReportInfo.DataQuery.aQueryFieldDataDef) = False Then
            For tmpIndexInt = 1 To tmpReportInfo.DataQuery.aQueryFieldDataDef.Length
                Select Case tmpIndexInt
                    Case 1
                        tmpToolStrip = Me.ToolStripQueryFieldData1
                    Case 2
                        tmpToolStrip = Me.ToolStripQueryFieldData2
                    Case 3
                        tmpToolStrip = Me.ToolStripQueryFieldData3
                End Select

                tmpReportInfo.DataQuery.aQueryFieldDataDef(tmpIndexStart).mkToolStripQueryFieldDataButtons(tmpToolStrip, tmpIndexInt, Me.ImageList1)

                ' Each filled strip is placed 32 pixels below the lowest strip so far, extending
                ' the stack begun in mkToolStripQuery.
                tmpLoc = New Point(0, mLastToolStripPoint.Y + 32)
                tmpToolStrip.Location = tmpLoc
                mLastToolStripPoint = tmpLoc

                tmpIndexStart = tmpIndexStart + 1
            Next

        End If

        tmpReportInfo = Nothing

    End Sub


End Class
