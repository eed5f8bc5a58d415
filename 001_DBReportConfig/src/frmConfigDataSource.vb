''' <summary>
''' Edits the data-source settings of one report in the global configuration as a wizard with three
''' steps: TabPage1, then one connection tab, then tabTable. LoadFormObj must run first, because it
''' sets the group and report indices that every later read and write goes through. It copies the
''' stored DataBaseInfo into the controls and calls RefreshFormObj. The type radio buttons also call
''' RefreshFormObj, which rebuilds the tab set and keeps mDBType in step with them. The Pre and Next
''' buttons check the fields of each page before moving on and fill the table list. OK runs
''' CheckFormObj, then SaveFormObj, which writes the controls back into gDBReportConfig.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmConfigDataSource

    ''' <summary>
    ''' Set True only by btnOK after a save. LoadFormObj resets it to False, so a reused form
    ''' instance cannot report an earlier success.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Indices into gDBReportConfig.aGroup and that group's aDBReport. Only LoadFormObj sets them,
    ''' so loading, saving and the table lookup all depend on it having run.
    ''' </summary>
    Dim mGroupIndex, mReportIndex As Integer
    Dim mTab0IsOK, mTab123IsOK, mTab4IsOK As Boolean
    ''' <summary>
    ''' Holds "ACCESS", "ACCESS2007", "SQLSERVER" or "ORACLE" once RefreshFormObj has run. The
    ''' Select Case tests elsewhere compare it case-sensitively, so it must stay upper case.
    ''' </summary>
    Public mDBType As String
    Dim mCurDir As String
    ''' <summary>
    ''' Control whose value failed the last check, or Nothing. btnOK calls its focus method
    ''' late-bound when CheckFormObj returns False.
    ''' </summary>
    Dim mFocusObj As Object
    ''' <summary>
    ''' Topic id that both help handlers pass to ShowHtmlHelp.
    ''' </summary>
    Dim mHelpID As Object = "15"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the controls from the report at the given indices and shows only the connection tab
    ''' for its stored type. It ends with RefreshFormObj, which sets the Next and folder controls
    ''' and rewrites mDBType from the radio buttons.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer)
        mIsOK = False
        mTab0IsOK = True
        mTab123IsOK = False
        mTab4IsOK = False
        mCurDir = CurDir()
        mGroupIndex = tmpGroupIndex : mReportIndex = tmpReportIndex

        Dim curDBReportGroup As DBReportConfigClassUtil.DBReportGroup = gDBReportConfig.aGroup(mGroupIndex)
        With Me
            ' Access is checked first as the default. If the stored type matches no case below,
            ' for example "MYSQL", this radio stays checked and RefreshFormObj turns mDBType into
            ' "ACCESS".
            .rdoAccess.Checked = True
            .cmbTableName.Items.Clear()
            .Tabs.SelectedTab = Me.TabPage1
            .btnPre.Enabled = False : .btnNext.Enabled = True

            ' Every connection tab and the table tab are taken out here; the Select below adds
            ' back only the one that matches. The tab order then ends as TabPage1, connection tab,
            ' tabTable.
            .Tabs.TabPages.Remove(Me.tabAccess)
            .Tabs.TabPages.Remove(Me.tabSQL)
            .Tabs.TabPages.Remove(Me.tabOracle)
            .Tabs.TabPages.Remove(Me.tabTable)

            .txtAccessFilePath.Text = Space(0)
            .txtAccessPassword.Text = Space(0)
            .txtAccessUserID.Text = Space(0)

            .txtOraclePassword.Text = Space(0)
            .txtOracleServiceName.Text = Space(0)
            .txtOracleUserID.Text = Space(0)

            .txtSQLDBName.Text = Space(0)
            .txtSQLPassword.Text = Space(0)
            .txtSQLServerName.Text = Space(0)
            .txtSQLUserID.Text = Space(0)

            .cmbTableName.Text = Space(0)

            .txtInitialFolder.Text = Space(0)
            .chkRuntimeSelectDB.Checked = False
        End With
        '加载数据库信息

        Dim dbInfo As DBUtil.DataBaseInfo = curDBReportGroup.aDBReport(mReportIndex).DataBaseInfo
        mDBType = dbInfo.dbDBType

        ' A report with no stored type is treated as the older Access file format.
        If mDBType Is Nothing Then
            mDBType = "ACCESS"
        End If

        ' The runtime file-selection setting applies to Access only. The folder is loaded only
        ' when that setting is on, so with it off the box stays empty.
        If gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).EnableOpenFileDialog Then
            Me.chkRuntimeSelectDB.Checked = True
            Me.txtInitialFolder.Text = gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogInitialFolder
        Else
            Me.chkRuntimeSelectDB.Checked = False
        End If

        ' UCase lets a stored "access2007" match. The raw value stays in mDBType until
        ' RefreshFormObj replaces it with the upper-case name of the checked radio.
        Select Case UCase(mDBType)
            Case "ACCESS", "ACCESS2007"
                ' Both Access versions share tabAccess. Exactly one of the two radios ends up
                ' checked.
                Me.rdoAccess.Checked = (UCase(mDBType) = "ACCESS")
                Me.rdoAccess2007.Checked = (UCase(mDBType) = "ACCESS2007")
                Me.txtAccessFilePath.Text = dbInfo.dbFilePath
                Me.txtAccessUserID.Text = dbInfo.dbUserID
                Me.txtAccessPassword.Text = dbInfo.dbPassword
                Me.Tabs.TabPages.Add(Me.tabAccess)
            Case "SQLSERVER"
                Me.rdoSQLServer.Checked = True
                Me.txtSQLServerName.Text = dbInfo.dbDataSource
                Me.txtSQLDBName.Text = dbInfo.dbInitialCatalog
                Me.txtSQLUserID.Text = dbInfo.dbUserID
                Me.txtSQLPassword.Text = dbInfo.dbPassword
                Me.Tabs.TabPages.Add(Me.tabSQL)
            Case "ORACLE"
                Me.rdoOracle.Checked = True
                Me.txtOracleServiceName.Text = dbInfo.dbDataSource
                Me.txtOracleUserID.Text = dbInfo.dbUserID
                Me.txtOraclePassword.Text = dbInfo.dbPassword
                Me.Tabs.TabPages.Add(Me.tabOracle)
        End Select
        ' The table tab is always added last, after whichever connection tab was added.
        Me.Tabs.TabPages.Add(Me.tabTable)
        Me.cmbTableName.Text = dbInfo.dbTableName
        dbInfo = Nothing

        ' Calling this a second time rebuilds the same tabs from the radio states and normalises
        ' mDBType.
        RefreshFormObj()
        curDBReportGroup = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when every required field is non-blank after Trim. On the first failure it
    ''' shows the message for that resource key, records the control in mFocusObj and leaves through
    ''' Exit Function, so the result is False. Checks run in this order: initial folder, connection
    ''' fields, table name. User ID and password are never required.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim tmpAccessDBName, tmpSQLServerName, tmpTableName As String
        Dim tmpInitialFolder, tmpUserID, tmpPassword As String
        Dim tmpFlag As Boolean = False
        Dim tmpSQLDBName As String
        mFocusObj = Nothing
        ' The initial folder is required only when runtime selection is on for an Access type. For
        ' the other types the checkbox is ignored here.
        If mDBType = "ACCESS" Or mDBType = "ACCESS2007" Then
            If Me.chkRuntimeSelectDB.Checked Then
                tmpInitialFolder = Trim(Me.txtInitialFolder.Text)
                If Len(tmpInitialFolder) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgInitFolderError", tmpMsgBoxResult)
                    mFocusObj = Me.txtInitialFolder
                    Exit Function
                End If
            End If
        End If
        Select Case mDBType
            Case "ACCESS", "ACCESS2007"
                tmpAccessDBName = Trim(Me.txtAccessFilePath.Text)
                tmpUserID = Trim(Me.txtAccessUserID.Text)
                tmpPassword = Trim(Me.txtAccessPassword.Text)
                If Len(tmpAccessDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgAccessFilePathError", tmpMsgBoxResult)
                    mFocusObj = Me.txtAccessFilePath
                    Exit Function
                End If
            Case "SQLSERVER"
                tmpSQLServerName = Trim(Me.txtSQLServerName.Text)
                tmpSQLDBName = Trim(Me.txtSQLDBName.Text)
                tmpUserID = Trim(Me.txtSQLUserID.Text)
                tmpPassword = Trim(Me.txtSQLPassword.Text)
                If Len(tmpSQLServerName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLServerNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtSQLServerName
                    Exit Function
                End If
                ' SQLSERVER needs both a server name and a database name. ORACLE needs only a
                ' service name.
                If Len(tmpSQLDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLDBNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtSQLDBName
                    Exit Function
                End If

            Case "ORACLE"
                tmpSQLServerName = Trim(Me.txtOracleServiceName.Text)
                tmpUserID = Trim(Me.txtOracleUserID.Text)
                tmpPassword = Trim(Me.txtOraclePassword.Text)
                If Len(tmpSQLServerName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgOracleServiceNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtOracleServiceName
                    Exit Function
                End If
        End Select

        ' Every type needs a table name, whether typed in or picked from the list.
        tmpTableName = Trim(Me.cmbTableName.Text)
        If Len(tmpTableName) = 0 Then
            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgTableNameError", tmpMsgBoxResult)
            mFocusObj = Me.cmbTableName
            Exit Function
        End If
        tmpFlag = True
        Return tmpFlag
    End Function

    ''' <summary>
    ''' Writes the controls back into the report at mGroupIndex/mReportIndex. It does no checking of
    ''' its own, so it must follow a True result from CheckFormObj, as in btnOK.
    ''' </summary>
    Public Sub SaveFormObj()
        Dim tmpUBound, tmpIndex As Integer
        Dim curDBReportGroup As DBReportConfigClassUtil.DBReportGroup = gDBReportConfig.aGroup(mGroupIndex)
        ' The type name is stored both on the report (dbDBTypeName) and on its DataBaseInfo
        ' (dbDBType).
        curDBReportGroup.aDBReport(mReportIndex).dbDBTypeName = mDBType

        Dim dbInfo As DBUtil.DataBaseInfo = curDBReportGroup.aDBReport(mReportIndex).DataBaseInfo

        dbInfo.dbDBType = mDBType
        ' The file pattern and description are set only for the two Access types. If runtime
        ' selection is on for a server type, those two values stay as they were.
        If Me.chkRuntimeSelectDB.Checked Then
            gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).EnableOpenFileDialog = True
            gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogInitialFolder = Trim(Me.txtInitialFolder.Text)
            If dbInfo.dbDBType = "ACCESS" Then
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeleton = "*.mdb"
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeletonDescription = "Microsoft Access 97-2003"
            End If
            If dbInfo.dbDBType = "ACCESS2007" Then
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeleton = "*.accdb"
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeletonDescription = "Microsoft Access"
            End If
        Else
            ' The description is not cleared here. For SQLSERVER and ORACLE it is overwritten in
            ' the Select below.
            gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).EnableOpenFileDialog = False
            gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogInitialFolder = ""
            gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeleton = ""
        End If
        ' Copies provider, driver, date function, delimiter and security defaults from the first
        ' gDataBaseInfo entry whose type equals mDBType exactly. If no entry matches, those fields
        ' keep their previous values.
        tmpUBound = UBound(gDataBaseInfo)
        For tmpIndex = 0 To tmpUBound
            If mDBType = gDataBaseInfo(tmpIndex).dbDBType Then
                dbInfo.dbProvider = gDataBaseInfo(tmpIndex).dbProvider
                dbInfo.dbDriver = gDataBaseInfo(tmpIndex).dbDriver
                dbInfo.dbDateFunctionName = gDataBaseInfo(tmpIndex).dbDateFunctionName
                dbInfo.dbNoFieldNameDelimiter = gDataBaseInfo(tmpIndex).dbNoFieldNameDelimiter
                dbInfo.dbNoTableNameDelimiter = gDataBaseInfo(tmpIndex).dbNoTableNameDelimiter
                dbInfo.dbPersistSecurityInfo = gDataBaseInfo(tmpIndex).dbPersistSecurityInfo
                Exit For
            End If
        Next

        Select Case mDBType
            Case "ACCESS", "ACCESS2007"
                ' For Access the file path goes into both dbFilePath and dbDataSource, and the
                ' catalog is blanked.
                dbInfo.dbFilePath = Trim(Me.txtAccessFilePath.Text)
                dbInfo.dbDataSource = Trim(Me.txtAccessFilePath.Text)
                dbInfo.dbUserID = Trim(Me.txtAccessUserID.Text)
                dbInfo.dbPassword = Trim(Me.txtAccessPassword.Text)
                dbInfo.dbInitialCatalog = ""
            Case "SQLSERVER"
                ' The server branches leave dbFilePath untouched. For SQLSERVER the catalog takes
                ' the database name.
                dbInfo.dbDataSource = Trim(Me.txtSQLServerName.Text)
                dbInfo.dbInitialCatalog = Trim(Me.txtSQLDBName.Text)
                dbInfo.dbUserID = Trim(Me.txtSQLUserID.Text)
                dbInfo.dbPassword = Trim(Me.txtSQLPassword.Text)
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeletonDescription = "SQLServer"
            Case "ORACLE"
                dbInfo.dbDataSource = Trim(Me.txtOracleServiceName.Text)
                dbInfo.dbUserID = Trim(Me.txtOracleUserID.Text)
                dbInfo.dbPassword = Trim(Me.txtOraclePassword.Text)
                gDBReportConfig.aGroup(mGroupIndex).aDBReport(mReportIndex).OpenFileDialogSkeletonDescription = "Oracle"
                dbInfo.dbInitialCatalog = ""
        End Select
        ' The table name is saved for every type after the type-specific fields.
        dbInfo.dbTableName = Trim(Me.cmbTableName.Text)
        dbInfo = Nothing
        curDBReportGroup = Nothing
    End Sub
    ''' <summary>
    ''' Each type radio calls RefreshFormObj so that the connection tab and mDBType follow the new
    ''' choice at once.
    ''' </summary>
    Private Sub rdoAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAccess.Click
        RefreshFormObj()
    End Sub

    Private Sub rdoAccess2007_Click(sender As Object, e As EventArgs) Handles rdoAccess2007.Click
        RefreshFormObj()
    End Sub

    Private Sub rdoOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOracle.Click
        RefreshFormObj()
    End Sub

    Private Sub rdoSQLServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSQLServer.Click
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Takes out the connection tabs and the table tab, then adds back the tab for the checked
    ''' radio followed by tabTable, and sets mDBType to match. The folder controls start disabled
    ''' and are turned back on only for Access with runtime selection on. Next is disabled only when
    ''' tabTable is the selected tab.
    ''' </summary>
    Public Sub RefreshFormObj()
        With Me
            .txtInitialFolder.Enabled = False
            .btnSelectInitFolder.Enabled = False

            If Not .tabAccess Is Nothing Then
                .Tabs.TabPages.Remove(.tabAccess)
            End If

            If Not .tabSQL Is Nothing Then
                .Tabs.TabPages.Remove(.tabSQL)
            End If

            If Not .tabOracle Is Nothing Then
                .Tabs.TabPages.Remove(.tabOracle)
            End If

            ' tabTable is removed and added again so that it always follows the connection tab
            ' just added.
            .Tabs.TabPages.Remove(.tabTable)

            ' rdoAccess is tested after rdoAccess2007 is set only if it is checked. Since the
            ' radios are exclusive, mDBType takes one of the two Access names.
            If .rdoAccess.Checked Or .rdoAccess2007.Checked Then
                If .rdoAccess.Checked Then
                    mDBType = "ACCESS"
                End If
                If .rdoAccess2007.Checked Then
                    mDBType = "ACCESS2007"
                End If
                .tabAccess.Enabled = True
                .tabSQL.Enabled = False
                .tabOracle.Enabled = False
                .Tabs.TabPages.Add(.tabAccess)
                .Tabs.TabPages.Add(.tabTable)
                'chkRuntimeSelectDB
                If .chkRuntimeSelectDB.Checked Then
                    .txtInitialFolder.Enabled = True
                    .btnSelectInitFolder.Enabled = True
                End If
            End If
            If .rdoSQLServer.Checked Then
                mDBType = "SQLSERVER"
                .tabAccess.Enabled = False
                .tabOracle.Enabled = False
                .tabSQL.Enabled = True
                .Tabs.TabPages.Add(.tabSQL)
                .Tabs.TabPages.Add(.tabTable)
            End If

            If .rdoOracle.Checked Then
                mDBType = "ORACLE"
                .tabOracle.Enabled = True

                .tabAccess.Enabled = False
                .tabSQL.Enabled = False
                .Tabs.TabPages.Add(.tabOracle)
                .Tabs.TabPages.Add(.tabTable)
            End If
            ' Next stays enabled on every page except the last one, the table page.
            Select Case Me.Tabs.SelectedTab.Name
                Case Me.tabTable.Name
                    .btnNext.Enabled = False
                Case Else
                    .btnNext.Enabled = True
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Steps back one page. From tabTable it returns to the connection tab for mDBType, from any
    ''' connection tab to TabPage1, and on TabPage1 it only resets the buttons.
    ''' </summary>
    Private Sub btnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPre.Click
        Select Case Me.Tabs.SelectedTab.Name
            Case Me.TabPage1.Name
                Me.btnPre.Enabled = False
                Me.btnNext.Enabled = True
            Case Me.tabAccess.Name, Me.tabSQL.Name, Me.tabOracle.Name
                Me.Tabs.SelectedTab = Me.TabPage1
                Me.btnPre.Enabled = False
                Me.btnNext.Enabled = True
            ' Pre stays enabled here because TabPage1 is still one step back.
            Case Me.tabTable.Name
                Select Case mDBType
                    Case "ACCESS", "ACCESS2007"
                        Me.Tabs.SelectedTab = Me.tabAccess
                    Case "SQLSERVER"
                        Me.Tabs.SelectedTab = Me.tabSQL
                    Case "ORACLE"
                        Me.Tabs.SelectedTab = Me.tabOracle
                End Select
                Me.btnPre.Enabled = True
                Me.btnNext.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Checks the current page before moving forward. Leaving TabPage1 needs the initial folder
    ''' when runtime Access selection is on. Leaving a connection tab needs its required fields, and
    ''' the table list is filled before tabTable is shown.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim tmpAccessDBName, tmpSQLServerName, tmpSQLDBName, tmpUserID, tmpPassword As String
        Dim tmpInitialFolder As String
        Select Case Me.Tabs.SelectedTab.Name
            Case Me.TabPage1.Name
                If Me.mDBType = "ACCESS" Or Me.mDBType = "ACCESS2007" Then
                    If Me.chkRuntimeSelectDB.Checked Then
                        tmpInitialFolder = Trim(Me.txtInitialFolder.Text)
                        If Len(tmpInitialFolder) = 0 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgInitFolderError", tmpMsgBoxResult)
                            mFocusObj = Me.txtInitialFolder
                            Exit Sub
                        End If
                    End If
                End If
                Select Case Me.mDBType
                    Case "ACCESS", "ACCESS2007"
                        Me.Tabs.SelectedTab = Me.tabAccess
                    Case "SQLSERVER"
                        Me.Tabs.SelectedTab = Me.tabSQL
                    Case "ORACLE"
                        Me.Tabs.SelectedTab = Me.tabOracle
                End Select
                Me.btnPre.Enabled = True
                Me.btnNext.Enabled = True
            Case Me.tabAccess.Name, Me.tabSQL.Name, Me.tabOracle.Name
                Select Case Me.mDBType
                    Case "ACCESS", "ACCESS2007"
                        tmpAccessDBName = Trim(Me.txtAccessFilePath.Text)
                        tmpUserID = Trim(Me.txtAccessUserID.Text)
                        tmpPassword = Trim(Me.txtAccessPassword.Text)
                        If Len(tmpAccessDBName) = 0 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgAccessFilePathError", tmpMsgBoxResult)
                            mFocusObj = Me.txtAccessFilePath
                            Exit Sub
                        End If
                    Case "SQLSERVER"
                        tmpSQLServerName = Trim(Me.txtSQLServerName.Text)
                        tmpSQLDBName = Trim(Me.txtSQLDBName.Text)
                        tmpUserID = Trim(Me.txtSQLUserID.Text)
                        tmpPassword = Trim(Me.txtSQLPassword.Text)
                        If Len(tmpSQLServerName) = 0 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLServerNameError", tmpMsgBoxResult)
                            mFocusObj = Me.txtSQLServerName
                            Exit Sub
                        End If
                        If Len(tmpSQLDBName) = 0 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLDBNameError", tmpMsgBoxResult)
                            mFocusObj = Me.txtSQLDBName
                            Exit Sub
                        End If
                    Case "ORACLE"
                        tmpSQLServerName = Trim(Me.txtOracleServiceName.Text)
                        tmpUserID = Trim(Me.txtOracleUserID.Text)
                        tmpPassword = Trim(Me.txtOraclePassword.Text)
                        If Len(tmpSQLServerName) = 0 Then
                            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgOracleServiceNameError", tmpMsgBoxResult)
                            mFocusObj = Me.txtSQLServerName
                            Exit Sub
                        End If
                End Select
                ' If any tables are returned, the first one becomes selected. That replaces the
                ' table name LoadFormObj put in the combo.
                GetReportTables2ComboBox()
                Me.Tabs.SelectedTab = Me.tabTable
                Me.btnPre.Enabled = True
                Me.btnNext.Enabled = False
            ' On the last page Next does nothing but keep the buttons in their final state.
            Case Me.tabTable.Name

                Me.btnPre.Enabled = True
                Me.btnNext.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The dialog ends through DialogResult, not closed, so the caller can read mIsOK and mDBType afterwards. The
    ''' modified flag and the Save menu are set only after a successful save.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SaveFormObj runs only after a successful check, so a failed check writes nothing into
        ' gDBReportConfig.
        If CheckFormObj() Then
            SaveFormObj()
            mIsOK = True
            Me.DialogResult = DialogResult.OK
            ' Marks the whole configuration as changed and turns on the main form's Save menu
            ' item.
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Else
            ' Puts the cursor on the field that CheckFormObj rejected.
            If mFocusObj IsNot Nothing Then
                mFocusObj.focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ending without saving leaves mIsOK False, as LoadFormObj set it.
    ''' </summary>
    Private Sub btnCanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Clicking the table tab rebuilds the tab set and updates the Next button through
    ''' RefreshFormObj.
    ''' </summary>
    Private Sub tabTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTable.Click
        RefreshFormObj()
    End Sub


    ''' <summary>
    ''' Lets the user pick the Access file and stores it as a path relative to the project, through
    ''' Transfer2RelativeFilePath. The filter shown depends on which Access version mDBType names.
    ''' </summary>
    Private Sub btnSelectAccessFile_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnSelectAccessFile.Click
        Dim tmpFileName, tmpRelativeFullPath, tmpRelativePath As String
        Dim tmpDialogResult As DialogResult
        tmpDialogResult = Nothing
        ' The start folder is relative to the current directory. For project "Sales" it is
        ' "..\Project\Sales\dat", or "..\Project\Sales\dat\DBSaver" when that subfolder exists.
        tmpRelativePath = "..\Project\" & gProjectName & "\dat"
        If System.IO.Directory.Exists(tmpRelativePath & "\DBSaver") Then
            tmpRelativePath = tmpRelativePath & "\DBSaver"
        End If
        tmpFileName = Space(0)
        tmpRelativeFullPath = Space(0)
        With Me.OpenFileDialogAccess
            .InitialDirectory = tmpRelativePath
            If mDBType = "ACCESS" Then
                .Filter = "Microsoft Access 97-2003(*.mdb)|*.mdb|All File(*.*)|*.*"
            End If
            If mDBType = "ACCESS2007" Then
                .Filter = "Microsoft Access(*.accdb)|*.accdb|All File(*.*)|*.*"
            End If
            ' The dialog only accepts a file that already exists.
            .CheckFileExists = True
            tmpDialogResult = .ShowDialog()
            If tmpDialogResult = Windows.Forms.DialogResult.OK Then
                tmpFileName = .FileName
                ' The path shown in the textbox is the converted relative one, not the absolute
                ' name the dialog returned.
                Transfer2RelativeFilePath(tmpFileName, gProjectName, _
                        tmpRelativeFullPath)
                Me.txtAccessFilePath.Text = tmpRelativeFullPath
            End If
        End With
        ' The current directory is reset to gAppDir whether or not the dialog was cancelled, so
        ' later relative paths resolve from the application folder.
        ChDir(gAppDir)
    End Sub

    Private Sub btnGetTables_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnGetTables.Click
        ' Loads the table list on demand, using the same checks as the Next button.
        GetReportTables2ComboBox()
    End Sub

    ''' <summary>
    ''' Checks the connection fields for mDBType, then asks DBReportConfigUtil.GetReportTables for
    ''' the table names and loads them into cmbTableName. For server types, tmpAccessDBName carries
    ''' the server or service name, and mDBType tells GetReportTables how to read it.
    ''' </summary>
    Public Sub GetReportTables2ComboBox()
        Dim object1 As New DBReportConfigUtil
        Dim tmpAccessDBName, tmpOraServiceName, tmpSQLServerName, tmpSQLDBName, tmpTableName As String
        Dim tmpUserID, tmpPassword As String
        tmpAccessDBName = Space(0) : tmpSQLDBName = Space(0)
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim tmpOK As Boolean
        Dim tmpTableObj As String
        Dim aTableNameArray() As String
        tmpUserID = Space(0) : tmpPassword = Space(0) : aTableNameArray = Nothing
        ' Only the fields the selected type needs are tested. A blank one shows the same message
        ' key as CheckFormObj and ends the call before any connection is tried.
        Select Case mDBType
            Case "ACCESS", "ACCESS2007"
                tmpAccessDBName = Trim(Me.txtAccessFilePath.Text)
                tmpUserID = Trim(Me.txtAccessUserID.Text)
                tmpPassword = Trim(Me.txtAccessPassword.Text)
                If Len(tmpAccessDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgAccessFilePathError", tmpMsgBoxResult)
                    Exit Sub
                End If
            Case "SQLSERVER"
                tmpAccessDBName = Trim(Me.txtSQLServerName.Text)
                tmpSQLDBName = Trim(Me.txtSQLDBName.Text)
                tmpUserID = Trim(Me.txtSQLUserID.Text)
                tmpPassword = Trim(Me.txtSQLPassword.Text)
                If Len(tmpAccessDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLServerNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtSQLServerName
                    Exit Sub
                End If
                If Len(tmpSQLDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSQLDBNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtSQLDBName
                    Exit Sub
                End If
            Case "ORACLE"
                tmpAccessDBName = Trim(Me.txtOracleServiceName.Text)
                tmpUserID = Trim(Me.txtOracleUserID.Text)
                tmpPassword = Trim(Me.txtOraclePassword.Text)
                If Len(tmpAccessDBName) = 0 Then
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgOracleServiceNameError", tmpMsgBoxResult)
                    mFocusObj = Me.txtSQLServerName
                    Exit Sub
                End If
        End Select
        ' The array is filled through the third argument, and the Boolean result says whether the
        ' lookup worked.
        tmpOK = object1.GetReportTables(mGroupIndex, mReportIndex, aTableNameArray, mDBType, tmpAccessDBName, _
                tmpSQLDBName, tmpUserID, tmpPassword)
        ' The list is cleared even when the lookup fails, so a failed lookup leaves it empty.
        Me.cmbTableName.Items.Clear()
        If tmpOK Then
            If Not aTableNameArray Is Nothing Then
                For Each tmpTableObj In aTableNameArray
                    Me.cmbTableName.Items.Add(tmpTableObj)
                Next tmpTableObj
                ' The first table is selected only when at least one name came back. With an empty
                ' array, the combo keeps whatever text it had.
                If Me.cmbTableName.Items.Count > 0 Then
                    Me.cmbTableName.SelectedIndex = 0
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables the folder controls only while the checkbox and one of the Access radios are both
    ''' checked, matching the rule in RefreshFormObj.
    ''' </summary>
    Private Sub chkRuntimeSelectDB_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRuntimeSelectDB.CheckStateChanged
        If Me.chkRuntimeSelectDB.Checked And (Me.rdoAccess.Checked Or Me.rdoAccess2007.Checked) Then
            Me.txtInitialFolder.Enabled = True
            Me.btnSelectInitFolder.Enabled = True
        Else
            Me.txtInitialFolder.Enabled = False
            Me.btnSelectInitFolder.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the initial folder for runtime file selection, starting from the computer
    ''' root with no New Folder button. The result is stored as a project-relative path through
    ''' Transfer2RelativeFilePath, and the current directory is then reset to gAppDir.
    ''' </summary>
    Private Sub btnSelectInitFolder_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnSelectInitFolder.Click
        Dim tmpFileName, tmpRelativeFullPath, tmpRelativePath As String
        Dim tmpDialogResult As DialogResult
        tmpDialogResult = Nothing
        tmpRelativePath = "..\Project\" & gProjectName
        tmpFileName = Space(0)
        tmpRelativeFullPath = Space(0)
        With Me.FolderBrowserDialogAccess
            .RootFolder = Environment.SpecialFolder.MyComputer
            .ShowNewFolderButton = False
            tmpDialogResult = .ShowDialog()
            If tmpDialogResult = DialogResult.OK Then
                tmpFileName = .SelectedPath & "\"
                Transfer2RelativeFilePath(tmpFileName, gProjectName, _
                        tmpRelativeFullPath)
                Me.txtInitialFolder.Text = tmpRelativeFullPath.ToString
            End If
        End With
        ChDir(gAppDir)
    End Sub

	''' <summary>
	''' Setting Cancel keeps the form out of the context-help cursor mode once the help page is
	''' shown.
	''' </summary>
	Private Sub frmConfigDataSource_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
		ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
		e.Cancel = True
	End Sub

	''' <summary>
	''' Handles F1 by opening the same help topic as the title-bar help button.
	''' </summary>
	Private Sub frmConfigDataSource_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
	End Sub
End Class
