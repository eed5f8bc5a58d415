' Edits one report entry of the global gDBReportConfig in a modal dialog. LoadFormObj must run
' before the form is shown: it stores the group and report indices and copies the entry's names,
' description, type and chart type into fields and controls. When OK is clicked, CheckFormObj runs
' and then SaveFormObj sets the description, report type and chart type on the report object
' fetched at the stored indices. It then flags the configuration as modified and enables the main
' form's Save menu.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmConfigAddNewReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RefreshFormObj only acts when this is True; when it is False, LoadFormObj locks both type
    ''' combos.
    ''' </summary>
    Private mIsAddNew As Boolean 'is it called to add new report

    ''' <summary>
    ''' Reset to False by LoadFormObj and set to True only when OK passes CheckFormObj, so it stays
    ''' False on Cancel.
    ''' </summary>
    Private mIsOK As Boolean   'is user canceled or clicked ok
    Private mGroupIndex As Integer 'current Group index
    Private mReportIndex As Integer 'current Report index
    Private mGroupName As String 'to record groupName
    Private mReportName As String 'to record reportName
    Private mReportDsc As String 'to record related DSc
    Private mReportType As String 'to record the report type: Text/Chart
    Private mChartType As String 'To record the chart type
    ''' <summary>
    ''' Control that should get focus when CheckFormObj fails; it is called late-bound through
    ''' focus(), which relies on Option Strict Off.
    ''' </summary>
    Private mFocusObj As Object
    ''' <summary>
    ''' Help topic passed to ShowHtmlHelp by both the help button and F1 handlers.
    ''' </summary>
    Private mHelpID As Object = "12"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both indices must be valid in gDBReportConfig.aGroup and its aDBReport array, because
    ''' SaveFormObj later reuses them unchanged.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, Optional ByVal tmpIsAddNew As Boolean = True)
        Dim tmpGroupName As String
        With gDBReportConfig
            tmpGroupName = .aGroup(tmpGroupIndex).GroupName

            'first record all info in case user canceled
            mGroupIndex = tmpGroupIndex
            mReportIndex = tmpReportIndex
            mChartType = "DateTimeChart" 'set default
            mIsOK = False
            mIsAddNew = tmpIsAddNew
            Dim tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo
            tmpReport = .aGroup(tmpGroupIndex).aDBReport(tmpReportIndex)
            mGroupName = tmpGroupName
            mReportName = tmpReport.ReportName
            mReportDsc = tmpReport.ReportDsc
            mReportType = tmpReport.ReportType
            ' UCase makes the test case-insensitive, so "chart" or "CHART" also picks up the
            ' stored chart type; otherwise DateTimeChart stays as the default.
            If VB.UCase(mReportType) = "CHART" Then
                mChartType = tmpReport.DBReportConfigGcf.ChartType
            End If

            tmpReport = Nothing
            ' RefreshFormObj runs here before the combos are set below; setting SelectedIndex
            ' afterwards raises SelectedIndexChanged, which runs it again.
            If Not tmpIsAddNew Then
                cmbReportType.Enabled = False
                cmbChartType.Enabled = False
            Else
                cmbReportType.Enabled = True
                RefreshFormObj()
            End If

            With Me
                .lblGroupName.Text = mGroupName

                .txtReportName.Text = mReportName
                .txtRptDsc.Text = mReportDsc

                'initialize cmbReportType and cmbChartType
                If VB.UCase(mReportType) = "CHART" Then
                    ' Index 1 means Chart and 0 means Text, matching SaveFormObj. In add mode this
                    ' assignment triggers a refresh that resets the chart combo to 0, so the chart
                    ' index must be set after it. Any chart type other than XYChart shows as index
                    ' 0.
                    .cmbReportType.SelectedIndex = 1
                    If mChartType = "XYChart" Then
                        .cmbChartType.SelectedIndex = 1
                    Else
                        .cmbChartType.SelectedIndex = 0
                    End If
                Else
                    .cmbReportType.SelectedIndex = 0
                End If
            End With

        End With

    End Sub

    Public Function CheckFormObj() As Boolean
        Dim tmpIsOK As Boolean = False
        mFocusObj = Nothing
        'Here we always assume its ok
        tmpIsOK = True
        Return tmpIsOK
    End Function

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() Then
            mIsOK = True
            'save the editted info in case
            SaveFormObj()
            ' Ending the dialog through DialogResult, not Close, keeps the form and its fields alive
            ' after the dialog returns.
            Me.DialogResult = DialogResult.OK
            'update IsModified
            gIsModified = True
            ' The modified flag and the enabled Save menu let the main form know there are unsaved
            ' changes.
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True


        Else
            ' Reached only when CheckFormObj returns False.
            If mFocusObj IsNot Nothing Then
                mFocusObj.focus()
            End If

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Closes the modal dialog without calling SaveFormObj, so the entry is left untouched.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Report name is not assigned here. Choosing Text leaves the old ChartType as it was, and a
    ''' chart index other than 0 or 1 (for example -1) also leaves it unchanged.
    ''' </summary>
    Public Sub SaveFormObj()
        With gDBReportConfig
            Dim tmpReport As DBReportConfigClassUtil.DBReportConfigReportInfo
            tmpReport = .aGroup(mGroupIndex).aDBReport(mReportIndex)
            tmpReport.ReportDsc = txtRptDsc.Text

            Select Case cmbReportType.SelectedIndex
                Case 0 'text
                    tmpReport.ReportType = "Text"
                Case 1 'chart
                    tmpReport.ReportType = "Chart"
                    Select Case cmbChartType.SelectedIndex
                        Case 0 'DateTime
                            tmpReport.DBReportConfigGcf.ChartType = "DateTimeChart"
                        Case 1 'XY
                            tmpReport.DBReportConfigGcf.ChartType = "XYChart"
                    End Select
            End Select 'select case CmbReportType.ListIndex

            'In new version, reports are always Intranet storge
            tmpReport.IsDBOnline = False
            tmpReport = Nothing
        End With

    End Sub

    ''' <summary>
    ''' When Chart is chosen, the chart combo is reset to DateTime (index 0), so switching from Text
    ''' to Chart always starts at DateTime.
    ''' </summary>
    Public Sub RefreshFormObj()
        If mIsAddNew Then
            If cmbReportType.SelectedIndex = 0 Then
                lblChartType.Enabled = False
                cmbChartType.Enabled = False
            Else
                lblChartType.Enabled = True
                cmbChartType.Enabled = True

                cmbChartType.SelectedIndex = 0
            End If
        End If
    End Sub


    Private Sub cmbReportType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbReportType.SelectedIndexChanged
        RefreshFormObj()
    End Sub


    'Added 2011-11-28 to support help button
    Private Sub frmConfigAddNewReport_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Cancelling the event stops the form from entering its default What's-This help mode
        ' after the page opens.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles F1, showing the same help topic as the title-bar help button.
    ''' </summary>
    Private Sub frmConfigAddNewReport_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

    Private Sub btnRename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRename.Click

    End Sub

End Class
