' Shows the name and description of an existing group, taken from gDBReportConfig.aGroup at a
' given index, and writes back only the edited description. The caller runs LoadFormObj with the
' index before showing the form. On OK the description is saved, DialogResult ends the dialog, and
' the configuration is flagged as modified with Save enabled.
Imports System.ComponentModel
Imports DBReportConfig.DBReportConfigClassUtil
Imports DBReportConfig.DBReportRuntimeGlobal

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Public Class frmConfigAddNewGroup
    Inherits System.Windows.Forms.Form

    Private mIsOK As Boolean
    ''' <summary>
    ''' Set by LoadFormObj and reused by SaveFormObj, so both act on the same aGroup entry.
    ''' </summary>
    Private mGroupIndex As Integer
    Private mHelpID As Object = "11"

    Public Sub New()
        MyBase.New()

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Must run before OK is clicked, with an index that is valid for aGroup.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer)
        mGroupIndex = tmpGroupIndex

        With gDBReportConfig.aGroup(tmpGroupIndex)
            txtGroupName.Text = .GroupName
            txtGroupDsc.Text = .GroupDsc
        End With

        mIsOK = False
    End Sub

    ''' <summary>
    ''' Has no checks, so it always returns True.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim tmpBool As Boolean

        'No error
        tmpBool = True
        Return tmpBool
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            mIsOK = True
            SaveFormObj()
            Me.DialogResult = DialogResult.OK

            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Only the trimmed description is stored; edits to the name box are discarded.
    ''' </summary>
    Public Sub SaveFormObj()
        gDBReportConfig.aGroup(mGroupIndex).GroupDsc = Trim(txtGroupDsc.Text)
    End Sub

    Private Sub frmConfigAddNewGroup_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
        ' Stops the default context-help mode once the topic is shown.
        e.Cancel = True
    End Sub

    Private Sub frmConfigAddNewGroup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
    End Sub

    Private Sub frmConfigAddNewGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click

    End Sub
End Class
