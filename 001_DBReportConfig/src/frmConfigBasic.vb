Imports System.ComponentModel
''' <summary>
''' A report's basic settings: the two titles (text or title macro, font), the data source, the
''' open-file dialog, the date order and year style, and the printed page. The data source dialogs
''' write the report themselves; everything else is written on OK.
''' </summary>
Public Class frmConfigBasic
    ''' <summary>
    ''' Cleared by every LoadFormObj and set only after OK has passed CheckFormObj and SaveFormObj;
    ''' it is Public so that it can be read once ShowDialog returns.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Together with mReportIndex it addresses the report in
    ''' gDBReportConfig.aGroup(...).aDBReport(...); every load, save and data source call goes
    ''' through this pair, so LoadFormObj must set them before any button is used.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' The control that broke the first failed rule in CheckFormObj, or Nothing when every rule
    ''' passed; btnOK_Click gives it the focus.
    ''' </summary>
    Dim mFocusObj As Object
    ''' <summary>
    ''' Help topic passed to ShowHtmlHelp by both help handlers.
    ''' </summary>
    Dim mHelpID As Object = "13"
    ''' <summary>
    ''' Working copies of the two title attributes; the attribute buttons edit only these, and only
    ''' SaveFormObj puts them into the report.
    ''' </summary>
    Dim mTitle1Attr As DBReportConfigClassUtil.DBReportConfigTextAttr
    Dim mTitle2Attr As DBReportConfigClassUtil.DBReportConfigTextAttr

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must run before each ShowDialog, because the dialog is one shared instance kept in
    ''' DBReportConfigGlobal and still holds the last report's values. It resets mIsOK and fills
    ''' every control from the report at the two indexes. LoadDataSource and ShowTextAttr then show
    ''' the data source and the fresh title copies.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer)
        mIsOK = False
        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
            txtReportTitle1.Text = .ReportTitle1.Text
            txtReportTitle2.Text = .ReportTitle2.Text
            ' Copies with brushes of their own, so that Cancel leaves the report's colours alone.
            mTitle1Attr = .ReportTitle1.Attr.Copy()
            mTitle1Attr.Brush = New SolidBrush(.ReportTitle1.Attr.Brush.Color)
            mTitle2Attr = .ReportTitle2.Attr.Copy()
            mTitle2Attr.Brush = New SolidBrush(.ReportTitle2.Attr.Brush.Color)
            ' 0 month first, 1 day first, 2 year first, as DBReportInfoReportDateTime reads it.
            cmbDateOrderType.SelectedIndex = .DateOrderType
            chkIsTaiwanYear.Checked = .IsTaiwanYear
            ' Both radio buttons are set so that exactly one is checked, whatever the designer
            ' left selected.
            rdoLandscape.Checked = .PrinterPageSetting.Landscape
            rdoPortrait.Checked = Not .PrinterPageSetting.Landscape
            ' Margins are in hundredths of an inch; a stored value outside a NumericUpDown's
            ' Minimum to Maximum makes the Value assignment throw.
            nudLeftMargin.Value = .PrinterPageSetting.Margins.Left
            nudRightMargin.Value = .PrinterPageSetting.Margins.Right
            nudTopMargin.Value = .PrinterPageSetting.Margins.Top
            nudBottomMargin.Value = .PrinterPageSetting.Margins.Bottom
        End With
        LoadDataSource()
        ShowTextAttr()
    End Sub

    ''' <summary>
    ''' Shows the stored data source and open-file settings; run again after the data source
    ''' dialogs, which write them straight into the report.
    ''' </summary>
    Sub LoadDataSource()
        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
            lblDBType.Text = .DataBaseInfo.dbDBType
            ' The type is compared upper-cased, so "Oracle" and "ORACLE" both show dbDataSource;
            ' every other type, an empty one included, shows the file path.
            Select Case UCase(.DataBaseInfo.dbDBType)
                Case "SQLSERVER", "ORACLE"
                    lblDBFilePath.Text = .DataBaseInfo.dbDataSource
                Case Else
                    lblDBFilePath.Text = .DataBaseInfo.dbFilePath
            End Select
            lblDBTableName.Text = .DataBaseInfo.dbTableName
            chkEnableOpenFileDialog.Checked = .EnableOpenFileDialog
            txtOpenFileDialogInitialFolder.Text = .OpenFileDialogInitialFolder
            txtOpenFileDialogSkeleton.Text = .OpenFileDialogSkeleton
            txtOpenFileDialogSkeletonDescription.Text = .OpenFileDialogSkeletonDescription
        End With
        ' The detail dialog needs a chosen source, so its button stays off while no database type
        ' is set.
        btnDataSourceDetail.Enabled = (Len(lblDBType.Text) > 0)
        ' Called explicitly because assigning chkEnableOpenFileDialog.Checked raises
        ' CheckedChanged only when the value changes, so the text boxes could otherwise keep a
        ' stale enabled state.
        RefreshFormObj()
    End Sub

    Sub ShowTextAttr()
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' Reads the working copies, not the report, so the labels show edits that are not yet
        ' saved.
        lblReportTitle1Attr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTitle1Attr)
        lblReportTitle1Color.BackColor = mTitle1Attr.Brush.Color
        lblReportTitle2Attr.Text = tmpDBReportConfigUtil.GenTextAttrStringByTextAttr(mTitle2Attr)
        lblReportTitle2Color.BackColor = mTitle2Attr.Brush.Color
    End Sub

    Sub RefreshFormObj()
        txtOpenFileDialogInitialFolder.Enabled = chkEnableOpenFileDialog.Checked
        txtOpenFileDialogSkeleton.Enabled = chkEnableOpenFileDialog.Checked
        txtOpenFileDialogSkeletonDescription.Enabled = chkEnableOpenFileDialog.Checked
    End Sub

    ''' <summary>
    ''' A report needs a database and a table; choosing the file at run time needs a start folder.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpMsgResult As MsgBoxResult

        ' Starts False and clears mFocusObj, so a control from an earlier failed check is never
        ' focused again.
        CheckFormObj = False
        mFocusObj = Nothing
        ' Trim makes a blank or whitespace-only label count as empty; the focus goes to
        ' btnDataSource because the labels cannot be typed into.
        If Len(Trim(lblDBType.Text)) = 0 Or Len(Trim(lblDBTableName.Text)) = 0 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgReportDataBaseIsEmpty", tmpMsgResult)
            mFocusObj = btnDataSource
            Exit Function
        End If
        ' Only the start folder is required when the run-time dialog is on; the skeleton and its
        ' description may stay empty.
        If chkEnableOpenFileDialog.Checked And Len(Trim(txtOpenFileDialogInitialFolder.Text)) = 0 Then
            MLMsgBox(MsgBoxStyle.Critical, "msgInitFolderError", tmpMsgResult)
            mFocusObj = txtOpenFileDialogInitialFolder
            Exit Function
        End If
        CheckFormObj = True
    End Function

    Public Sub SaveFormObj()
        With gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)
            ' Titles are stored trimmed, so "  Daily  " becomes "Daily".
            .ReportTitle1.Text = Trim(txtReportTitle1.Text)
            ' The working copy itself goes into the report; LoadFormObj makes new copies next
            ' time, so later edits in this dialog never reach the saved object.
            .ReportTitle1.Attr = mTitle1Attr
            .ReportTitle2.Text = Trim(txtReportTitle2.Text)
            .ReportTitle2.Attr = mTitle2Attr
            .DateOrderType = cmbDateOrderType.SelectedIndex
            .IsTaiwanYear = chkIsTaiwanYear.Checked
            .PrinterPageSetting.Landscape = rdoLandscape.Checked
            ' Margins takes left, right, top and bottom in that order; the Decimal values are
            ' narrowed to Integer.
            .PrinterPageSetting.Margins = New System.Drawing.Printing.Margins(nudLeftMargin.Value, nudRightMargin.Value, nudTopMargin.Value, nudBottomMargin.Value)
            .EnableOpenFileDialog = chkEnableOpenFileDialog.Checked
            .OpenFileDialogInitialFolder = Trim(txtOpenFileDialogInitialFolder.Text)
            .OpenFileDialogSkeleton = Trim(txtOpenFileDialogSkeleton.Text)
            .OpenFileDialogSkeletonDescription = Trim(txtOpenFileDialogSkeletonDescription.Text)
        End With
    End Sub

    ''' <summary>
    ''' A title macro is the whole title: the chosen macro name replaces the text, and the blank
    ''' choice clears it.
    ''' </summary>
    Private Sub btnTitleMarco_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTitle1Marco.Click, btnTitle2Marco.Click
        ' Title 2 is the default target; only the first button switches it to title 1.
        Dim tmpTextBox As TextBox = txtReportTitle2
        If sender Is btnTitle1Marco Then tmpTextBox = txtReportTitle1
        With gfrmSelectMarco
            .LoadFormObj(UCase(Trim(tmpTextBox.Text)))
            .ShowDialog()
            ' The shared macro dialog reports OK through mString; any other value leaves the title
            ' text as it was.
            If .mString = "OK" Then tmpTextBox.Text = .mMarcoName
        End With
    End Sub

    Private Sub btnTitleAttr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTitle1Attr.Click, btnTitle2Attr.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        If sender Is btnTitle1Attr Then
            tmpDBReportConfigUtil.EditTextAtrr(mTitle1Attr)
        Else
            tmpDBReportConfigUtil.EditTextAtrr(mTitle2Attr)
        End If
        ' ShowTextAttr runs whatever EditTextAtrr returns, so the labels always match the working
        ' copy.
        ShowTextAttr()
    End Sub

    Private Sub btnDataSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataSource.Click
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        ' Those data source writes are already in the report, so a later Cancel on this dialog
        ' does not undo them; only the labels are reloaded here.
        If tmpDBReportConfigUtil.EditDataSource(mGroupIndex, mReportIndex) Then LoadDataSource()
    End Sub

    Private Sub btnDataSourceDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDataSourceDetail.Click
        ' A new detail dialog is made for each click, unlike the shared dialogs in
        ' DBReportConfigGlobal.
        Dim tmpfrmConfigDataSourceDetail As New frmConfigDataSourceDetail
        With tmpfrmConfigDataSourceDetail
            .LoadFormObj(mGroupIndex, mReportIndex)
            .ShowDialog()
            If .mIsOK Then LoadDataSource()
        End With
    End Sub

    Private Sub chkEnableOpenFileDialog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableOpenFileDialog.CheckedChanged
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' When the check fails, DialogResult is not set, so the modal dialog stays open with the
    ''' offending control focused.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() Then
            SaveFormObj()
            mIsOK = True
            Me.DialogResult = DialogResult.OK
            ' Marks the whole configuration as changed and enables File Save in the main window.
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
    ''' Cancelling the event keeps the form out of its question-mark cursor mode; the HTML help page
    ''' opens at once.
    ''' </summary>
    Private Sub frmConfigBasic_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' F1 opens the same help page.
    ''' </summary>
    Private Sub frmConfigBasic_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
