''' <summary>
''' Lists the workstation folders under one project's cfg folder and returns the chosen name in
''' mWksName, with mIsOK set True. The caller passes the project name to LoadFormObj before showing
''' the dialog; it fills the list, selects the first item or blanks the label, and resets mIsOK.
''' Selection events mirror the selected text into lblWksName. OK and double-click accept only when
''' CheckFormObj finds that label non-empty. Both help routes open topic mHelpID.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Public Class frmConfigSelectWksName

    Inherits System.Windows.Forms.Form

    Public mIsOK As Boolean
    Public mWksName As String

    Private mHelpID As Object = "3"

    Public Sub New()
        MyBase.New()

        '此呼叫是 Windows Form 設計工具所必須的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Reads the subfolders of ..\Project\&lt;tmpProjName&gt;\cfg, each shown with the single image
    ''' 0.
    ''' </summary>
    Public Sub LoadFormObj(ByVal tmpProjName As String)
        lvWksList.SmallImageList = ImageList
        lvWksList.Items.Clear()

        mWksName = Space(0)
        Dim strWksDir As String = Dir("..\Project\" & tmpProjName & "\cfg\*.", FileAttribute.Directory)
        Do While Len(strWksDir) <> 0
            ' And and AndAlso share one precedence level and group left to right, so GetAttr runs
            ' only for names other than "." and "..". It drops any entry that is not itself a
            ' directory.
            If (strWksDir <> ".") And (strWksDir <> "..") AndAlso _
               (GetAttr("..\Project\" & tmpProjName & "\cfg\" & strWksDir) And FileAttribute.Directory) = FileAttribute.Directory Then
                Dim preCustomListItem As ListViewItem
                preCustomListItem = lvWksList.Items.Add(strWksDir, 0)
            End If
            strWksDir = Dir()
        Loop
        If lvWksList.Items.Count >= 1 Then
            lvWksList.Items(0).Selected = True
            lblWksName.Text = lvWksList.Items(0).Text
        Else
            ' An empty list blanks the label, so CheckFormObj will reject OK and double-click.
            lblWksName.Text = Space(0)
        End If

        mIsOK = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mIsOK = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Nothing happens unless a name is shown. Ending through DialogResult keeps mWksName readable after the dialog
    ''' closes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckFormObj() = True Then
            mIsOK = True
            mWksName = Trim(lblWksName.Text)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Shows the message keyed msgSelectNoWorkStation and returns False when the label is empty; a
    ''' failed check leaves the dialog open with mIsOK unchanged.
    ''' </summary>
    Public Function CheckFormObj() As Boolean
        Dim mResult As MsgBoxResult

        If Len(lblWksName.Text) = 0 Then
            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgSelectNoWorkStation", mResult)
            CheckFormObj = False
            Exit Function
        End If

        CheckFormObj = True
        Exit Function
    End Function

    Private Sub lvWksList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvWksList.DoubleClick
        ' Takes the same accept path as OK.
        If CheckFormObj() = True Then
            mIsOK = True
            mWksName = Trim(lblWksName.Text)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub lvWksList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvWksList.ItemSelectionChanged
        ' Both selection events copy the same text; when the selection is cleared the label keeps
        ' the previous name.
        If lvWksList.SelectedItems.Count > 0 Then
            lblWksName.Text = lvWksList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub lvWksList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvWksList.SelectedIndexChanged
        If lvWksList.SelectedItems.Count > 0 Then
            lblWksName.Text = lvWksList.SelectedItems(0).Text
        End If
    End Sub

    Private Sub frmConfigSelectWksName_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
        ' Cancelling the event stops the form from switching to its help cursor, so help opens
        ' directly.
        e.Cancel = True
    End Sub

    Private Sub frmConfigSelectWksName_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        DBReportUtil.ShowHtmlHelp(Me, DBReportGlobal.gHtmlUrl, mHelpID)
    End Sub

End Class
