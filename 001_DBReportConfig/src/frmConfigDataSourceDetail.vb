' Edits the database connection settings of one report in the global gDBReportConfig, through a
' dialog that shows a single tab for Access, Access 2007, SQL Server or Oracle. A caller first
' runs LoadFormObj with a group and report index. It removes all three tab pages and blanks every
' text box, then lets LoadDataBaseInfo re-add only the page that matches the report's dbDBType and
' fill it. Clicking OK runs CheckFormObj, then SaveFormObj writes the trimmed fields back into the
' same report entry and mIsOK becomes True. mGroupIndex, mReportIndex and mDBType are the state
' these steps share, so loading must come before validating or saving.
Option Strict Off
Option Explicit On

Imports MLDNetUtil.MLLanguage
Imports MLDNetUtil

Imports DBReportConfig.DBReportConfigClassUtil
Imports System.Math

Imports DBUtil
Imports DBReportUtil
Imports DBReportRuntimeGlobal

Public Class frmConfigDataSourceDetail

    ''' <summary>
    ''' Set False by LoadFormObj and True only after a successful check and save in btnOK_Click, so
    ''' a caller can tell whether the report entry was written.
    ''' </summary>
    Public mIsOK As Boolean

    ''' <summary>
    ''' With mReportIndex, set by LoadFormObj, this locates the edited entry as
    ''' gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex), and SaveFormObj writes back to
    ''' that same entry.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer

    ''' <summary>
    ''' Read from the report in LoadFormObj. Save, validation and tab selection compare it
    ''' upper-cased, while the Access tab caption and the file filter compare it exactly as stored.
    ''' A value matching no case leaves every tab hidden.
    ''' </summary>
    Public mDBType As String

    ''' <summary>
    ''' Working directory captured each time LoadFormObj runs.
    ''' </summary>
    Dim mCurDir As String

