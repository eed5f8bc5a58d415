' Drives a modal dialog that exports the currently selected report's data table to a CSV file.
' LoadFormObj must run before the dialog is shown. It takes the report from gDBReportInfo's
' current index, shows its row count, clears the path and sets the three option boxes from
' gExportToCSVSettings. On OK the path is checked by CheckFormObj, then the path and box states go
' to ExportCSVUtil.ExportToCSV, the outcome is reported and the dialog closes. The file button
' fills in the path and remembers its folder in the shared settings.
#Region "Imports Statements"

Imports System.ComponentModel
Imports System.IO
Imports System.IO.File
Imports System.Data.SqlClient
Imports System.Data.SqlDbType

#End Region

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmExportCSV

#Region "Class Variables"

    Private mCurReport As DBReportInfoUtil.DBReportInfoReport
    Private mFilePath As String

    ''' <summary>
    ''' Holds the control to focus after a failed CheckFormObj. It is reset to Nothing on each check
    ''' and set to the failing control when the check fails.
    ''' </summary>
    Private mFocusObj
    Private mHelpID = "7"
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub LoadFormObj()
        'Load Form by object

        mCurReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        'RecordCount
        Dim lTotalRecord As Long
        lTotalRecord = mCurReport.ReportDataTable.Rows.Count
        lblAccount.Text = lTotalRecord

        'CSV File path

        txtCSVFilePath.Text = Space$(0)

        'CSV Setting 
        Dim sCSVSetting As ExportCSVUtil.CSVSettings
        sCSVSetting = gExportToCSVSettings
        chkReportTitle1.Checked = sCSVSetting.bWithReportTitle1
        chkReportTitle2.Checked = sCSVSetting.bWithReportTitle2
        chkDataFieldName.Checked = sCSVSetting.bWithDataColumnName

    End Sub

    ''' <summary>
    ''' Returns True only when the trimmed path is non-empty. A path of three spaces trims to length
    ''' 0, so it shows the path error and returns the default False through Exit Function.
    ''' </summary>
    Public Function CheckFormObj() As Boolean

        Dim bResult As Boolean = False
        Dim sFilePath As String = Trim(txtCSVFilePath.Text)

        'clear focus
        mFocusObj = Nothing

        If Len(sFilePath) = 0 Then

            MLMsgBox(MsgBoxStyle.Critical, "msgExportToCSVFilePathError", Nothing)
            mFocusObj = txtCSVFilePath
            Exit Function

        End If


        bResult = True
        Return bResult

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Export to CSV

        Dim ExportCSV As New ExportCSVUtil

        If Not CheckFormObj() Then
            ' mFocusObj is late bound here. CheckFormObj sets it whenever it returns False, so the
            ' path box gets focus and the dialog stays open.
            mFocusObj.focus()
            Exit Sub
        End If

        'Save CSV File

        Dim sCSVSetting As ExportCSVUtil.CSVSettings
        sCSVSetting = gExportToCSVSettings
        sCSVSetting.bWithReportTitle1 = chkReportTitle1.Checked
        sCSVSetting.bWithReportTitle2 = chkReportTitle2.Checked
        sCSVSetting.bWithDataColumnName = chkDataFieldName.Checked

        mFilePath = Trim(txtCSVFilePath.Text)

        Dim bOK As Boolean
        Try
            ' An exception from the export is handled like a False result, so the user sees
            ' exactly one of the two messages below either way.
            bOK = ExportCSV.ExportToCSV(mFilePath, mCurReport, chkReportTitle1.Checked, chkReportTitle2.Checked, chkDataFieldName.Checked)
        Catch ex As Exception
            bOK = False
        End Try

        If bOK Then
            MLMsgBox(MsgBoxStyle.Exclamation, "msgExportToCSVOK", Nothing)
        Else
            MLMsgBox(MsgBoxStyle.Critical, "msgExportToCSVFailed", Nothing)
        End If

        ' The dialog ends whether the export succeeded or failed, so the instance can be shown
        ' again.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click

        Dim result As New DialogResult
        result = 0

        ' The starting folder comes from the shared settings, which the XML export dialog also
        ' reads and writes.
        SaveFileDialog.InitialDirectory = gExportToCSVSettings.InitDir
        SaveFileDialog.Filter = "CSV File(*.csv)|*.csv|All File(*.*)|*.*"
        SaveFileDialog.CheckPathExists = True
        SaveFileDialog.AddExtension = True

        result = SaveFileDialog.ShowDialog()

        If result = System.Windows.Forms.DialogResult.OK Then
            txtCSVFilePath.Text = SaveFileDialog.FileName
            ' Only the folder is kept: choosing D:\Exports\a.csv makes D:\Exports the starting
            ' folder next time.
            gExportToCSVSettings.InitDir = Path.GetDirectoryName(SaveFileDialog.FileName)
        End If

        ' Resets the process working directory to the application folder, because the file dialog
        ' can leave it pointing at the folder the user browsed to.
        ChDir(gAppDir)

    End Sub

    Private Sub frmExportCSV_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling stops the form from switching into its question-mark help cursor mode, since
        ' the help page is already open.
        e.Cancel = True
    End Sub

    Private Sub frmExportCSV_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

End Class
