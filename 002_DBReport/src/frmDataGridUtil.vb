' Displays a data source in a grid window tied to the main runtime form, and reuses one instance
' across loads because closing only hides it. LoadFormObj must run before the form is activated,
' because the Activated handler sizes the window from the main form that LoadFormObj stores.
Imports System.ComponentModel

Public Class frmDataGridUtil

    Private mfrmMain As frmRuntimeMain
    Private mHelpID = "4"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub LoadFormObj(ByRef tmpfrmMain As frmRuntimeMain, _
         ByVal tmpWindowCaption As String, ByVal tmpDataSource As Object)
        Me.Text = tmpWindowCaption
        mfrmMain = tmpfrmMain
        ' A Nothing source leaves the previous binding in place and the caption without a row
        ' count.
        If tmpDataSource Is Nothing Then
            Exit Sub
        End If
        Me.DataGrid.DataSource = Nothing
        ' The count is read late-bound through Rows, so the source must expose Rows.Count; for
        ' example, caption "Orders" with 12 rows becomes "Orders[12]".
        Me.DataGrid.DataSource = tmpDataSource

        '******************************************************************
        '* Purpose: Add number of members to window caption
        '******************************************************************
        Me.Text = Me.Text & "[" & Me.DataGrid.DataSource.rows.count & "]"
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps the form and its binding for the next
    ''' LoadFormObj call.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub frmRawData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '************************************************************************
        '* Purpose: To aovid someone move this form in Windows Multiplike environment
        '************************************************************************
        Me.Top = 0
        Me.Left = 0
        Me.Width = mfrmMain.ClientSize.Width - 4 '* Reserve 4 pixels for special purpose.
    End Sub

    Private Sub frmDataGridUtil_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        e.Cancel = True
    End Sub

    Private Sub frmDataGridUtil_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub
End Class
