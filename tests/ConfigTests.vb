''' <summary>
''' Runs the report editor against a throwaway Access file. OpenNewRpl builds that file, its
''' settings file and the editor's shared globals: the connection, the group array and the forms.
''' Each test that uses the editor's state calls it first to replace whatever an earlier test left.
''' The tests then set gDBReportConfig.aGroup directly and drive a save, a reread, a dialog check or
''' a project close. The save tests run SaveDBSetting2MDB, then OpenProj, then
''' ReadDBReportAllGroupSetting, so what they assert has come back out of the tables rather than
''' from the objects that were saved.
''' </summary>
Public Class ConfigTests

    ' An empty DBReport.rpl of the template's two tables, open as the editor's settings file, and the editor's main window.
    Private Function OpenNewRpl() As String
        ' GetTempFileName creates an empty file, and its path serves as the Access file. The same
        ' path with ".set" appended is the settings file, so one name ties the two together.
        Dim tmpPath As String = Path.GetTempFileName()
        Dim tmpConn = DBReportConfig.OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", "")
        ' These column sets are what the save writes into. One test drops Report and recreates it
        ' with fewer columns so that the save fails.
        DBReportConfig.OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Groups] ([Seq] INT, [GroupName] TEXT, [GroupDsc] TEXT)", Nothing, Nothing)
        DBReportConfig.OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT)", Nothing, Nothing)
        ' The settings file gets only the DataBaseType section, with ACCESS as DBType1.
        File.WriteAllText(tmpPath & ".set", "[DataBaseType]" & vbCrLf & "DBType1=ACCESS" & vbCrLf)
        ' The global path is set before ReadDBReportSetSetting, which is given no path of its own.
        DBReportConfig.DBReportGlobal.gDBReportSystemSetingsFilePath = tmpPath & ".set"
        DBReportConfig.MLDNetUtil.MLInit("DBReportConfig", tmpPath & ".set", "DBReportMLText", "DBReportMLMsgBox")
        DBReportConfig.MLDNetUtil.DisableMsgBox = DBReportConfig.MLDNetUtil.clsDisableMsgBox.Yes
        Call New DBReportConfig.DBReportSettingUtil().ReadDBReportSetSetting()
        ' Later tests reach gfrmDBReportConfigMain, gfrmConfigQuery and gfrmConfigAddNew through
        ' DBReportConfigGlobal only after this call.
        DBReportConfig.DBReportConfigMain.NewDBReportConfingForms()
        ' A fresh config object drops any groups left by an earlier test. It gets the connection
        ' opened above, which the save then writes through.
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig = New DBReportConfig.DBReportConfigClassUtil.DBReportConfig
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.Conn = tmpConn
        Return tmpPath
    End Function

    ''' <summary>
    ''' Name and ReportName get the same value, and ReportDsc is the name plus " report", so R2
    ''' gives "R2 report". The chart type is set even for TEXT reports.
    ''' </summary>
    Private Function NewReport(ByVal tmpName As String, ByVal tmpType As String) As DBReportConfig.DBReportConfigClassUtil.DBReportConfigReportInfo
        Dim tmpReport As New DBReportConfig.DBReportConfigClassUtil.DBReportConfigReportInfo
        tmpReport.Name = tmpName
        tmpReport.ReportName = tmpName
        tmpReport.ReportDsc = tmpName & " report"
        tmpReport.ReportType = tmpType
        tmpReport.DBReportConfigGcf.ChartType = "DateTimeChart"
        Return tmpReport
    End Function

    <Fact>
    Public Sub GroupsAndReportsSavedToTheRplAreReadBack()
        Dim tmpPath As String = OpenNewRpl()
        Dim tmpGroup As New DBReportConfig.DBReportConfigClassUtil.DBReportGroup
        tmpGroup.GroupName = "G1"
        tmpGroup.GroupDsc = "First group"
        ' Two reports of different types share one group, so the reread must keep both their order
        ' and their types.
        tmpGroup.aDBReport = {NewReport("R1", "TEXT"), NewReport("R2", "CHART")}
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.aGroup = {tmpGroup}

        ' The test saves, reopens the same file and rereads it, so the values asserted below come
        ' from the tables and not from the objects above.
        Assert.True(New DBReportConfig.DBReportConfigUtil().SaveDBSetting2MDB())
        DBReportConfig.DBReportConfigMain.OpenProj(tmpPath)
        Call New DBReportConfig.DBReportConfigUtil().ReadDBReportAllGroupSetting()

        With DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.aGroup(0)
            Assert.Equal({"G1", "First group"}, {.GroupName, .GroupDsc})
            Assert.Equal({"R1", "R2"}, {.aDBReport(0).Name, .aDBReport(1).Name})
            Assert.Equal({"TEXT", "CHART"}, {.aDBReport(0).ReportType, .aDBReport(1).ReportType})
            Assert.Equal("R2 report", .aDBReport(1).ReportDsc)
            Assert.Equal("DateTimeChart", .aDBReport(1).DBReportConfigGcf.ChartType)
        End With
    End Sub

    <Fact>
    Public Sub ASaveThatCannotWriteAReportFailsAndKeepsTheChangesToSave()
        OpenNewRpl()
        With DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig
            ' A Report table without the IsDisabled column takes no report.
            DBReportConfig.OleDBDNetUtil.OpenMDBOleDbDataTable(.Conn, "TEXT", "DROP TABLE [Report]", Nothing, Nothing)
            DBReportConfig.OleDBDNetUtil.OpenMDBOleDbDataTable(.Conn, "TEXT", "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT)", Nothing, Nothing)
            .aGroup = {New DBReportConfig.DBReportConfigClassUtil.DBReportGroup With {.GroupName = "G1", .aDBReport = {NewReport("R1", "TEXT")}}}
        End With
        ' gIsModified is raised by hand so the test can see that a failed save leaves it set.
        DBReportConfig.DBReportGlobal.gIsModified = True

        Assert.False(New DBReportConfig.DBReportConfigUtil().SaveDBSetting2MDB())
        Assert.True(DBReportConfig.DBReportGlobal.gIsModified)
    End Sub

    <Fact>
    Public Sub APastedReportGetsItsOwnPageSettingsAndTheSourcesLogin()
        OpenNewRpl()
        Dim tmpSource = NewReport("R1", "TEXT")
        tmpSource.PrinterPageSetting.Landscape = True
        tmpSource.DataBaseInfo.dbUserID = "reader"
        tmpSource.DataBaseInfo.dbPassword = "pw"
        ' With As New, each of the two names gets its own group object.
        Dim tmpGroup1, tmpGroup2 As New DBReportConfig.DBReportConfigClassUtil.DBReportGroup
        tmpGroup1.GroupName = "G1"
        tmpGroup1.aDBReport = {tmpSource}
        tmpGroup2.GroupName = "G2"
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.aGroup = {tmpGroup1, tmpGroup2}

        Dim tmpCopy As DBReportConfig.DBReportConfigClassUtil.DBReportConfigReportInfo = Nothing
        With DBReportConfig.DBReportConfigGlobal.gfrmDBReportConfigMain
            .LoadFormObj()
            ' CopyReport fills tmpCopy through its argument, and the paste is given tmpCopy.Copy
            ' rather than tmpCopy itself.
            .CopyReport("G1", "R1", tmpCopy)
            Assert.True(.PasteReport("G2", tmpCopy.Copy))
        End With

        ' The source keeps its Landscape setting after the paste. The pasted report in G2 carries
        ' the source's user ID and password.
        Assert.True(tmpSource.PrinterPageSetting.Landscape)
        With tmpGroup2.aDBReport(0).DataBaseInfo
            Assert.Equal({"reader", "pw"}, {.dbUserID, .dbPassword})
        End With
    End Sub

    <Fact>
    Public Sub AQueryVariablesLengthIsShownAgainWhenTheSavedReportIsReopened()
        Dim tmpPath As String = OpenNewRpl()
        Dim tmpReport = NewReport("R1", "TEXT")
        Dim tmpVariable As New DBReportConfig.DBReportConfigClassUtil.QueryTextVariableDef
        tmpVariable.QueryFieldDataDef.FieldType = "N"
        tmpVariable.QueryFieldDataDef.DataLength = 6
        tmpVariable.UIControl_Length = 6
        ' The numeric variable has data length 6 and control length 6, and the filter text holds
        ' the placeholder {1}.
        tmpReport.QueryTextFilterStr = "Temp < {1}"
        tmpReport.aQueryTextVariableDef = {tmpVariable}
        Dim tmpGroup As New DBReportConfig.DBReportConfigClassUtil.DBReportGroup
        tmpGroup.GroupName = "G1"
        tmpGroup.aDBReport = {tmpReport}
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.aGroup = {tmpGroup}

        Assert.True(New DBReportConfig.DBReportConfigUtil().SaveDBSetting2MDB())
        DBReportConfig.DBReportConfigMain.OpenProj(tmpPath)
        Call New DBReportConfig.DBReportConfigUtil().ReadDBReportAllGroupSetting()

        With DBReportConfig.DBReportConfigGlobal.gfrmConfigQuery
            .LoadFormObj(0, 0)
            ' Column 3 of the first variable row must show the length as the text "6" after the
            ' save and reread.
            Assert.Equal("6", .lstVariables.Items(0).SubItems(3).Text)
        End With
    End Sub

    <Fact>
    Public Sub AGroupNeedsANameNoOtherGroupHas()
        OpenNewRpl()
        Dim tmpGroup As New DBReportConfig.DBReportConfigClassUtil.DBReportGroup
        tmpGroup.GroupName = "G1"
        DBReportConfig.DBReportRuntimeGlobal.gDBReportConfig.aGroup = {tmpGroup}

        With DBReportConfig.DBReportConfigGlobal.gfrmConfigAddNew
            ' A name of a single space must fail the check.
            .LoadFormObj("Group", " ")
            Assert.False(.CheckFormObj())
            ' "g1" differs from the existing G1 only in case and is still refused. "G2" is
            ' accepted.
            .txtName.Text = "g1"
            Assert.False(.CheckFormObj())
            .txtName.Text = "G2"
            Assert.True(.CheckFormObj())
        End With
    End Sub

    <Fact>
    Public Sub AClosedProjectHasNothingLeftToSave()
        OpenNewRpl()
        ' The Save menu is enabled by hand so the test can see CloseProject turn it off.
        DBReportConfig.DBReportConfigGlobal.gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        Call New DBReportConfig.DBReportConfigUtil().CloseProject()
        Assert.False(DBReportConfig.DBReportConfigGlobal.gfrmDBReportConfigMain.mnuFileSave.Enabled)
    End Sub

    <Fact>
    Public Sub TheWorkstationsOfAProjectAreItsCfgFolders()
        ' A unique temp folder holds Project/P1/cfg/W1, plus a bin folder beside Project.
        Dim tmpRoot As String = Path.Combine(Path.GetTempPath(), "cfg" & Guid.NewGuid().ToString("N"))
        Dim tmpCurDir As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(Path.Combine(tmpRoot, "Project/P1/cfg/W1"))
        Directory.CreateDirectory(Path.Combine(tmpRoot, "bin"))
        ' This is a plain file in cfg, not a folder. Only W1 may be listed, which gives a count of
        ' 1.
        File.WriteAllText(Path.Combine(tmpRoot, "Project/P1/cfg/notes"), "")
        ' bin becomes the current directory. The form is given only the project name P1, so it
        ' must find the project from there.
        Directory.SetCurrentDirectory(Path.Combine(tmpRoot, "bin"))
        Try
            Using tmpForm As New DBReportConfig.frmConfigSelectWksName
                tmpForm.LoadFormObj("P1")
                Assert.Equal("W1", tmpForm.lblWksName.Text)
                Assert.Equal(1, tmpForm.lvWksList.Items.Count)
            End Using
        Finally
            ' The current directory is shared by the whole process, so it is restored even when an
            ' assertion fails.
            Directory.SetCurrentDirectory(tmpCurDir)
        End Try
    End Sub

End Class