#Region "Local Variable Definition"

    ''' <summary>
    ''' Control whose empty value made the latest CheckFormObj fail; reset to Nothing at the start
    ''' of each check, so it stays Nothing after a pass.
    ''' </summary>
    Dim mFocusObj As Object
    ''' <summary>
    ''' Help topic passed to ShowHtmlHelp by both help handlers.
    ''' </summary>
    Dim mHelpID As Object = "16"

#End Region

    ''' <summary>
    ''' Must run before the dialog is shown. Removing all three tab pages and blanking the text
    ''' boxes first means only the page LoadDataBaseInfo adds back is visible. Fields the stored
    ''' data does not fill, such as the Access initial folder when runtime selection is off, start
    ''' empty.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer)

        Dim tmpGroup As DBReportConfigClassUtil.DBReportGroup

        mIsOK = False

        mCurDir = CurDir()

        mGroupIndex = tmpGroupIndex
        mReportIndex = tmpReportIndex

        TabControlDB.TabPages.Remove(TabPageAccess)
        TabControlDB.TabPages.Remove(TabPageSQLServer)
        TabControlDB.TabPages.Remove(TabPageOracle)

        txtAccessFilePath.Text = Space(0)
        txtAccessInitialFolder.Text = Space(0)
        txtAccessPassword.Text = Space(0)
        txtAccessTableName.Text = Space(0)
        txtAccessUserID.Text = Space(0)

        txtSQLDBName.Text = Space(0)
        txtSQLPassword.Text = Space(0)
        txtSQLServerName.Text = Space(0)
        txtSQLServerTableName.Text = Space(0)
        txtSQLUserID.Text = Space(0)

        txtOracleServiceName.Text = Space(0)
        txtOracleUserID.Text = Space(0)
        txtOraclePassword.Text = Space(0)
        txtOracleTableName.Text = Space(0)

        ' The type must be in mDBType before LoadDataBaseInfo runs, because that method picks the
        ' tab page from it.
        tmpGroup = gDBReportConfig.aGroup(mGroupIndex)
        mDBType = tmpGroup.aDBReport(mReportIndex).DataBaseInfo.dbDBType

        LoadDataBaseInfo(tmpGroup.aDBReport(mReportIndex))

        tmpGroup = Nothing

    End Sub

    ''' <summary>
    ''' Copies the trimmed values of the visible tab into the report entry, setting only the fields
    ''' of the current type. SQL Server, for example, leaves dbFilePath and the initial folder as
    ''' they were, while Access and Oracle blank dbInitialCatalog. A type matching no case writes
    ''' nothing.
    ''' </summary>
    Public Sub SaveFormObj()

        Dim tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo

        tmpReport = gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex)

        Select Case CStr(UCase$(mDBType))
            Case "ACCESS"
                tmpReport.EnableOpenFileDialog = chkAccessRuntimeSelectDB.Checked
                tmpReport.OpenFileDialogInitialFolder = Trim$(txtAccessInitialFolder.Text)

                tmpReport.DataBaseInfo.dbFilePath = Trim$(txtAccessFilePath.Text)
                'Use the Access file path as the data source
                tmpReport.DataBaseInfo.dbDataSource = Trim$(txtAccessFilePath.Text)

                tmpReport.DataBaseInfo.dbUserID = Trim$(txtAccessUserID.Text)
                tmpReport.DataBaseInfo.dbPassword = Trim$(txtAccessPassword.Text)
                tmpReport.DataBaseInfo.dbTableName = Trim$(txtAccessTableName.Text)

                ' The two Access cases differ only in the file pattern and description stored for
                ' the runtime open dialog: *.mdb here, *.accdb for ACCESS2007.
                tmpReport.OpenFileDialogSkeleton = "*.mdb"
                tmpReport.OpenFileDialogSkeletonDescription = "Microsoft Access 97-2003"

                tmpReport.DataBaseInfo.dbInitialCatalog = ""

            Case "ACCESS2007"
                tmpReport.EnableOpenFileDialog = chkAccessRuntimeSelectDB.Checked
                tmpReport.OpenFileDialogInitialFolder = Trim$(txtAccessInitialFolder.Text)

                tmpReport.DataBaseInfo.dbFilePath = Trim$(txtAccessFilePath.Text)
                'Use the Access file path as the data source
                tmpReport.DataBaseInfo.dbDataSource = Trim$(txtAccessFilePath.Text)

                tmpReport.DataBaseInfo.dbUserID = Trim$(txtAccessUserID.Text)
                tmpReport.DataBaseInfo.dbPassword = Trim$(txtAccessPassword.Text)
                tmpReport.DataBaseInfo.dbTableName = Trim$(txtAccessTableName.Text)

                tmpReport.OpenFileDialogSkeleton = "*.accdb"
                tmpReport.OpenFileDialogSkeletonDescription = "Microsoft Access"

                tmpReport.DataBaseInfo.dbInitialCatalog = ""

            Case "SQLSERVER"
                tmpReport.EnableOpenFileDialog = chkSQLServerRuntimeSelectDB.Checked

                ' SQL Server keeps the server name in dbDataSource and the database name in
                ' dbInitialCatalog, and LoadDataBaseInfo reads them back from the same fields.
                tmpReport.DataBaseInfo.dbDataSource = Trim$(txtSQLServerName.Text)
                tmpReport.DataBaseInfo.dbInitialCatalog = Trim$(txtSQLDBName.Text)

                tmpReport.DataBaseInfo.dbUserID = Trim$(txtSQLUserID.Text)
                tmpReport.DataBaseInfo.dbPassword = Trim$(txtSQLPassword.Text)
                tmpReport.DataBaseInfo.dbTableName = Trim$(txtSQLServerTableName.Text)

                tmpReport.OpenFileDialogSkeletonDescription = "SQLServer"

            Case "ORACLE"
                tmpReport.EnableOpenFileDialog = chkOracleRuntimeSelectDB.Checked

                ' The Oracle service name is stored as the data source.
                tmpReport.DataBaseInfo.dbDataSource = Trim$(txtOracleServiceName.Text)

                tmpReport.DataBaseInfo.dbUserID = Trim$(txtOracleUserID.Text)
                tmpReport.DataBaseInfo.dbPassword = Trim$(txtOraclePassword.Text)
                tmpReport.DataBaseInfo.dbTableName = Trim$(txtOracleTableName.Text)

                tmpReport.OpenFileDialogSkeletonDescription = "Oracle"
                tmpReport.DataBaseInfo.dbInitialCatalog = ""

        End Select

        tmpReport = Nothing

    End Sub

    ''' <summary>
    ''' Checks the required fields of the current type in order and stops at the first empty one. It
    ''' shows the matching message through MLMsgBox, records the control in mFocusObj and jumps to
    ''' CheckEndStage with mFlag still False. User ID and password are read but never required, and
    ''' a type matching no case returns True.
    ''' </summary>
    Public Function CheckFormObj() As Boolean

        Dim mNewSQLDBName As String
        Dim mNewFilePath As String
        Dim mNewUserID As String
        Dim mNewPassword As String
        Dim mNewTableName As String
        Dim mNewInitFolder As String

        Dim mResponse As MsgBoxResult

        Dim mFlag As Boolean

        mFlag = False
        mFocusObj = Nothing

        Select Case UCase$(mDBType)
            Case "ACCESS", "ACCESS2007"
                mNewFilePath = Trim$(txtAccessFilePath.Text)
                mNewUserID = Trim$(txtAccessUserID.Text)
                mNewPassword = Trim$(txtAccessPassword.Text)

                ' Because of Trim, a path made only of spaces counts as empty.
                If Len(mNewFilePath) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgAccessFilePathError", mResponse)
                    mFocusObj = txtAccessFilePath
                    GoTo CheckEndStage
                End If
                mNewTableName = Trim$(txtAccessTableName.Text)
                If Len(mNewTableName) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgTableNameError", mResponse)
                    mFocusObj = txtAccessTableName
                    GoTo CheckEndStage
                End If

                ' The initial folder is required only when runtime database selection is on, which
                ' is also the only time its box is enabled.
                If chkAccessRuntimeSelectDB.Checked = True Then

                    mNewInitFolder = Trim$(txtAccessInitialFolder.Text)
                    If Len(mNewInitFolder) = 0 Then
                        MLMsgBox(MsgBoxStyle.Critical, "msgInitFolderError", mResponse)
                        mFocusObj = txtAccessInitialFolder
                        GoTo CheckEndStage
                    End If

                End If

            Case "SQLSERVER"
                mNewFilePath = Trim$(txtSQLServerName.Text)
                mNewSQLDBName = Trim$(txtSQLDBName.Text)
                mNewUserID = Trim$(txtSQLUserID.Text)
                mNewPassword = Trim$(txtSQLPassword.Text)

                If Len(mNewFilePath) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgSQLServerNameError", mResponse)
                    mFocusObj = txtSQLServerName
                    GoTo CheckEndStage
                End If
                If Len(mNewSQLDBName) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgSQLDBNameError", mResponse)
                    mFocusObj = txtSQLDBName
                    GoTo CheckEndStage
                End If

                mNewTableName = Trim$(txtSQLServerTableName.Text)
                If Len(mNewTableName) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgTableNameError", mResponse)
                    mFocusObj = txtSQLServerTableName
                    GoTo CheckEndStage
                End If

            Case "ORACLE"
                mNewFilePath = Trim$(txtOracleServiceName.Text)
                mNewUserID = Trim$(txtOracleUserID.Text)
                mNewPassword = Trim$(txtOraclePassword.Text)

                If Len(mNewFilePath) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgOracleServiceNameError", mResponse)
                    mFocusObj = txtOracleServiceName
                    GoTo CheckEndStage
                End If

                mNewTableName = Trim$(txtOracleTableName.Text)
                If Len(mNewTableName) = 0 Then
                    MLMsgBox(MsgBoxStyle.Critical, "msgTableNameError", mResponse)
                    mFocusObj = txtOracleTableName
                    GoTo CheckEndStage
                End If

        End Select

        ' Reached only when every check for the type passed, since each failure skips this line
        ' through GoTo.
        mFlag = True

