' This partial of the main runtime report window handles its menu and toolbar events, MDI child
' layout, the query and print buttons, and four image toggles whose Tag holds "YES" or "NO".
' LoadFormObj must run first. It resets per-window state, creates the data and chart windows, sets
' localized captions through MLText, and builds the group and report lists and the query toolbar.
' It then selects the group and report matching gCurDBReportGroup and gCurReportName. FormClosing
' relies on the mfrmReportData instance that LoadFormObj creates, and both help events open the
' same page for mHelpID.
Option Explicit On
Imports System
Imports DBReportConfigClassUtil
Imports DBReportConfigUtil

Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

#Region "Public Methods"

    ''' <summary>
    ''' Opens the default instance of frmReportData, not the mfrmReportData that LoadFormObj
    ''' creates, after loading it for the report at gDBReportInfo.CurReportIndex.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click, NewToolStripMenuItem.Click, NewWindowToolStripMenuItem.Click
        '針對新視窗, 則重新載入所有設定
        'For debug tmp
        frmReportData.TestLoadFormObj(Me, gDBReportInfo.CurReportIndex)
        frmReportData.Show()
    End Sub

    '  開啟舊檔案
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        ' The dialog starts in My Documents and offers text files or all files; FileName gets a
        ' value only when the user confirms with OK.
        Dim OpenFileDialog As New OpenFileDialog
        Dim FileName As String

        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "文字檔 (*.txt)|*.txt|所有檔案 (*.*)|*.*"

        If (OpenFileDialog.ShowDialog(Me) = DialogResult.OK) Then
            FileName = OpenFileDialog.FileName
        End If
    End Sub

    '  另存新檔
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Same setup as OpenFile: My Documents, text or all files, and FileName set only on OK.
        Dim SaveFileDialog As New SaveFileDialog
        Dim FileName As String

        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "文字檔 (*.txt)|*.txt|所有檔案 (*.*)|*.*"

        If (SaveFileDialog.ShowDialog(Me) = DialogResult.OK) Then
            FileName = SaveFileDialog.FileName
        End If
    End Sub

    '  結束程式
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ' '  剪下
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
    End Sub

    ' '  複製
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
    End Sub

    ' '  貼上
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
    End Sub

    ' '  顯示工具列
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' Visibility copies the item's current Checked state, so the menu tick and the bar stay in
        ' step.
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    ' '  顯示狀態列
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    ' '  [重疊視窗顯示]
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        ' LayoutMdi arranges only this form's MDI children; with none open it has nothing to move.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ' '  [垂直平鋪顯示]
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ' '  [水平平鋪顯示]
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ' '  排列圖示
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ' '  關閉所有子視窗
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' 對每一個子視窗迴圈，關閉子視窗
        For Each ChildForm As Form In Me.MdiChildren
            ' Close raises each child's FormClosing, so a child whose handler cancels the close
            ' stays open.
            ChildForm.Close()
        Next
    End Sub

    Private Sub btnQueryReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryReport.Click
        ' Database settings are refreshed first so that QueryReport runs against the current
        ' connection values.
        RefreshDatabaseInfo()
        QueryReport()
    End Sub

    Private Sub btnPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinter.Click
        PrintToPrinter()
    End Sub

    ''' <summary>
    ''' The Tag holds the state and the image shows it: image 1 means on, image 0 off. For example,
    ''' Tag "NO" becomes image 1 and "YES". Any other Tag, such as before LoadFormObj sets it,
    ''' leaves the control unchanged.
    ''' </summary>
    Private Sub chkEnableQueryField1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableQueryField1.Click
        Select Case chkEnableQueryField1.Tag
            Case "NO"
                chkEnableQueryField1.Image = ImageList1.Images.Item(1)
                chkEnableQueryField1.Tag = "YES"
            Case "YES"
                chkEnableQueryField1.Image = ImageList1.Images.Item(0)
                chkEnableQueryField1.Tag = "NO"
        End Select
    End Sub

    ''' <summary>
    ''' Same two-state toggle as chkEnableQueryField1, for the second query field.
    ''' </summary>
    Private Sub chkEnableQueryField2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableQueryField2.Click
        Select Case chkEnableQueryField2.Tag
            Case "NO"
                chkEnableQueryField2.Image = ImageList1.Images.Item(1)
                chkEnableQueryField2.Tag = "YES"
            Case "YES"
                chkEnableQueryField2.Image = ImageList1.Images.Item(0)
                chkEnableQueryField2.Tag = "NO"
        End Select
    End Sub

    ''' <summary>
    ''' Same two-state toggle for the third query field.
    ''' </summary>
    Private Sub chkEnableQueryField3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableQueryField3.Click
        Select Case chkEnableQueryField3.Tag
            Case "NO"
                chkEnableQueryField3.Image = ImageList1.Images.Item(1)
                chkEnableQueryField3.Tag = "YES"
            Case "YES"
                chkEnableQueryField3.Image = ImageList1.Images.Item(0)
                chkEnableQueryField3.Tag = "NO"
        End Select
    End Sub

    ''' <summary>
    ''' Same two-state toggle for the free-text query condition.
    ''' </summary>
    Private Sub chkEnableQueryText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableQueryText.Click
        Select Case chkEnableQueryText.Tag
            Case "NO"
                chkEnableQueryText.Image = ImageList1.Images.Item(1)
                chkEnableQueryText.Tag = "YES"
            Case "YES"
                chkEnableQueryText.Image = ImageList1.Images.Item(0)
                chkEnableQueryText.Tag = "NO"
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the window for the current global group and report; the optional flag is kept in
    ''' mIsDBReportConfigPreview.
    ''' </summary>
    Public Sub LoadFormObj(Optional ByVal tmpIsDBReportConfigPreview As Boolean = False)
        Dim i As Integer
        Dim tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpSelectedString As String
        Dim tmpSelectedReportString As String
        Dim tmpSelectedGroupIndex As Integer = 0
        Dim tmpSelectedReportIndex As Integer = 0
        Dim tmpSize As SizeF

        tmpSize = New SizeF()
        ' Space(0) gives an empty string, so the later item comparison never meets Nothing when no
        ' report is found.
        tmpSelectedReportString = Space(0)
        tmpDBReportConfigReportInfo = Nothing
        mIsDBReportConfigPreview = tmpIsDBReportConfigPreview

        ' Each call replaces the data and chart windows with new instances, dropping any earlier
        ' ones.
        mfrmReportData = New frmReportData
        mfrmChartReport = New frmChartReport
        mIsLogReportDataInfo2Registry = False
        mLastGroupName = Space(0)
        mLastReportName = Space(0)
        ' 取得主視窗顯示的Graphics設定.
        mGraphics = Me.CreateGraphics
        ' mTextSizeF keeps the size of one wide character in this form's font as a reference
        ' measure.
        mTextSizeF = mGraphics.MeasureString("W", Me.Font)
        lblSelectedGroupName.Visible = False
        lblSelectedReportName.Visible = False
        SetFormPosition()
        mIsReportSettingError = False
        'mnuWindows 根據gDebugMode才顯示
        If gDebugMode > 0 Then
            ' The window menu shows only when gDebugMode is above zero.
            mnuWindows.Visible = True
        Else
            mnuWindows.Visible = False
        End If
        ' Every toggle starts off, with image 0 and Tag "NO", the exact values the click handlers
        ' test for.
        chkEnableQueryField1.Image = ImageList1.Images.Item(0)
        chkEnableQueryField1.Tag = "NO"
        chkEnableQueryField2.Image = ImageList1.Images.Item(0)
        chkEnableQueryField2.Tag = "NO"
        chkEnableQueryField3.Image = ImageList1.Images.Item(0)
        chkEnableQueryField3.Tag = "NO"
        chkEnableQueryText.Image = ImageList1.Images.Item(0)
        chkEnableQueryText.Tag = "NO"
        With Me
            ' Captions are looked up by "frmRuntimeMain_" plus control-name keys. These pass False
            ' as the second argument, while the tooltip below passes True.
            .mnuFile.Text = MLText("frmRuntimeMain_mnuFile", False)
            .mnuFileExportCSV.Text = MLText("frmRuntimeMain_mnuFileExportCSV", False)
            .mnuFileExportXML.Text = MLText("frmRuntimeMain_mnuFileExportXML", False)
            .mnuFilePrintPreview.Text = MLText("frmRuntimeMain_mnuFilePrintPreview", False)
            .mnuFilePrint.Text = MLText("frmRuntimeMain_mnuFilePrint", False)
            .mnuFileExit.Text = MLText("frmRuntimeMain_mnuFileExit", False)
            .mnuView.Text = MLText("frmRuntimeMain_mnuView", False)
            .mnuViewRefresh.Text = MLText("frmRuntimeMain_mnuViewRefresh", False)
            .mnuWindows.Text = MLText("frmRuntimeMain_mnuWindows", False)
            .mnuHelp.Text = MLText("frmRuntimeMain_mnuHelp", False)
            .mnuHelpContents.Text = MLText("frmRuntimeMain_mnuHelpContents", False)
            .mnuHelpSearch.Text = MLText("frmRuntimeMain_mnuHelpSearch", False)
            .mnuHelpIndex.Text = MLText("frmRuntimeMain_mnuHelpIndex", False)
            .mnuHelpAbout.Text = MLText("frmRuntimeMain_mnuHelpAbout", False)


            .ToolStripLabel20.Text = MLText("frmRuntimeMain_ToolStripLabel20", False)
            .ToolStripLabel1.Text = MLText("frmRuntimeMain_ToolStripLabel1", False)
            .ToolStripLabel2.Text = MLText("frmRuntimeMain_ToolStripLabel2", False)
            .ToolStripLabel3.Text = MLText("frmRuntimeMain_ToolStripLabel3", False)
            .ToolStripLabel9.Text = MLText("frmRuntimeMain_ToolStripLabel9", False)
            .btnQueryReport.Text = MLText("frmRuntimeMain_btnQueryReport", False)
            .btnPrinter.Text = MLText("frmRuntimeMain_btnPrinter", False)
            .Text = MLText("frmRuntimeMain_Caption", False)
            .ToolStripLabel21.Text = MLText("frmRuntimeMain_ToolStripLabel21", False)
            .ToolStripButtonSelectMDBFilePath.ToolTipText = MLText("frmRuntimeMain_ToolStripButtonSelectMDBFilePath_ToolTip", True)
            .lblSQLServerName.Text = MLText("frmRuntimeMain_lblSQLServerName", False)
            .lblSQLServerDabaseName.Text = MLText("frmRuntimeMain_lblSQLServerDabaseName", False)
            .lblSQLServerUserID.Text = MLText("frmRuntimeMain_lblSQLServerUserID", False)
            .lblSQLServerPassword.Text = MLText("frmRuntimeMain_lblSQLServerPassword", False)
            .lblOracleServiceName.Text = MLText("frmRuntimeMain_lblOracleServiceName", False)
            .lblOracleUserName.Text = MLText("frmRuntimeMain_lblOracleUserName", False)
            .lblOraclePassword.Text = MLText("frmRuntimeMain_lblOraclePassword", False)

            '查詢後不顯示查詢條件按鈕 
            .ToolStripButton1.Text = MLText("strbtnNoDisplayQueryUI", False)
            ' The query UI starts out shown.
            .mIsDisplayQueryUI = True
        End With
        ' Built as mkcbxGroupName builds the items: "GroupName-GroupDsc", or GroupName alone when the
        ' trimmed description is empty. If nothing matches, group index 0 stays selected.
        tmpSelectedString = gCurDBReportGroup.GroupName
        If Len(Trim(gCurDBReportGroup.GroupDsc)) > 0 Then tmpSelectedString = tmpSelectedString & "-" & Trim(gCurDBReportGroup.GroupDsc)

        ' The lists and the query toolbar must be built before the selection loops below, which
        ' search cmbSelectGroup.Items and cmbSelectReport.Items.
        Call mkcbxGroupName()
        Call mkcbxReportName()
        Call mkToolStripQuery(True, False, "")
        With mfrmChartReport
            .ClearFormObj()
        End With
        ' The flag turns True after the lists exist, so the selection changes below happen with it
        ' already set.
        mbLoadFormObjOK = True

        'set group and report
        For i = 0 To cmbSelectGroup.Items.Count - 1
            ' Exact match on the built string. For example, GroupName "Sales" with GroupDsc "
            ' Monthly " gives "Sales-Monthly".
            If cmbSelectGroup.Items(i) = tmpSelectedString Then
                tmpSelectedGroupIndex = i
                Exit For
            End If
        Next
        ' Setting the index also fixes the text copied into the label and the fixed box.
        cmbSelectGroup.SelectedIndex = tmpSelectedGroupIndex
        lblSelectedGroupName.Text = cmbSelectGroup.Text
        ' The fixed box takes the list's size, also as its minimum (Mono sizes it to its text).
        txtSelectedGroupName.TextBox.MinimumSize = cmbSelectGroup.Size
        txtSelectedGroupName.Width = cmbSelectGroup.Width
        txtSelectedGroupName.Text = cmbSelectGroup.Text
        ' The report is looked up only when a name is given. The combo index is used directly as
        ' an index into gDBReportConfig.aGroup, so the list order must match that array.
        If gCurReportName IsNot Nothing AndAlso gCurReportName.Length > 0 Then
            For i = 0 To gDBReportConfig.aGroup(tmpSelectedGroupIndex).aDBReport.Length - 1
                If gDBReportConfig.aGroup(tmpSelectedGroupIndex).aDBReport(i).ReportName = gCurReportName Then
                    tmpDBReportConfigReportInfo = gDBReportConfig.aGroup(tmpSelectedGroupIndex).aDBReport(i)
                    Exit For
                End If
            Next
            If tmpDBReportConfigReportInfo IsNot Nothing Then
                ' Unlike the group, ReportDsc is not trimmed. For example, ReportName "R01" with
                ' ReportDsc "Daily" gives "R01-Daily", and an empty ReportDsc gives "R01".
                If tmpDBReportConfigReportInfo.ReportDsc.Length = 0 Then
                    tmpSelectedReportString = tmpDBReportConfigReportInfo.ReportName
                Else
                    tmpSelectedReportString = tmpDBReportConfigReportInfo.ReportName + "-" + tmpDBReportConfigReportInfo.ReportDsc
                End If
                For i = 0 To cmbSelectReport.Items.Count - 1
                    If cmbSelectReport.Items(i) = tmpSelectedReportString Then
                        tmpSelectedReportIndex = i
                        Exit For
                    End If
                Next
                ' With no matching item, the first report stays selected.
                cmbSelectReport.SelectedIndex = tmpSelectedReportIndex
                lblSelectedReportName.Text = cmbSelectReport.Text
                ' The fixed box takes the list's size, also as its minimum (Mono sizes it to its text).
                txtSelectedReportName.TextBox.MinimumSize = cmbSelectReport.Size
                txtSelectedReportName.Width = cmbSelectReport.Width
                txtSelectedReportName.Text = cmbSelectReport.Text
            End If
        End If

        ' With a fixed group, the read-only box replaces the list so the group cannot be changed;
        ' the report flag below works the same way.
        If gbFixGroupName = True Then
            txtSelectedGroupName.Visible = True
            cmbSelectGroup.Visible = False
        Else
            txtSelectedGroupName.Visible = False
            cmbSelectGroup.Visible = True
        End If
        If gbFixReportName = True Then
            txtSelectedReportName.Visible = True
            cmbSelectReport.Visible = False
        Else
            txtSelectedReportName.Visible = False
            cmbSelectReport.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid column widths when the window closes. This relies on LoadFormObj having
    ''' created mfrmReportData. The data and chart windows cancel their own closing to hide; the
    ''' main window closes all the same.
    ''' </summary>
    Private Sub frmRuntimeMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Column widths are written from the instance made in LoadFormObj, so this needs
        ' LoadFormObj to have run.
        With mfrmReportData
            Call .LogDataGridColumnWidth2Registry()
        End With
        ' Cancel is cleared explicitly, so the main window always closes.
        e.Cancel = False
    End Sub

    Private Sub frmRuntimeMain_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling stops the form from switching to the help cursor after the help page is
        ' already open.
        e.Cancel = True
    End Sub

    Private Sub frmRuntimeMain_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 opens the same help page as the title-bar help button.
        Call DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

#End Region

End Class
