' Dialog for choosing a report group. LoadFormObj fills the list from the Groups table, and the
' selection events copy the chosen name into a label. OK or a double-click validates that label
' and stores it in mGroupName. Every exit uses Hide, so the form and its public fields survive for
' the caller, which checks mIsOK to tell a confirmed choice from a cancel.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports VB = Microsoft.VisualBasic

<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmSelectReportGroup
    Public mIsOK As Boolean
    Public mProjName As String
    Public mWksName As String
    Public mGroupName As String
    Private mHelpID As Object = "8"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' 將任何初始設定加到 InitializeComponent 呼叫之後。

    End Sub

    ''' <summary>
    ''' Clears and refills the list on every call. mIsOK is reset at the end so that a cancel after
    ''' an earlier OK is not reported as OK.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpProjName As String, ByVal tmpWksName As String)
        Dim tmpAdoConn As New OleDb.OleDbConnection
        Dim tmpSelSQL As String, tmpGroupName As String
        Dim tmpDataRow As DataRow
        Dim tmpDataTable As DataTable = New DataTable
        mProjName = tmpProjName
        mWksName = tmpWksName
        lvGroupList.SmallImageList = ImageList
        lvGroupList.Items.Clear()

        tmpAdoConn = OpenMDBOleDbConnection(gDBReportConfigMdbFilePath, "", "")
        Try
        tmpSelSQL = Space(0)
        tmpSelSQL = "Select * From [Groups]"
        ' A Nothing table leaves the list empty. Otherwise each row's GroupName is converted
        ' implicitly to String, because Option Strict is Off, and added with image index 0.
        tmpDataTable = OpenMDBOleDbDataTable(tmpAdoConn, "TEXT", tmpSelSQL, Nothing, Nothing)
        If tmpDataTable IsNot Nothing Then
            For Each tmpDataRow In tmpDataTable.Rows
                tmpGroupName = tmpDataRow.Item("GroupName")
                lvGroupList.Items.Add(tmpGroupName, 0)
            Next
        End If
        Finally
            ' The Finally block disposes the connection even when the query or a row throws.
            If tmpAdoConn IsNot Nothing Then tmpAdoConn.Dispose()
        End Try

        ' Preselecting the first group lets OK succeed without a click. With no groups the label
        ' keeps its old text.
        If lvGroupList.Items.Count > 0 Then    'There are Item(s) in the List
            lvGroupList.Items(0).Selected = True
            lblGroupName.Text = lvGroupList.Items(0).Text
        End If
        mIsOK = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        ' Hide rather than Close keeps mIsOK readable after the dialog returns.
        Me.Hide()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() Then
            mIsOK = True
            mGroupName = Trim(lblGroupName.Text)
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Shows the multilingual message and returns False only when the label is empty.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim msgResult As MsgBoxResult
        CheckFormObj = True
        If Len(lblGroupName.Text) = 0 Then
            Call MLMsgBox(MsgBoxStyle.Critical, "msgSelectNoReportGroup", msgResult)
            CheckFormObj = False
            Exit Function
        End If
    End Function


    Private Sub lvGroupList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvGroupList.DoubleClick
        If CheckFormObj() Then
            mIsOK = True
            mGroupName = Trim(lblGroupName.Text)
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Both selection events keep the label in sync. A cleared selection leaves the last name in
    ''' place.
    ''' </summary>
    Private Sub lvGroupList_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles lvGroupList.ItemSelectionChanged
        If lvGroupList.SelectedItems.Count > 0 Then
            lblGroupName.Text = lvGroupList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub lvGroupList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvGroupList.SelectedIndexChanged
        If lvGroupList.SelectedItems.Count > 0 Then
            lblGroupName.Text = lvGroupList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub frmSelectReportGroup_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling the event stops the form's built-in help mode once the help page is shown.
        e.Cancel = True
    End Sub

    Private Sub frmSelectReportGroup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

End Class
