' Serves as the event side of the runtime report viewer form: menu commands for exit, export,
' print, chart and data windows and help, group selection, database path and connection editing,
' the date-time quick-query buttons and the query-toolbar toggle. Every handler reads and writes
' the shared gDBReportInfo.aReport entry chosen by CurReportIndex, and
' cmbSelectGroup_SelectedIndexChanged rebuilds that info and resets the index. The quick-query
' buttons first call RefreshDatabaseInfo, which copies the visible connection toolbar into the
' current report's settings and swaps in a fresh connection object when the connection string
' changed. ClickQueryDateTimeB then opens that connection, takes the earliest or latest key
' timestamp, truncates it to the report's period style, fills the toolbar and asks whether to run
' QueryReport.
Imports System.Data.OleDb

Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a one-period query from the first or last record, chosen by the tag text "First" or
    ''' "Last" in any letter case; with any other tag neither branch runs and KeyFieldDateTime keeps
    ''' its default DateTime value.
    ''' </summary>
    Sub ClickQueryDateTimeB(tmpTagString As String)
        Dim aOleDbConn As OleDbConnection
        Dim aOleDbDataTable As DataTable
        Dim aRawDataOleDbDataTable As DataTable
        Dim aDBReportQueryB As QueryUtil.clsQueryDateTimeDef
        Dim aDBReportConfig As DBReportConfigClassUtil
        Dim tmpSQL As String
        Dim tmpRawDataSQL As String
        Dim aDBReportSettingUtil As DBReportSettingUtil
        Dim aDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport
        Dim KeyFieldDateTime As DateTime
        Dim KeyDateTimeFieldName As String
        Dim bIsNoFieldNameDelimiter As Boolean
        Dim tmpValueString As String
        Dim tmpRange As MsgBoxResult
        Dim tmpMsg As String

        aDBReportConfig = New DBReportConfigClassUtil()
        aDBReportSettingUtil = New DBReportSettingUtil()
        aOleDbDataTable = Nothing
        aDBReportQueryB = Nothing

        '用户按下TAG=Modify/First/Last按钮时为再次检查,Preview为Modify时则检查
        If aDBReportSettingUtil.IsReportSettingsError(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex), True, "") = True Then    'True:显示错误信息
            Exit Sub
        End If

        ' The wait cursor is set only after the settings check, so the early exit above leaves the
        ' cursor unchanged; each later exit restores Cursors.Default itself.
        Cursor = Cursors.WaitCursor
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        ' A connection that is not open is replaced through CreateDataConn; RefreshDatabaseInfo
        ' puts a new, unopened OleDbConnection here whenever the connection string changes, which
        ' forces this rebuild.
        If aDBReportInfoReport.RawDataConn.State <> ConnectionState.Open Then
            aDBReportInfoReport.RawDataConn = aDBReportInfoReport.CreateDataConn()
        End If

        aOleDbConn = aDBReportInfoReport.RawDataConn
        KeyDateTimeFieldName = aDBReportInfoReport.DateTimeDef.KeyDateTimeFieldName
        bIsNoFieldNameDelimiter = aDBReportInfoReport.DataSource.IsNoFieldNameDelimiter

        ' The table part is bracketed unless IsNoTableNameDelimiter is set, and the key field is
        ' bracketed unless IsNoFieldNameDelimiter is set; with both flags False, SelectFromStr
        ' "Log" and key "Time" give "Select * From [Log] ORDER BY [Time]".
        If aDBReportInfoReport.DataSource.IsNoTableNameDelimiter = True Then
            tmpSQL = "Select * From " & aDBReportInfoReport.DataSource.SelectFromStr & " ORDER BY " &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "[") &
                     KeyDateTimeFieldName &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "]")
            ' The same statement sorted descending, so row 0 of its result holds the latest key
            ' timestamp while row 0 of tmpSQL's result holds the earliest.
            tmpRawDataSQL = "Select * From " & aDBReportInfoReport.DataSource.SelectFromStr & " ORDER BY " &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "[") &
                     KeyDateTimeFieldName &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "]") & " DESC"
        Else
            tmpSQL = "Select * From " & "[" & aDBReportInfoReport.DataSource.SelectFromStr & "]" & " ORDER BY " &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "[") &
                     KeyDateTimeFieldName &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "]")
            tmpRawDataSQL = "Select * From " & "[" & aDBReportInfoReport.DataSource.SelectFromStr & "]" & " ORDER BY " &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "[") &
                     KeyDateTimeFieldName &
                     IIf(bIsNoFieldNameDelimiter = True, Space(0), "]") & " DESC"
        End If

        ' Both tables are read in full on every call, whichever tag was clicked; only row 0 of one
        ' of them is used below.
        aOleDbDataTable = OleDBDNetUtil.OpenMDBOleDbDataTable(aOleDbConn, "TEXT", tmpSQL, Nothing, Nothing)
        aRawDataOleDbDataTable = OleDBDNetUtil.OpenMDBOleDbDataTable(aOleDbConn, "TEXT", tmpRawDataSQL, Nothing, Nothing)

        Select Case UCase(tmpTagString)
            Case "FIRST"
                ' A failed read (Nothing) or an empty table ends the call quietly with no prompt
                ' and no query.
                If aOleDbDataTable Is Nothing Then
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    If aOleDbDataTable.Rows.Count > 0 Then
                        ' CDate converts the key field of the earliest row into the date-time that
                        ' seeds the query definition.
                        KeyFieldDateTime = CDate(aOleDbDataTable.Rows(0)(KeyDateTimeFieldName))
                    Else
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            Case "LAST"
                If aRawDataOleDbDataTable Is Nothing Then
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    If aRawDataOleDbDataTable.Rows.Count > 0 Then
                        ' Row 0 of the descending table gives the latest key timestamp.
                        KeyFieldDateTime = CDate(aRawDataOleDbDataTable.Rows(0)(KeyDateTimeFieldName))
                    Else
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
        End Select

        '构造DBReportQueryDef
        aDBReportQueryB = aDBReportConfig.Date2QueryDateTimeDef(KeyFieldDateTime)

        '构造查询日期时间段的MsgBox显示信息
        tmpValueString = Space(0)
        ' tmpMsg holds the period style here, not message text; the text for the prompt is built
        ' in tmpValueString.
        tmpMsg = UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeSelectStyle)

        ' Each style zeroes every field below its own unit so the query starts at the beginning of
        ' that period; a key of month 8, day 17, 14:35:20 under MONTH becomes month 8, day 1,
        ' 00:00:00 and the prompt reads Year/8. Any other style changes no field and leaves the
        ' prompt value empty.
        Select Case tmpMsg
            Case "YEAR"
                With aDBReportQueryB
                    .Month.Value = 1
                    .Day.Value = 1
                    .Hour.Value = 0
                    .Miniute.Value = 0
                    .Second.Value = 0
                    tmpValueString = "The Year Report : " & .Year.Value
                End With
            Case "MONTH"
                With aDBReportQueryB
                    .Day.Value = 1
                    .Hour.Value = 0
                    .Miniute.Value = 0
                    .Second.Value = 0
                    tmpValueString = "The Month Report : " & .Year.Value & "/" & .Month.Value
                End With
            Case "DAY"
                With aDBReportQueryB
                    .Hour.Value = 0
                    .Miniute.Value = 0
                    .Second.Value = 0
                    tmpValueString = "The Day Report : " & .Year.Value & "/" & .Month.Value & "/" & .Day.Value
                End With
            Case "HOUR"
                With aDBReportQueryB
                    .Miniute.Value = 0
                    .Second.Value = 0
                    tmpValueString = "The Hour Report : " & .Year.Value & "/" & .Month.Value & "/" & .Day.Value & " " & .Hour.Value
                End With
        End Select

        '此时的"From"取值为"To"的对偶值,调整为原始QueryDateTimeTypeFirst
        mkToolStripQueryDataTimeB(False, aDBReportQueryB)

        ' The user's OK or Cancel answer is read back from tmpRange after the call; tmpValueString
        ' is passed for display in the localized "msgRunFromToDateQuery" message.
        MLDNetUtil.MLMsgBox(vbOKCancel Or vbQuestion, "msgRunFromToDateQuery", tmpRange, tmpValueString)
        If tmpRange = MsgBoxResult.Ok Then
            ' The toolbar already shows the new period either way; only OK runs the report query.
            QueryReport()
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
        ' In configuration preview mode only this form closes; otherwise sysExit is called.
        If mIsDBReportConfigPreview = True Then
            Me.Close()
        Else
            sysExit()
        End If
    End Sub

    ''' <summary>
    ''' Opens the CSV export dialog modally after LoadFormObj prepares it.
    ''' </summary>
    Private Sub mnuFileExportCSV_Click1(sender As Object, e As EventArgs) Handles mnuFileExportCSV.Click
        Dim aUI As New frmExportCSV

        aUI.LoadFormObj()

        aUI.ShowDialog()
    End Sub

    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click
        Call PrintUtil.PrintToPrinter()
    End Sub

    Private Sub mnuFilePrintPreview_Click(sender As Object, e As EventArgs) Handles mnuFilePrintPreview.Click
        ' The menu click's EventArgs is passed on to PrintUtil.PrintPreview unchanged.
        Call PrintUtil.PrintPreview(e)
    End Sub

    Private Sub mnuWindowsChartReport_Click(sender As Object, e As EventArgs) Handles mnuWindowsChartReport.Click
        ' Shows the form's existing chart window instance rather than creating a new one, then
        ' brings it to the front.
        mfrmChartReport.Show()
        mfrmChartReport.Focus()
    End Sub

    Private Sub mnuWindowsReportData_Click(sender As Object, e As EventArgs) Handles mnuWindowsReportData.Click
        ' The data window is reloaded for the current report index each time before it is shown,
        ' so it follows group and report changes.
        mfrmReportData.LoadFormObj(Me, gDBReportInfo.CurReportIndex)
        mfrmReportData.Show()
        mfrmReportData.Focus()
    End Sub

    ''' <summary>
    ''' Polls IsLabLINKRunning on each timer tick and ends the viewer as soon as it returns False.
    ''' </summary>
    Private Sub tmrCheckLabLINK_Tick(sender As Object, e As EventArgs) Handles tmrCheckLabLINK.Tick
        If IsLabLINKRunning() = False Then
            sysExit()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every repaint, so form position and combo box selection are reapplied each time the
    ''' form is drawn.
    ''' </summary>
    Private Sub frmRuntimeMain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Call SetFormPosition()
        Call ClearComboBoxSelection()
    End Sub

    Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click
        Dim tmp As New frmDBReportAbout
        tmp.ShowDialog()
    End Sub

    Private Sub ToolStripGroup_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripGroup.ItemClicked

    End Sub

    ''' <summary>
    ''' Switching group saves grid column widths, finds the chosen group, rebuilds the report info
    ''' and report list, resets CurReportIndex from the report combo, clears both child windows and
    ''' disables printing and export.
    ''' </summary>
    Private Sub cmbSelectGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSelectGroup.SelectedIndexChanged
        Dim aDBReportConfig As New DBReportConfigClassUtil
        Dim aDBReportGroup As DBReportConfigClassUtil.DBReportGroup
        Dim aDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport
        Dim GroupName As String
        Dim DisplayName As String

        '把TabControl1中的DataGridView的列宽序列化到Registry中
        mfrmReportData.LogDataGridColumnWidth2Registry()

        '转换选择的DisplayName为DBReportGroup
        GroupName = CStr(cmbSelectGroup.SelectedItem)
        DisplayName = Space(0)

        ' Each group's display name is rebuilt as the combo shows it, GroupName "G1" with GroupDsc
        ' " Line A " giving "G1-Line A"; with no match gCurDBReportGroup keeps its previous value.
        For Each aDBReportGroup In gDBReportConfig.aGroup
            If Len(Trim(aDBReportGroup.GroupDsc)) > 0 Then
                DisplayName = aDBReportGroup.GroupName & "-" & Trim(aDBReportGroup.GroupDsc)
            Else
                DisplayName = aDBReportGroup.GroupName
            End If
            If GroupName = DisplayName Then
                gCurDBReportGroup = aDBReportGroup
                Exit For
            End If
        Next

        ' Report info and the report combo are rebuilt only after the group lookup above has set
        ' gCurDBReportGroup.
        aDBReportConfig.CreategDBReportInfo()
        mkcbxReportName()

        '设定Report Name,当前用户选定的Report Name号
        gDBReportInfo.CurReportIndex = cmbSelectReport.SelectedIndex
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        '清理frmReportData中的Cls_DataGridView中控件
        mfrmReportData.ClearFormObj()

        mfrmChartReport.mbLoadFormObjOK = False     '设定一个LoadFormObjOK的标识,在不能成功时,由Query/Export进行调用
        '清理frmChartReport中的Cls_Chart,Cls_DataGridView,label中控件
        mfrmChartReport.ClearFormObj()

        '设定ToolStripQuery相关内容
        Call mkToolStripQuery(False, False, "")

        '清理打印预览功能
        mnuFilePrintPreview.Enabled = False
        ' Print and export stay disabled because the cleared windows hold no data for the newly
        ' selected group.
        mnuFilePrint.Enabled = False
        btnPrinter.Enabled = False
        mnuFileExportCSV.Enabled = False
        mnuFileExportXML.Enabled = False

        aDBReportInfoReport = Nothing

    End Sub

    ''' <summary>
    ''' Each quick-query button first copies the connection toolbar into the report settings so an
    ''' edited path or server is used by the query that follows.
    ''' </summary>
    Private Sub btnQueryDateTimeBFirst_Click(sender As Object, e As EventArgs) Handles btnQueryDateTimeBFirst.Click
        RefreshDatabaseInfo()

        ' The button's Tag carries the word that ClickQueryDateTimeB matches, here for the first
        ' record.
        ClickQueryDateTimeB(CStr(btnQueryDateTimeBFirst.Tag))
    End Sub

    Private Sub btnQueryDateTimeBLast_Click(sender As Object, e As EventArgs) Handles btnQueryDateTimeBLast.Click
        RefreshDatabaseInfo()

        ClickQueryDateTimeB(CStr(btnQueryDateTimeBLast.Tag))
    End Sub

    ''' <summary>
    ''' The A-family buttons follow the same pattern and pass their Tag to ClickQueryDateTimeA.
    ''' </summary>
    Private Sub btnQueryDateTimeAAll_Click(sender As Object, e As EventArgs) Handles btnQueryDateTimeAAll.Click
        RefreshDatabaseInfo()

        ClickQueryDateTimeA(CStr(btnQueryDateTimeAAll.Tag))
    End Sub

    Private Sub btnQueryDateTimeAFirst_Click(sender As Object, e As EventArgs) Handles btnQueryDateTimeAFirst.Click
        RefreshDatabaseInfo()

        ClickQueryDateTimeA(CStr(btnQueryDateTimeAFirst.Tag))
    End Sub

    Private Sub btnQueryDateTimeALast_Click(sender As Object, e As EventArgs) Handles btnQueryDateTimeALast.Click
        RefreshDatabaseInfo()

        ClickQueryDateTimeA(CStr(btnQueryDateTimeALast.Tag))
    End Sub

    Private Sub ToolStripButtonSelectMDBFilePath_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSelectMDBFilePath.Click
        Dim DialogResult As DialogResult = New DialogResult
        Dim aDBReportSettingUtil As New DBReportSettingUtil
        Dim valueString As String
        Dim InitialDirectory As String
        Dim RelativeFilePath As String

        ' The configured initial folder is resolved to a real path through GetRealFilePath before
        ' the dialog opens.
        InitialDirectory = aDBReportSettingUtil.GetRealFilePath(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).OpenFileDialogInitialFolder)
        valueString = Space(0)
        RelativeFilePath = Space(0)

        '  Create a new instance of the OpenFileDialog class.
        OpenFileDialogDBPath = New OpenFileDialog

        With OpenFileDialogDBPath
            .InitialDirectory = InitialDirectory
            With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
                ' The file filter depends on the report's skeleton description, compared in upper
                ' case; any other description leaves the dialog's filter unset.
                Select Case UCase(.OpenFileDialogSkeletonDescription)
                    Case "ACCESS", "MICROSOFT ACCESS 97-2003"
                        OpenFileDialogDBPath.Filter = "Microsoft Access 97-2003(*.mdb)|*.mdb|All File(*.*)|*.*"
                    Case "ACCESS2007", "MICROSOFT ACCESS"
                        OpenFileDialogDBPath.Filter = "Microsoft Access(*.accdb)|*.accdb|All File(*.*)|*.*"
                End Select
            End With
            ' CheckFileExists makes the dialog refuse a name that does not exist on disk.
            .CheckFileExists = True

            ' Display the Open Dialog by calling ShowDialog method
            DialogResult = .ShowDialog()

            If DialogResult = DialogResult.OK Then
                valueString = .FileName
                '调用DBReportUtil中的函数,转换为相对路径
                Call Transfer2RelativeFilePath(valueString, DBReportGlobal.gProjectName, RelativeFilePath)
                Me.txtDBFilePath.Text = RelativeFilePath
            End If
        End With

        ' The current directory is reset to the application folder because the file dialog can
        ' change it, which would shift how relative paths resolve.
        ChDir(DBReportGlobal.gAppDir)

    End Sub

    ''' <summary>
    ''' The visible connection toolbar decides which database kind is read; the old connection
    ''' string is kept to detect a change.
    ''' </summary>
    Sub RefreshDatabaseInfo()
        Dim tmpConnectString As String = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataSource.ConnectString
        If ToolStripAccess.Visible = True Then
            ' For Access the same trimmed path fills both dbFilePath and dbDataSource before the
            ' connection string is rebuilt.
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbFilePath = Trim(txtDBFilePath.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbDataSource = Trim(txtDBFilePath.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataSource.ConnectString =
                gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.mkConnectionString()
        End If

        If ToolStripSQLServer.Visible = True Then
            ' For SQL Server the server, database, user and password boxes are trimmed into the
            ' settings before the connection string is rebuilt.
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbDataSource = Trim(txtSQLServerName.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbInitialCatalog = Trim(txtSQLServerDatabaseName.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbUserID = Trim(txtSQLServerUserID.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbPassword = Trim(txtSQLServerPassword.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataSource.ConnectString =
                gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.mkConnectionString()
        End If

        If ToolStripOracle.Visible = True Then
            ' For Oracle the service name, user and password boxes are trimmed into the settings
            ' before the connection string is rebuilt.
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbDataSource = Trim(txtOracleServiceName.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbUserID = Trim(txtOracleUserName.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.dbPassword = Trim(txtOraclePassword.Text)
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataSource.ConnectString =
                gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataBaseInfo.mkConnectionString()
        End If

        ' A changed connection string, or a connection that could not be made, gives the next query
        ' a new connection.
        If IsNothing(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).RawDataConn) Or gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataSource.ConnectString <> tmpConnectString Then
            ' The new connection is left unopened; ClickQueryDateTimeB sees its state is not Open
            ' and builds the real one through CreateDataConn.
            gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).RawDataConn = New OleDbConnection
        End If
    End Sub

    Private Sub mnuHelpContents_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click
        ' With no help address, or no such file, nothing opens and the viewer goes on.
        Try
            System.Diagnostics.Process.Start(DBReportGlobal.gHtmlUrl)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the query toolbars, and the button text then names the opposite action,
    ''' "strbtnNoDisplayQueryUI" while they are shown.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If mIsDisplayQueryUI = True Then
            mIsDisplayQueryUI = False
            ToolStripButton1.Text = MLDNetUtil.MLText("strbtnDisplayQueryUI", False)
            Call DisplayQueryUI(False)
        Else
            mIsDisplayQueryUI = True
            ToolStripButton1.Text = MLDNetUtil.MLText("strbtnNoDisplayQueryUI", False)
            Call DisplayQueryUI(True)
        End If
    End Sub

    ''' <summary>
    ''' DataQueryMode acts as a sum of 1 for date-time, 2 for field and 4 for text query bars, so
    ''' mode 6 shows field and text bars; modes outside 1 to 7 change nothing.
    ''' </summary>
    Sub DisplayQueryUI(tmpIsDisplayUI As Boolean)
        Dim aDBReportInfoReport As New DBReportInfoUtil.DBReportInfoReport
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        With aDBReportInfoReport.DataQuery

            Select Case .DataQueryMode
                Case 1      'ONLY QueryDateTime
                    DisplayDateTimeQueryUI(tmpIsDisplayUI)
                Case 2      'ONLY QueryFieldData1-3 
                    DisplayFieldQueryUI(tmpIsDisplayUI)
                Case 3      'QueryDateTime+QueryFieldData1-3
                    DisplayDateTimeQueryUI(tmpIsDisplayUI)
                    DisplayFieldQueryUI(tmpIsDisplayUI)
                Case 4      'queryText
                    DisplayTextQueryUI(tmpIsDisplayUI)
                Case 5      'queryText+querydatetime
                    DisplayDateTimeQueryUI(tmpIsDisplayUI)
                    DisplayTextQueryUI(tmpIsDisplayUI)
                Case 6      'queryText+QueryFieldData1-3
                    DisplayFieldQueryUI(tmpIsDisplayUI)
                    DisplayTextQueryUI(tmpIsDisplayUI)
                Case 7      'queryText+querydatetime+QueryFieldData1-3
                    DisplayDateTimeQueryUI(tmpIsDisplayUI)
                    DisplayFieldQueryUI(tmpIsDisplayUI)
                    DisplayTextQueryUI(tmpIsDisplayUI)
            End Select

        End With
    End Sub

    Sub DisplayDateTimeQueryUI(tmpIsDisplayUI As Boolean)
        Dim aDBReportInfoReport As New DBReportInfoUtil.DBReportInfoReport
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        With aDBReportInfoReport.DataQuery

            ' QueryDateTimeType 1 controls strip A and 2 controls strip B; types 0 and 3 change no
            ' strip.
            Select Case .QueryDateTimeType
                Case 0
                Case 1
                    ToolStripQueryDateTimeA.Visible = tmpIsDisplayUI
                Case 2
                    ToolStripQueryDateTimeB.Visible = tmpIsDisplayUI
                Case 3
            End Select
        End With
    End Sub

    Sub DisplayFieldQueryUI(tmpIsDisplayUI As Boolean)
        Dim aDBReportInfoReport As New DBReportInfoUtil.DBReportInfoReport
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        With aDBReportInfoReport.DataQuery
            ' The number of field query definitions sets how many field strips are toggled; a
            ' length of 0 or above 3 changes none.
            Select Case .aQueryFieldDataDef.Length
                Case 1
                    ToolStripQueryFieldData1.Visible = tmpIsDisplayUI
                Case 2
                    ToolStripQueryFieldData1.Visible = tmpIsDisplayUI
                    ToolStripQueryFieldData2.Visible = tmpIsDisplayUI
                Case 3
                    ToolStripQueryFieldData1.Visible = tmpIsDisplayUI
                    ToolStripQueryFieldData2.Visible = tmpIsDisplayUI
                    ToolStripQueryFieldData3.Visible = tmpIsDisplayUI
            End Select
        End With
    End Sub

    Sub DisplayTextQueryUI(tmpIsDisplayUI As Boolean)
        Dim aDBReportInfoReport As New DBReportInfoUtil.DBReportInfoReport
        aDBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        With aDBReportInfoReport.DataQuery
            ' The text query strip is toggled only when at least one query variable is defined.
            If .aQueryVariable.Length > 0 Then
                ToolStripQueryText.Visible = tmpIsDisplayUI
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the XML export dialog modally after LoadFormObj prepares it.
    ''' </summary>
    Private Sub mnuFileExportXML_Click(sender As Object, e As EventArgs) Handles mnuFileExportXML.Click
        Dim aUI As New frmExportXML

        aUI.LoadFormObj()

        aUI.ShowDialog()
    End Sub
End Class
