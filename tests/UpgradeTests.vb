Imports DBReportUpgrade

' The test project's root namespace is DBReport, so names that 002 also has are written out in full.

Public Class UpgradeTests

    <Fact>
    Public Sub UpgradeMakesOneGroupOfReportsAndRefusesTheSameGroupAgain()
        Dim tmpRoot As String = Path.Combine(Path.GetTempPath(), "upg" & Guid.NewGuid().ToString("N"))
        Dim tmpRpl As String = Path.Combine(tmpRoot, "Project/P1/cfg/W1/DBReport.rpl")
        Dim tmpCat As String = Path.Combine(tmpRoot, "Project/P1/up.cat")
        Dim tmpCurDir As String = Directory.GetCurrentDirectory()
        Directory.CreateDirectory(Path.GetDirectoryName(tmpRpl))
        Directory.CreateDirectory(Path.Combine(tmpRoot, "bin"))
        File.WriteAllText(tmpCat, "[ReportList]" & vbCrLf & "Report1=Daily,TEXT," & tmpRoot & "/r1.txt" & vbCrLf & "Report2=Trend,CHART," & tmpRoot & "/r2.txt" & vbCrLf)
        File.WriteAllText(tmpRoot & "/r1.txt", "[Basic]" & vbCrLf & "dbDBTypeName=ACCESS" & vbCrLf)
        File.WriteAllText(tmpRoot & "/r2.txt", "[Basic]" & vbCrLf & "ChartType=DateTimeChart" & vbCrLf)
        ' The template beside the program is out of reach from a test host: the workstation gets an empty settings database.
        File.WriteAllBytes(tmpRpl, New Byte() {})
        ' The report and group tables are created empty.
        Dim tmpConn = DBReportUpgrade.OleDBDNetUtil.OpenMDBOleDbConnection(tmpRpl, "", "")
        DBReportUpgrade.OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Groups] ([Seq] INT, [GroupName] TEXT, [GroupDsc] TEXT)", Nothing)
        DBReportUpgrade.OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT)", Nothing)

        ' TransFile2DB reads each ReportList entry of the .cat file as name, type and
        ' settings-file path, and files them under group G9.
        Assert.True(UpgradeDBReportSettingsUtil.TransFile2DB(tmpCat, tmpRpl, "G9"))
        Dim tmpReports As DataTable = DBReportUpgrade.OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", "Select * From [Report] Order By Seq", Nothing)
        Assert.Equal(2, tmpReports.Rows.Count)
        Assert.Equal("Daily", tmpReports.Rows(0)("ReportName"))
        Assert.Equal("G9", tmpReports.Rows(1)("GroupName"))
        Assert.Equal("CHART", tmpReports.Rows(1)("ReportType"))
        ' The whole text of the settings file is stored as ReportSetting.
        Assert.Equal(File.ReadAllText(tmpRoot & "/r2.txt"), tmpReports.Rows(1)("ReportSetting"))

        ' The dialog checks its paths against the current folder, the programs' folder beside Project.
        Dim tmpBytes() As Byte = File.ReadAllBytes(tmpRpl)
        ' Message boxes are turned off so the click below does not wait on a user.
        DBReportUpgrade.MLDNetUtil.DisableMsgBox = DBReportUpgrade.MLDNetUtil.clsDisableMsgBox.Yes
        DBReportUpgrade.MLDNetUtil.MLInit("DBReportUpgrade", "DBReport.set", "DBReportMLText", "DBReportMLMsgBox", ".")
        ' The current folder is process-wide, so it is put back in Finally for the tests that
        ' follow.
        Directory.SetCurrentDirectory(Path.Combine(tmpRoot, "bin"))
        Try
            Using tmpForm As New frmUpgradeDBReportSettings
                tmpForm.LoadFormObj()
                tmpForm.Show()
                tmpForm.txtProjectName.Text = "P1"
                tmpForm.txtWksName.Text = "W1"
                tmpForm.txtGroupName.Text = "G9"
                tmpForm.txtCatFilePath.Text = tmpCat
                tmpForm.btnOK.PerformClick()
                ' G9 already exists in W1, so OK is refused, mIsOK stays False and focus goes back
                ' to the group name.
                Assert.False(tmpForm.mIsOK)
                Assert.Same(tmpForm.txtGroupName, tmpForm.ActiveControl)
            End Using
        Finally
            Directory.SetCurrentDirectory(tmpCurDir)
        End Try
        ' Unchanged bytes show that no second group was added.
        Assert.Equal(tmpBytes, File.ReadAllBytes(tmpRpl))
    End Sub

End Class
