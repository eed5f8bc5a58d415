' Imports report settings from a category text file into an Access report database under the
' current group. UpgradeDBReportSettings2DB asks for the category file through a dialog, builds
' the database path from the project and workstation globals, calls TransFile2DB and shows a
' success or failure message. TransFile2DB adds a row to the GROUPS table, then turns each
' ReportList entry into a REPORT row, using GenReportInfo to split the entry. IsGroupNameExist
' separately checks whether GROUPS already has a given group name.
Option Strict Off
Option Explicit On
Module UpgradeDBReportSettingsUtil
    Public Function UpgradeDBReportSettings2DB() As Boolean
        Dim dbFileName, catFileName As String
        Dim strMessage As String
        Dim i As Boolean
        Dim enumResult As MsgBoxResult

        ' Stays False if the dialog is cancelled, because the function exits before any file is
        ' read or written.
        UpgradeDBReportSettings2DB = False
        With gfrmUpgradeDBReportSettings
            .LoadFormObj()
            .ShowDialog()
            If .mIsOK = False Then
                Exit Function
            End If
            catFileName = Trim(.txtCatFilePath.Text)

            ' The path is relative to the working directory, so project P1 and workstation W1 give
            ' ..\Project\P1\cfg\W1\DBReport.rpl.
            dbFileName = "..\Project\" & gProjectName & "\cfg\" & gWksName & "\DBReport.rpl"

            'upgrade report settings to report access db
            i = TransFile2DB(catFileName, dbFileName, gCurGroupName)

            'show the MessageBox of success or fail
            If i = True Then
                MLMsgBox(MsgBoxStyle.DefaultButton1, "msgUpgradeDBReportSuccess", enumResult)
            Else
                MLMsgBox(MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton1, "msgUpgradeDBReportFail", enumResult)
            End If
        End With
        ' TransFile2DB has no Catch, so an exception from it skips both message boxes and this
        ' assignment, and reaches the caller.
        UpgradeDBReportSettings2DB = i
    End Function

    Public Function IsGroupNameExist(ByVal tmpDBFilePath As String, ByVal tmpGroupName As String) As Boolean
        Dim reportDatTable As New System.Data.DataTable
        Dim reportOleDbConn As New System.Data.OleDb.OleDbConnection
        Dim reportDataRow As System.Data.DataRow
        Dim reportDatAdapter As New System.Data.OleDb.OleDbDataAdapter
        Dim reportCommandBulider As New System.Data.OleDb.OleDbCommandBuilder

        ' Starts True so that leaving early on a match returns True; it becomes False only after
        ' every row has been checked.
        IsGroupNameExist = True
        Try
        reportOleDbConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpDBFilePath, "", "")
        reportDatTable = OleDBDNetUtil.OpenMDBOleDbDataTable(reportOleDbConn, "TableName", "GROUPS", reportDatAdapter, reportCommandBulider)
        With reportDatTable
            If Not reportDatTable Is Nothing Then
                For Each reportDataRow In .Rows
                    If reportDataRow("GroupName") = tmpGroupName Then
                        Exit Function
                    End If
                Next
            End If
        End With
        IsGroupNameExist = False
        Finally
            If Not reportOleDbConn Is Nothing Then reportOleDbConn.Close()
        End Try
    End Function
    Public Function TransFile2DB(ByVal tmpCatFilePath As String, ByVal tmpDBFilePath As String, ByVal tmpGroupName As String) As Boolean
        Dim reportDataTable As New System.Data.DataTable
        Dim reportDataRow As System.Data.DataRow
        Dim reportOleDbConn As New System.Data.OleDb.OleDbConnection
        Dim reportDataAdapter As New System.Data.OleDb.OleDbDataAdapter
        Dim reportAccessDatAdapter As New System.Data.OleDb.OleDbDataAdapter
        Dim reportAccessDataTable As New System.Data.DataTable
        Dim reportCommandBulider As New System.Data.OleDb.OleDbCommandBuilder
        Dim strRegFilePath As String
        Dim i As Integer
        Dim tmpRptName As String, tmpRptDsc As String, tmpRptType As String, tmpRptSetting As String
        Dim tmpReportSettingString As String
        Dim tmpSettingDNetUtil As New SettingDNetUtil
        Dim tmpStrTxtAryDNetUtil As New StrTxtAryDNetUtil
        Dim tmpCatSettingString As String

        TransFile2DB = False
        Dim TransFile2DBSuccess As Boolean = False
        strRegFilePath = System.Windows.Forms.Application.StartupPath & "\DBReport.rpl"
        ' A missing category file returns False before the database is copied or changed.
        If System.IO.File.Exists(tmpCatFilePath) = False Then Exit Function
        'Put the Category file to string tmpCatSettingString for easy operation 
        tmpCatSettingString = tmpStrTxtAryDNetUtil.txt2str(tmpCatFilePath)
        If System.IO.File.Exists(tmpDBFilePath) = False Then
            ' The template database from the startup folder is copied only when the target is
            ' missing, so an existing database keeps its groups and reports and gets new ones
            ' added.
            System.IO.File.Copy(strRegFilePath, tmpDBFilePath)
        End If
        Try
        reportOleDbConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpDBFilePath, "", "")
        reportDataTable = OleDBDNetUtil.OpenMDBOleDbDataTable(reportOleDbConn, "TableName", "GROUPS", reportDataAdapter, reportCommandBulider)
        reportAccessDataTable = OleDBDNetUtil.OpenMDBOleDbDataTable(reportOleDbConn, "TableName", "REPORT", reportAccessDatAdapter)
        With reportDataTable

            reportDataRow = .NewRow
            reportDataRow("GroupName") = tmpGroupName
            reportDataRow("GroupDsc") = tmpGroupName
            ' Seq is one past the current group count, so three existing groups give Seq 4.
            reportDataRow("Seq") = reportDataTable.Rows.Count + 1
            .Rows.Add(reportDataRow)
            ' The group row is saved right away, before any report is read, so it stays in the
            ' database even if a later step fails.
            reportDataAdapter.Update(reportDataTable)
        End With

        ' Keys are read in order and the loop stops at the first empty one, so Report1, Report2
        ' and Report4 import only two reports.
        For i = 1 To 999
            tmpReportSettingString = Trim(tmpSettingDNetUtil.ReadSettingString(tmpCatSettingString, "ReportList", "Report" & CStr(i), Nothing))
            If Len(tmpReportSettingString) = 0 Then Exit For
            tmpRptName = Space(0)
            tmpRptDsc = Space(0)
            tmpRptSetting = Space(0)
            tmpRptType = Space(0)
            Call GenReportInfo(tmpReportSettingString, tmpRptName, tmpRptDsc, tmpRptType, tmpRptSetting)
            With reportAccessDataTable
                reportDataRow = .NewRow
                With reportDataRow
                    .Item("GroupName") = tmpGroupName
                    .Item("ReportName") = tmpRptName
                    .Item("ReportDsc") = tmpRptDsc
                    .Item("ReportType") = tmpRptType
                    .Item("ReportSetting") = tmpRptSetting
                    ' Seq matches the key number, so Report5 gets Seq 5.
                    .Item("Seq") = i
                End With
                .Rows.Add(reportDataRow)
            End With
        Next i
        ' After Exit For, i holds the number of the empty key, so i = 1 means Report1 was empty
        ' and nothing is saved; if all 999 are read, i ends at 1000.
        If i > 1 Then
            reportAccessDatAdapter.Update(reportAccessDataTable)
        End If
        TransFile2DBSuccess = True
        TransFile2DB = TransFile2DBSuccess
        Finally
            If Not reportOleDbConn Is Nothing Then reportOleDbConn.Close()
        End Try
    End Function
    Public Function GenReportInfo(ByVal tmpReportSettingString As String, ByRef tmpReportName As String, ByRef tmpReportDsc As String, ByRef tmpReportType As String, ByRef tmpReportSetting As String) As Boolean
        Dim tmpStrTxtAryDNetUtil As New StrTxtAryDNetUtil
        Dim tmpRptStr() As Object
        Dim tmpRptSettingFilePath As String
        ' Entries take the form name,type,setting file; for "Daily, CSV, d.txt" the name and
        ' description become Daily, the type CSV, and the setting is the text of d.txt.
        tmpRptStr = Split(tmpReportSettingString, ",")
        GenReportInfo = False
        ' With only a name given, the type stays TEXT.
        tmpReportType = "TEXT"
        tmpReportName = Space(0)
        tmpReportDsc = Space(0)
        tmpReportSetting = Space(0)
        tmpReportName = Trim(CStr(tmpRptStr(0)))
        ' The description is taken from the name field.
        tmpReportDsc = Trim(CStr(tmpRptStr(0)))
        If tmpRptStr.Length > 1 Then
            tmpReportType = Trim(CStr(tmpRptStr(1)))
        End If
        If tmpRptStr.Length > 2 Then
            tmpRptSettingFilePath = Trim(CStr(tmpRptStr(2)))
        Else
            tmpRptSettingFilePath = Space(0)
        End If
        ' If the third field is missing or names no existing file, the setting stays empty and the
        ' function returns False; TransFile2DB ignores this result and adds the row anyway.
        If System.IO.File.Exists(tmpRptSettingFilePath) = True Then
            tmpReportSetting = tmpStrTxtAryDNetUtil.txt2str(tmpRptSettingFilePath)
            GenReportInfo = True
        End If
    End Function
End Module
