' Drives a modal dialog that writes the currently selected report's data table to an XML file.
' LoadFormObj takes the report from gDBReportInfo's current index, shows its row count and clears
' the path. It must run before OK is pressed, because btnOK_Click reads mCurReport. On OK the path
' is checked by CheckFormObj, a table name is chosen, and ExportToXML writes the table out. A
' message box reports the outcome before the dialog closes. The file button shares its remembered
' folder in gExportToCSVSettings with the CSV dialog.
Imports System.IO.File
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.IO

Public Class frmExportXML

#Region "Class Variables"

    Private mCurReport As DBReportInfoUtil.DBReportInfoReport
    Private mFilePath As String

    Private mFocusObj
    Private mHelpID = "-1"
#End Region

    Public Sub LoadFormObj()
        'Load Form by object

        mCurReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)

        'RecordCount
        Dim lTotalRecord As Long
        lTotalRecord = mCurReport.ReportDataTable.Rows.Count
        lblAccount.Text = lTotalRecord

        'XML File path

        txtXMLFilePath.Text = Space(0)

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    
    ''' <summary>
    ''' Browsing works as in the CSV dialog: it starts in the shared folder, saves the chosen file's
    ''' folder back, then returns the working directory to gAppDir.
    ''' </summary>
    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click

        Dim result As New DialogResult
        result = 0

        SaveFileDialog.InitialDirectory = gExportToCSVSettings.InitDir
        SaveFileDialog.Filter = "XML File(*.xml)|*.xml|All File(*.*)|*.*"
        SaveFileDialog.CheckPathExists = True
        SaveFileDialog.AddExtension = True

        result = SaveFileDialog.ShowDialog()

        If result = System.Windows.Forms.DialogResult.OK Then
            txtXMLFilePath.Text = SaveFileDialog.FileName
            gExportToCSVSettings.InitDir = Path.GetDirectoryName(SaveFileDialog.FileName)
        End If

        ChDir(gAppDir)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Export to XML

        Dim ExportCSV As New ExportCSVUtil
        ' Fallback table name, used when the report's data source has an empty SelectFromStr.
        Dim sTableName As String = "Table01"

        If Not CheckFormObj() Then
            mFocusObj.focus()
            Exit Sub
        End If

        'Save CSV File
        Dim sCSVSetting As ExportCSVUtil.CSVSettings
        sCSVSetting = gExportToCSVSettings
        sCSVSetting.bWithDataColumnName = chkDataFieldName.Checked

        mFilePath = Trim(txtXMLFilePath.Text)

        'Table Name
        If mCurReport.DataSource.SelectFromStr.Length > 0 Then

            ' This name becomes the XML element name of each row, so a SelectFromStr of Orders
            ' gives row elements named Orders instead of Table01.
            sTableName = mCurReport.DataSource.SelectFromStr

        End If

        Dim bOK As Boolean
        Try
            ' An exception from creating or writing the file ends up here and is reported as a
            ' failure instead of reaching the caller.
            bOK = ExportToXML(mCurReport.ReportDataTable, sTableName, mFilePath)
        Catch ex As Exception
            bOK = False
        End Try

        If bOK Then
            MLMsgBox(MsgBoxStyle.Exclamation, "msgExportToXMLOK", Nothing)
        Else
            MLMsgBox(MsgBoxStyle.Critical, "msgExportToXMLFailed", Nothing)
        End If

        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty trimmed path. Otherwise it shows the XML path error and
    ''' leaves mFocusObj on the path box for btnOK_Click to focus.
    ''' </summary>
    Public Function CheckFormObj() As Boolean

        Dim bResult As Boolean = False
        Dim sFilePath As String = Trim(txtXMLFilePath.Text)

        'clear focus
        mFocusObj = Nothing

        If Len(sFilePath) = 0 Then

            MLMsgBox(MsgBoxStyle.Critical, "msgExportToXMLFilePathError", Nothing)
            mFocusObj = txtXMLFilePath
            Exit Function

        End If


        bResult = True
        Return bResult

    End Function

    ''' <summary>
    ''' Re-checks the box whenever its state changes, so the user cannot turn it off. Setting True
    ''' when it is already True raises no further event, so this does not recurse.
    ''' </summary>
    Private Sub chkDataFieldName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDataFieldName.CheckedChanged
        chkDataFieldName.Checked = True
    End Sub


    ''' <summary>
    ''' Renames the given table, replaces any file at the path and writes the table with WriteXml.
    ''' It returns False only for a Nothing table and True once writing completes; other exceptions
    ''' propagate to the caller.
    ''' </summary>
    Public Function ExportToXML(ByVal tmpDataTable As DataTable, ByVal tmpTableName As String, ByVal tmpXMLFilePath As String) As Boolean
        'Export to XML

        Dim bResult As Boolean = False

        If tmpDataTable Is Nothing Then
            Return bResult
        End If

        ' This renames the caller's DataTable object itself, so the report's table keeps the new
        ' name afterwards.
        tmpDataTable.TableName = tmpTableName

        If File.Exists(tmpXMLFilePath) Then
            File.Delete(tmpXMLFilePath)
        End If

        Dim fs As New FileStream(tmpXMLFilePath, FileMode.Create)
        Try

        ' The True argument writes the hierarchy, so child tables related to this one are written
        ' as well.
        tmpDataTable.WriteXml(fs, True)
            
        Finally
            ' Closing in Finally keeps a failed write from leaving the file open when the
            ' exception reaches btnOK_Click.
            fs.Close()
        End Try

        bResult = True
        Return bResult

    End Function

End Class