CheckEndStage:

        CheckFormObj = mFlag

    End Function

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        ' On failure CheckFormObj has already shown its message, so nothing else happens here.
        If CheckFormObj() = True Then
            SaveFormObj()
            mIsOK = True
            ' Ending the dialog through DialogResult, not Close, keeps the form and mIsOK readable
            ' by the caller. On failure the dialog stays open for correction.
            Me.DialogResult = DialogResult.OK
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Closes the dialog without saving, so mIsOK keeps the False set by LoadFormObj.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Lets the user pick the Access file and stores the path that Transfer2RelativeFilePath
    ''' produces for gProjectName.
    ''' </summary>
    Private Sub btnSelectAccessFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAccessFile.Click

        Dim mResult As DialogResult = New DialogResult
        Dim mAbsoultePath As String
        Dim mRelativePath As String

        Dim mDefalutPath As String

        ' The default start folder is relative, so it resolves against the current working
        ' directory. The DBSaver subfolder is used instead when it exists.
        mDefalutPath = "..\Project\" & gProjectName & "\dat"
        If System.IO.Directory.Exists(mDefalutPath & "\DBSaver") = True Then mDefalutPath = mDefalutPath & "\DBSaver"

        mAbsoultePath = Space(0)
        mRelativePath = Space(0)

        With OpenFileDialogAccess
            .InitialDirectory = mDefalutPath

            ' Exact-case comparison, so a type that matches neither case leaves the dialog's
            ' previous filter in place.
            Select Case mDBType
                Case "ACCESS"
                    .Filter = "Microsoft Access 97-2003(*.mdb)|*.mdb|All File(*.*)|*.*"
                Case "ACCESS2007"
                    .Filter = "Microsoft Access(*.accdb)|*.accdb|All File(*.*)|*.*"
            End Select

            .CheckFileExists = True

            ' Cancelling leaves txtAccessFilePath unchanged.
            mResult = .ShowDialog()
            If mResult = Windows.Forms.DialogResult.OK Then
                mAbsoultePath = .FileName
                Call Transfer2RelativeFilePath(mAbsoultePath, gProjectName, mRelativePath)

                txtAccessFilePath.Text = mRelativePath

            End If
            ' Runs whether or not a file was chosen. It resets the working directory to gAppDir,
            ' so the next relative default path resolves from the same place.
            ChDir(gAppDir)

        End With

    End Sub

    ''' <summary>
    ''' Fills the Access initial folder from a folder browser rooted at My Computer that offers no
    ''' new-folder button.
    ''' </summary>
    Private Sub btnAccessSelectInitFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessSelectInitFolder.Click
        Dim mPath As String
        Dim mResult As DialogResult = New DialogResult
        Dim mAbsoultePath As String
        Dim mRelativePath As String

        mAbsoultePath = Space(0)
        mRelativePath = Space(0)

        With FolderBrowserDialogAccess

            .RootFolder = Environment.SpecialFolder.MyComputer
            .ShowNewFolderButton = False
            mResult = .ShowDialog()
            If mResult = Windows.Forms.DialogResult.OK Then
                mPath = .SelectedPath
                ' A trailing backslash is added before conversion, so a selection such as C:\Data
                ' becomes C:\Data\ while C:\ stays as it is.
                If Microsoft.VisualBasic.Right(mPath, 1) <> "\" Then mPath = mPath & "\"

                Call Transfer2RelativeFilePath(mPath, gProjectName, mRelativePath)
                txtAccessInitialFolder.Text = mRelativePath
            End If

            ChDir(gAppDir)

        End With

    End Sub

    ''' <summary>
    ''' Adds back one tab page for the type and relies on LoadFormObj having removed all three
    ''' first. It maps the stored DataBaseInfo fields to that tab's boxes, the reverse of
    ''' SaveFormObj.
    ''' </summary>
    Public Sub LoadDataBaseInfo(ByVal tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo)

        Dim mEnableOpenFileDialog As Boolean
        Dim mOpenFileDialogInitialFolder As String

        Dim mDataBaseInfo As DBUtil.DataBaseInfo

        mEnableOpenFileDialog = tmpDBReportConfigReportInfo.EnableOpenFileDialog
        mOpenFileDialogInitialFolder = tmpDBReportConfigReportInfo.OpenFileDialogInitialFolder

        mDataBaseInfo = tmpDBReportConfigReportInfo.DataBaseInfo

        Select Case UCase$(mDBType)
            Case "ACCESS", "ACCESS2007"
                TabControlDB.TabPages.Add(TabPageAccess)

                ' Unlike the outer Select, this compares mDBType without upper-casing it, so a
                ' type in other casing keeps the tab's existing caption.
                Select Case mDBType
                    Case "ACCESS"
                        TabPageAccess.Text = "Microsoft Access 97-2003"
                    Case "ACCESS2007"
                        TabPageAccess.Text = "Microsoft Access"
                End Select

                txtAccessFilePath.Text = mDataBaseInfo.dbFilePath
                txtAccessUserID.Text = mDataBaseInfo.dbUserID
                txtAccessPassword.Text = mDataBaseInfo.dbPassword
                txtAccessTableName.Text = mDataBaseInfo.dbTableName

                ' Enabled is set directly as well as Checked, because assigning an unchanged
                ' Checked value raises no CheckedChanged event. The stored initial folder is shown
                ' only when runtime selection is on. Otherwise the box stays blank from
                ' LoadFormObj, and SaveFormObj will save that blank.
                chkAccessRuntimeSelectDB.Checked = mEnableOpenFileDialog
                txtAccessInitialFolder.Enabled = mEnableOpenFileDialog
                If mEnableOpenFileDialog = True Then
                    txtAccessInitialFolder.Text = mOpenFileDialogInitialFolder
                End If

            Case "SQLSERVER"
                TabControlDB.TabPages.Add(TabPageSQLServer)

                txtSQLServerName.Text = mDataBaseInfo.dbDataSource
                txtSQLDBName.Text = mDataBaseInfo.dbInitialCatalog

                txtSQLUserID.Text = mDataBaseInfo.dbUserID
                txtSQLPassword.Text = mDataBaseInfo.dbPassword
                txtSQLServerTableName.Text = mDataBaseInfo.dbTableName

                ' For SQL Server and Oracle only the checkbox is restored; no initial folder is
                ' loaded for these types.
                chkSQLServerRuntimeSelectDB.Checked = mEnableOpenFileDialog

            Case "ORACLE"
                TabControlDB.TabPages.Add(TabPageOracle)

                txtOracleServiceName.Text = mDataBaseInfo.dbDataSource

                txtOracleUserID.Text = mDataBaseInfo.dbUserID
                txtOraclePassword.Text = mDataBaseInfo.dbPassword
                txtOracleTableName.Text = mDataBaseInfo.dbTableName

                chkOracleRuntimeSelectDB.Checked = mEnableOpenFileDialog

        End Select

        mDataBaseInfo = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the initial-folder box editable only while runtime selection is checked.
    ''' </summary>
    Private Sub chkAccessRuntimeSelectDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccessRuntimeSelectDB.CheckedChanged
        txtAccessInitialFolder.Enabled = chkAccessRuntimeSelectDB.Checked
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps the form from switching to its context-help cursor after the help page
    ''' opens.
    ''' </summary>
    Private Sub frmConfigDataSourceDetail_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' F1 opens the same help topic as the title-bar help button.
    ''' </summary>
    Private Sub frmConfigDataSourceDetail_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)

    End Sub

End Class
