' Lists the folders under ..\Project as a pick list and hands the chosen name back through the
' public fields mIsOK and mProjName. LoadFormObj must run before the dialog is shown: it fills the
' list, selects the first item and resets mIsOK. Each selection event copies the selected item's
' text into lblProjectName. OK and double-click check that label with CheckFormObj and trim it
' into mProjName. When gRunTimeMode is 1, the icon marks whether a project has any workstation
' report with groups.
Imports System.IO

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmConfigOpenProject

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True only by OK or double-click after CheckFormObj passes; callers read it with
    ''' mProjName once the dialog has ended.
    ''' </summary>
    Public mIsOK As Boolean
    Public mProjName As String

    ''' <summary>
    ''' CheckFormObj resets this to Nothing on every call, and the OK and double-click handlers
    ''' focus it only when it is not Nothing.
    ''' </summary>
    Private mFocusObj As Object
    Private mHelpID As Object = "2"

    Public Sub New()
        MyBase.New()

        '此呼叫是 Windows Form 設計工具所必須的。
        InitializeComponent()

    End Sub

    Public Sub LoadFormObj()
        lvProjectList.SmallImageList = ImageList
        lvProjectList.Items.Clear()
        Dim tmpI As Integer
        Dim dt() As String = Nothing
        mProjName = Space(0)
        Dim tmpIsFound As Boolean
        Dim tmpFindRpl As String
        ' The first Dir call starts a directory enumeration, and each later argument-less Dir()
        ' returns the next match until it returns an empty string.
        Dim strProjDir As String = Dir("..\Project\" & "\*.", FileAttribute.Directory)
        tmpI = 0
        Do While Len(strProjDir) <> 0
            tmpIsFound = False
            tmpFindRpl = Space(0)
            If (strProjDir <> ".") And (strProjDir <> "..") Then
                ' Names are collected here before any work is done per project, because the Dir
                ' call for cfg folders below would restart the single shared Dir enumeration and
                ' cut this loop short.
                ReDim Preserve dt(tmpI)
                dt(tmpI) = strProjDir
                tmpI = tmpI + 1
            End If
            strProjDir = Dir()
        Loop
        ' With no project folders the list stays empty, and the method returns before mIsOK is
        ' reset at its end.
        If dt Is Nothing Then Exit Sub
        For tmpI = 0 To dt.Length - 1
            Dim tmpDoIcon As Integer
            strProjDir = dt(tmpI)
            If DBReportGlobal.gRunTimeMode = 1 Then
                tmpIsFound = False
                tmpFindRpl = Space(0)
                ' Icon 1 is the default; the first cfg subfolder whose DBReport.rpl passes
                ' DoesHaveGroupsInRpl switches it to 0 and ends the search. For example, a project
                ' with cfg\W1\DBReport.rpl holding groups gets icon 0, while a project with no cfg
                ' folder gets 1.
                tmpDoIcon = 1
                Dim strWksDir As String = Dir("..\Project\" & strProjDir & "\cfg\*.", FileAttribute.Directory)
                Do While Len(strWksDir) <> 0
                    If (strWksDir <> ".") And (strWksDir <> "..") Then
                        tmpFindRpl = "..\Project\" & strProjDir & "\cfg\" & strWksDir & "\DBReport.rpl"
                        If File.Exists(tmpFindRpl) = True Then
                            If DBReportUtil.DoesHaveGroupsInRpl(tmpFindRpl) = True Then
                                tmpIsFound = True
                                tmpDoIcon = 0
                                Exit Do
                            End If
                        End If
                    End If
                    strWksDir = Dir()
                Loop
            Else
                ' Outside mode 1 no files are read, and every project shows icon 0.
                tmpDoIcon = 0
            End If
            Dim preCustomListItem As ListViewItem
            preCustomListItem = lvProjectList.Items.Add(strProjDir, tmpDoIcon)

        Next tmpI

        ' Preselecting the first item and copying its name lets OK succeed without a click.
        If lvProjectList.Items.Count >= 1 Then
            lvProjectList.Items(0).Selected = True
            lblProjectName.Text = lvProjectList.Items(0).Text
        End If

        mIsOK = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Ending through DialogResult keeps the form alive so the caller can still read mIsOK and
    ''' mProjName (and, unlike Hide under Mono, re-enables the window that opened it).
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            mIsOK = True
            mProjName = Trim(lblProjectName.Text)
            Me.DialogResult = DialogResult.OK
        Else
            If mFocusObj Is Nothing Then Exit Sub
            mFocusObj.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The only rule checked is a non-empty label; otherwise it shows the message keyed
    ''' msgNotSelectedProject and returns False.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        CheckFormObj = False
        Dim mResult As MsgBoxResult
        mFocusObj = Nothing

        If Len(lblProjectName.Text) = 0 Then
            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgNotSelectedProject", mResult)
            Exit Function
        End If

        CheckFormObj = True
        Exit Function
    End Function

    Private Sub lvProjectList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProjectList.Click
        ' Click, ItemSelectionChanged and SelectedIndexChanged all copy the same text. When
        ' nothing is selected they leave the label unchanged, so it keeps the last choice.
        If lvProjectList.SelectedItems.Count > 0 Then
            lblProjectName.Text = lvProjectList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub lvProjectList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProjectList.DoubleClick
        ' Takes the same accept path as btnOK_Click.
        If CheckFormObj() = True Then
            mIsOK = True
            mProjName = Trim(lblProjectName.Text)
            Me.DialogResult = DialogResult.OK
        Else
            If mFocusObj Is Nothing Then Exit Sub
            mFocusObj.Focus()
        End If
    End Sub

    Private Sub lvProjectList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvProjectList.ItemSelectionChanged
        If lvProjectList.SelectedItems.Count > 0 Then
            lblProjectName.Text = lvProjectList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub lvProjectList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvProjectList.SelectedIndexChanged
        If lvProjectList.SelectedItems.Count > 0 Then
            lblProjectName.Text = lvProjectList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub frmConfigOpenProject_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        ' Cancelling stops the form from entering its help-cursor mode, so the help page opens at
        ' once.
        e.Cancel = True
    End Sub

    Private Sub frmConfigOpenProject_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub

End Class
