' Lets the user pick one report group from the Groups table of the configuration database and
' returns the choice through public fields. Callers run LoadFormObj with the project and worksheet
' names before showing the form; it fills the list and preselects the first entry, and the
' selection events keep the label in step with the list. OK and double-click validate the label,
' set mIsOK and mGroupName, and hide the form rather than closing it, so the fields stay readable
' afterwards.
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel

Imports DBReport.MLDNetUtil
Imports DBReport.OleDBDNetUtil
Imports DBReport.DBReportUtil

Partial Public Class frmSelectReportGroup
    ''' <summary>
    ''' True only after a validated OK or double-click; LoadFormObj and Cancel both reset it to
    ''' False.
    ''' </summary>
    Public mIsOK As Boolean
    Public mProjName As String
    Public mWksName As String
    Public mGroupName As String

    Private mHelpID As Object = "8"

    'LoadFormObj
    '<input> tmpProjName
    '<input> tmpWksName
    '<utility> populate group list from config data
    Public Sub LoadFormObj(ByVal tmpProjName As String, ByVal tmpWksName As String)
        Dim tmpConnDB As New OleDb.OleDbConnection
        Dim tmpDt As New DataTable
        Dim tmpDr As DataRow
        Dim tmpObjName As String
        Dim tmpSQLStmt As String

        mProjName = tmpProjName
        mWksName = tmpWksName

        lvGroupList.SmallImageList = ImageList

        lvGroupList.Items.Clear()

        tmpConnDB = OpenMDBOleDbConnection(gDBReportConfigMdbFilePath, "", "")

        tmpSQLStmt = Space(0)
        tmpSQLStmt = "Select * From [Groups]"

        tmpDt = OpenMDBOleDbDataTable(tmpConnDB, "TEXT", tmpSQLStmt, Nothing, Nothing)
        ' The connection is released as soon as the query returns; from here on only the DataTable
        ' is read.
        If Not (tmpConnDB Is Nothing) Then tmpConnDB.Dispose()
        ' If no table comes back, the list stays empty and the label keeps whatever text it
        ' already had.
        If Not (tmpDt Is Nothing) Then
            For Each tmpDr In tmpDt.Rows
                tmpObjName = tmpDr("GroupName")
                lvGroupList.Items.Add(tmpObjName, 0)
            Next
        End If
        'highlight first 
        If lvGroupList.Items.Count > 0 Then
            lvGroupList.Items(0).Selected = True
            lblGroupName.Text = lvGroupList.Items(0).Text
        End If

        ' Reset on every load so a reused form does not report an earlier OK.
        mIsOK = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'cancel button click
        'set ok = false
        mIsOK = False

        Me.Hide()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'user click ok button

        If CheckFormObj() = True Then
            mIsOK = True
            ' The returned name comes from the label, not the list, and is trimmed first.
            mGroupName = Trim(lblGroupName.Text)
            Me.Hide()
        End If
    End Sub

    'CheckFormObj
    '<utility> check user input of forms. outputs TRUE if ok, FALSE if errors 
    Function CheckFormObj() As Boolean
        Dim tmpMsgResult As MsgBoxResult

        ' Only an empty label is rejected, which happens when no group was ever selected.
        If Len(lblGroupName.Text) = 0 Then
            MLMsgBox(vbCritical, "msgSelectNoReportGroup", tmpMsgResult)
            CheckFormObj = False
            Exit Function
        End If

        CheckFormObj = True
    End Function

    Private Sub lvGroupList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvGroupList.DoubleClick
        If CheckFormObj() = True Then
            mIsOK = True
            mGroupName = Trim(lblGroupName.Text)
            Me.Hide()
        End If
    End Sub

    Private Sub lvGroupList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvGroupList.ItemSelectionChanged
        If lvGroupList.SelectedItems.Count > 0 Then
            lblGroupName.Text = lvGroupList.SelectedItems.Item(0).Text
        End If
    End Sub


    ''' <summary>
    ''' Does the same update as ItemSelectionChanged, so a selection change may write the label
    ''' twice.
    ''' </summary>
    Private Sub lvGroupList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvGroupList.SelectedIndexChanged
        If lvGroupList.SelectedItems.Count > 0 Then
            lblGroupName.Text = lvGroupList.SelectedItems.Item(0).Text
        End If
    End Sub

    Private Sub frmSelectReportGroup_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Marks the event handled once the help page is shown.
        e.Cancel = True
    End Sub

    Private Sub frmSelectReportGroup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub
End Class
