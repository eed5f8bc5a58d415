' Edits the report tree in the configuration form: it rebuilds column and data-series child nodes,
' deletes, renames, copies and pastes groups and reports, and handles the help and closing events.
' Each handler works from a node's Tag, which ParseNodeTag splits on ':' so that slot 1 holds the
' node kind, slot 2 the group name and slot 3 the report name, and from form-level selection
' fields such as mSelectedNode, mSelectedGroupName and mSelectedReport. Changes go into the global
' gDBReportConfig through DBReportConfigUtil. The affected tree branch is then rebuilt, and
' gIsModified plus the main form's Save menu mark the project unsaved. Renaming takes two steps:
' Rename puts the tree into label-edit mode, and AfterLabelEdit checks the new text, writes it to
' the configuration and turns label editing off again.
Imports System.ComponentModel

Imports DBReportConfig.DBReportConfigClassUtil

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    '/********************************************************************************
    ' * Variant (In use)
    ' ********************************************************************************/


    '/********************************************************************************
    ' * Public Method (Global)
    ' ********************************************************************************/
    Public Sub mktvDataColumnsNodes(ByVal tmpSelectedNode As TreeNode)
        ' Seven slots, 0 to 6, receive the fields of the node tag split on ':'; only slot 1, the
        ' node kind, is read here.
        Dim aryStr(6) As Object
        Dim intRtn As Integer

        Dim DBReportConfigUtil As DBReportConfigUtil

        Dim ptrTreeNode As New TreeNode

        DBReportConfigUtil = New DBReportConfigUtil

        Dim ptrSelectedNode As TreeNode = tmpSelectedNode
        Dim strTagNode As String = ptrSelectedNode.Tag

        intRtn = DBReportConfigUtil.ParseNodeTag(strTagNode, _
                                                 aryStr, _
                                                 ":")

        ' The node kind decides which node holds the column list. A REPORT node uses
        ' Nodes(2).Nodes(1), the second child of its third child. TCF, COLUMNSETTINGS and
        ' COLUMNLIST nodes are used as they are, and a COLUMN node defers to its parent. Any other
        ' kind leaves the tree untouched.
        Select Case UCase(aryStr(1))
            Case "REPORT"
                ptrTreeNode = ptrSelectedNode.Nodes(2).Nodes(1)
            Case "TCF", _
                 "COLUMNSETTINGS"
                ptrTreeNode = ptrSelectedNode
            Case "COLUMNLIST"
                ptrTreeNode = ptrSelectedNode
            Case "COLUMN"
                ptrTreeNode = ptrSelectedNode.Parent
            Case Else
                Exit Sub
        End Select

        ' Existing children are removed first so the column nodes are not listed twice; they are
        ' then rebuilt from the table settings of mSelectedReport, which must already belong to
        ' the selected node.
        DBReportConfigUtil.RemovetvChildNodes(ptrTreeNode)
        DBReportConfigUtil.mktvTextDataColumns(ptrTreeNode, _
                                               mSelectedGroupName, _
                                               mSelectedReportName, _
                                               mSelectedReport.DBReportConfigTcf)
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as mktvDataColumnsNodes, but rebuilds the chart's data-series nodes
    ''' from the chart settings of mSelectedReport.
    ''' </summary>
    Public Sub mktvDataSeriesNodes(ByVal tmpSelectedNode As TreeNode)
        Dim aryStr(6) As Object
        Dim intRtn As Integer

        Dim strChartType As String

        Dim DBReportConfigUtil As DBReportConfigUtil

        Dim ptrTreeNode As New TreeNode

        DBReportConfigUtil = New DBReportConfigUtil

        Dim ptrSelectedNode As TreeNode = tmpSelectedNode
        Dim strTagNode As String = ptrSelectedNode.Tag

        strChartType = mSelectedReport.DBReportConfigGcf.ChartType
        ' An XY chart gets no data-series rebuild: the method returns before the tag is even
        ' parsed.
        If strChartType = "XYChart" Then
            Exit Sub
        End If

        intRtn = DBReportConfigUtil.ParseNodeTag(strTagNode, _
                                                 aryStr, _
                                                 ":")

        ' REPORT maps to the same Nodes(2).Nodes(1) position as for columns. GCF and
        ' DATASERIESLIST nodes are used directly, and a DATASERIES node defers to its parent list.
        Select Case UCase(aryStr(1))
            Case "REPORT"
                ptrTreeNode = ptrSelectedNode.Nodes(2).Nodes(1)
            Case "GCF"
                ptrTreeNode = ptrSelectedNode
            Case "DATASERIES"
                ptrTreeNode = ptrSelectedNode.Parent
            Case "DATASERIESLIST"
                ptrTreeNode = ptrSelectedNode
            Case Else
                Exit Sub
        End Select

        DBReportConfigUtil.RemovetvChildNodes(ptrTreeNode)
        DBReportConfigUtil.mktvChartDataSeries(ptrTreeNode, _
                                               mSelectedGroupName, _
                                               mSelectedReportName, _
                                               mSelectedReport.DBReportConfigGcf)
        RefreshFormObj()
    End Sub

    '/********************************************************************************
    '/* Menu and Toolbar                                                             *
    '/********************************************************************************
    Private Sub mnuReportPopReportDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopReportDelete.Click
        Dim vBtn As MsgBoxResult

        Dim ptrTreeNodeParent As TreeNode

        Dim tmpReportName As String
        Dim tmpGroupName As String

        Dim DBReportConfigUtil As New DBReportConfigUtil

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If
        
        ' The report name comes from the selected node's label, while the group comes from the
        ' form's selection field rather than from the tag.
        tmpReportName = mSelectedNode.Text
        tmpGroupName = mSelectedGroupName

        ' The parent is captured before the deletion so the group's report list can be rebuilt
        ' under it afterwards.
        ptrTreeNodeParent = mSelectedNode.Parent

        ' The user's answer is read back from vBtn; the report name is passed in for the localized
        ' message text.
        MLDNetUtil.MLMsgBox(MsgBoxStyle.Question + _
                            MsgBoxStyle.YesNo, _
                            "msgReportDelete", _
                            vBtn, _
                            tmpReportName)
        If vBtn = vbYes Then
            ' Only when DeleteReport returns True is the tree rebuilt and the project marked
            ' unsaved; a refused deletion leaves tree and configuration unchanged.
            If DBReportConfigUtil.DeleteReport(tmpGroupName, tmpReportName) Then
                Call DBReportConfigUtil.mktvReportsByGroupName(ptrTreeNodeParent, _
                                                               mSelectedGroup)

                ' gIsModified is what makes FormClosing ask whether to save.
                gIsModified = True
                'create unsaved project
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub mnuReportPopGroupDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportPopGroupDelete.Click
        Dim DBReportConfigUtil As New DBReportConfigUtil

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim ptrDBReportGroup As DBReportGroup

        'Group node
        Dim tmpGroupName As String = mSelectedNode.Text

        Dim vBtn As MsgBoxResult
        
        MLDNetUtil.MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                            "msgGroupDelete", _
                            vBtn, _
                            tmpGroupName)

        If vBtn = vbYes Then
            If DBReportConfigUtil.DeleteGroup(tmpGroupName) Then
                'delete and remake tree root
                With gDBReportConfig
                    If Not (.aGroup Is Nothing) Then
                        ' The whole tree under the root is cleared and one group branch is rebuilt
                        ' for each remaining entry in gDBReportConfig.aGroup; when aGroup is
                        ' Nothing the old nodes stay in place.
                        mRootNode.Nodes.Clear()
                        For Each ptrDBReportGroup In .aGroup
                            Call DBReportConfigUtil.mktvGroup(mRootNode, _
                                                              ptrDBReportGroup)

                        Next
                    End If
                End With

                gIsModified = True
                'create unsaved project
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True
            End If
        End If
    End Sub


    '/********************************************************************************
    ' * Form Closing
    ' ********************************************************************************/
    Private Sub frmDBReoprtConfig_FormClosing(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                              Handles Me.FormClosing
        Dim DBReportConfigUtil As New DBReportConfigUtil

        Dim vBtn As MsgBoxResult
        
        If gIsModified Then
            'messagebox for saving unsave project

            MLDNetUtil.MLMsgBox(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, _
                                "msgIsSaveProject", _
                                vBtn, _
                                MLDNetUtil.MLText("strProjCloseCaption", False), _
                                gProjectName, _
                                MLDNetUtil.MLText("strProjCloseCaption", False))

            ' Yes saves to the database and then closes. No has no case of its own, so it falls
            ' through to CloseProject without saving. Cancel keeps the form open and skips
            ' CloseProject.
            Select Case vBtn
                Case MsgBoxResult.Yes
                    DBReportConfigUtil.SaveDBSetting2MDB()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        ' Reached when nothing was modified, or after a Yes or No answer.
        Call DBReportConfigUtil.CloseProject()

    End Sub

    Public Sub SetFocus2TreeView(ByVal tmpTreeView As TreeView, _
                                 ByVal tmpTreeNode As TreeNode)
        tmpTreeView.Focus()
        tmpTreeView.SelectedNode = tmpTreeNode
    End Sub

    '/********************************************************************************
    ' * Menu Help
    ' ********************************************************************************/
    Private Sub mnuHelpContent_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles mnuHelpContent.Click
        ' Opens the help address with the system's default handler, without a topic id; with no
        ' address, or no such file, nothing opens and the editor goes on.
        Try
            Process.Start(gHtmlUrl)
        Catch
        End Try
    End Sub

    Private Sub frmDBReoprtConfig_HelpButtonClicked(ByVal sender As Object, _
                                                    ByVal e As System.ComponentModel.CancelEventArgs) _
                                                    Handles Me.HelpButtonClicked

        ' Shows the help file at this form's topic mHelpID.
        ShowHtmlHelp(Me, _
                     gHtmlUrl, _
                     mHelpID)
        ' Cancelling the event stops the default help-button handling, since help has already been
        ' shown.
        e.Cancel = True
    End Sub

    Private Sub frmDBReoprtConfig_HelpRequested(ByVal sender As System.Object, _
                                                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                                Handles Me.HelpRequested

        ' F1 opens the same help topic as the title-bar help button.
        ShowHtmlHelp(Me, _
                     gHtmlUrl, _
                     mHelpID)

    End Sub

    '/********************************************************************************
    ' * Menu Pop Report Rename
    ' ********************************************************************************/
    Private Sub mnuReportPopReportRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopReportRename.Click
        ' Both rename menu entries share Rename, which only opens in-place editing of the selected
        ' node; the new name is applied in tvDBReport_AfterLabelEdit.
        Rename()

    End Sub

    '/********************************************************************************
    '/* Menu Pop Group Rename
    '/********************************************************************************
    Private Sub mnuReportPopGroupRename_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles mnuReportPopGroupRename.Click
        Rename()

    End Sub


    '/********************************************************************************
    ' * Treeview AfterLabelEdit
    ' ********************************************************************************/
    Private Sub tvDBReport_AfterLabelEdit(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvDBReport.AfterLabelEdit

        Dim DBReportConfigUtil As New DBReportConfigUtil

        Dim vBtn As MsgBoxResult


        Dim aryStr(6) As Object

        Dim strTmp01 As String = Space(0)

        Dim strTagNode As String
        Dim strOldNodeText As String
        Dim strNewNodeText As String

        Dim intRtn As Integer

        Dim isRenameOK As Boolean


        strTagNode = Space(0)
        strOldNodeText = Space(0)
        strNewNodeText = Space(0)

        isRenameOK = False

        strTagNode = e.Node.Tag
        strOldNodeText = e.Node.Text

        strNewNodeText = e.Label


        ' The tag is parsed up front: slot 1 picks the branch below, and slots 2 and 3 give the
        ' group and report the node belongs to.
        intRtn = DBReportConfigUtil.ParseNodeTag(strTagNode, _
                                                 aryStr, _
                                                 ":")


        'null string, cancel renaming
        If (e.CancelEdit) Then
            ' Each exit that ends editing switches LabelEdit off, so the tree is editable only
            ' while Rename has opened an edit.
            tvDBReport.LabelEdit = False
            Exit Sub
        End If


        ' A Nothing label means the edit ended without new text, and an unchanged label needs no
        ' work either.
        If (e.Label Is Nothing) Or _
           (e.Label = e.Node.Text) Then
            tvDBReport.LabelEdit = False
            Exit Sub
        End If


        '//////////////////////////////////////////

        If e.Label.Length = 0 Then

            ' An emptied label is refused with a message for groups and reports, and the old text
            ' is kept. For every kind, Rename then reopens the editor, so a name must still be
            ' entered.
            Select Case UCase(aryStr(1))
                Case "GROUP"
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, _
                                        "msgGroupNameEmpty", _
                                        vBtn)


                    e.CancelEdit = True

                Case "REPORT"
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, _
                                        "msgReportNameEmpty", _
                                        vBtn)


                    e.CancelEdit = True
            End Select

            Call Rename()
            Exit Sub
        End If


        Select Case UCase(aryStr(1))

            Case "GROUP"
                ' The group index is looked up from the tag's group name, and mSelectedGroupName
                ' is blanked when the group is not found.
                mSelectedGroupIndex = DBReportConfigUtil.FindDBReportGroupIndex(aryStr(2), mSelectedGroup)
                If mSelectedGroupIndex <> -1 Then
                    mSelectedGroupName = aryStr(2)
                Else
                    mSelectedGroupName = Space(0)
                End If


                '//////////////////////////////////////////
                'group name check


                If DBReportConfigUtil.IsGroupNameExist(strNewNodeText) Then


                    ' A name already used by a group is refused, the old text is kept and the
                    ' editor is reopened for another try.
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, _
                                        "msgGroupNameExist", _
                                        vBtn, _
                                        strNewNodeText)

                    e.CancelEdit = True
                    Call Rename()
                    Exit Sub
                End If

                With gDBReportConfig
                    ' The configuration entry is renamed before the node label, so both carry the
                    ' new name by the end of this branch.
                    .aGroup(mSelectedGroupIndex).GroupName = strNewNodeText
                End With

                'xml
                e.Node.Text = strNewNodeText

                ' The old and new group names are passed so the node's tag, which later handlers
                ' parse for the group name, matches the new label.
                DBReportConfigUtil.RenameNodeTag(e.Node, _
                                                 "GROUP", _
                                                 strOldNodeText, _
                                                 strNewNodeText)


                '//////////////////////////////////////////

                gIsModified = True
                'create unsaved project
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True

            ' Any node inside a report, such as its settings, column or data-series nodes, renames
            ' the report itself, identified by tag slots 2 and 3.
            Case "REPORT", _
                 "BASICSETTINGS", _
                 "QUERYSETTINGS", _
                 "COLUMNLIST", _
                 "GCF", _
                 "DATASERIES", _
                 "COLUMN", _
                 "TCF", _
                 "DATASERIESLIST", _
                 "COLUMNSETTINGS"


                mSelectedGroupIndex = DBReportConfigUtil.FindDBReportGroupIndex(aryStr(2), _
                                                                                mSelectedGroup)

                ' FindReportIndex also receives mSelectedReport; a result of -1 means the tag
                ' names no known report, so the edit is dropped and editing ends.
                mSelectedReportIndex = DBReportConfigUtil.FindReportIndex(aryStr(2), _
                                                                          aryStr(3), _
                                                                          mSelectedReport)

                If mSelectedReportIndex = -1 Then
                    e.CancelEdit = True
                    tvDBReport.LabelEdit = False
                    Exit Sub
                Else
                    mSelectedGroupName = aryStr(2)
                    mSelectedReportName = aryStr(3)
                End If

                '//////////////////////////////////////////
                'report name check

                If DBReportConfigUtil.IsReportNameExist(mSelectedGroupName, _
                                                        strNewNodeText) Then


                    ' Duplicate report names are checked only within the report's own group.
                    MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, _
                                        "msgReportNameExist", _
                                        vBtn, _
                                        strNewNodeText)

                    e.CancelEdit = True
                    Call Rename()
                    Exit Sub
                End If

                With gDBReportConfig
                    ' Both ReportName and Name are set to the new text so the two fields stay
                    ' equal.
                    .aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex).ReportName = strNewNodeText
                    .aGroup(mSelectedGroupIndex).aDBReport(mSelectedReportIndex).Name = strNewNodeText
                End With

                Dim ptrReportNode As TreeNode = e.Node
                Dim aryTmp(6) As Object
                ' Climbs from the edited node to its REPORT ancestor; editing a COLUMN node, for
                ' example, walks up through its parents until a tag of kind REPORT. The loop has
                ' no other exit, so the edited node must lie under a report.
                Do
                    DBReportConfigUtil.ParseNodeTag(ptrReportNode.Tag, aryTmp, ":")
                    If UCase(aryTmp(1)) = "REPORT" Then Exit Do
                    ptrReportNode = ptrReportNode.Parent
                Loop

                'xml
                ptrReportNode.Text = strNewNodeText
                ' When a child node was edited, cancelling the edit keeps that child's own label,
                ' so only the report node shows the new name.
                If Not (ptrReportNode Is e.Node) Then
                    e.CancelEdit = True
                End If

                ' mSelectedReportName still holds the old name taken from the tag, so it can be
                ' replaced by the new one in the report node's tag.
                DBReportConfigUtil.RenameNodeTag(ptrReportNode, _
                                                 "REPORT", _
                                                 mSelectedReportName, _
                                                 strNewNodeText)

                '//////////////////////////////////////////

                gIsModified = True
                'create unsaved project
                gfrmDBReportConfigMain.mnuFileSave.Enabled = True

            Case Else
                ' Other node kinds, such as the root, cannot be renamed this way.
                tvDBReport.LabelEdit = False
                Exit Sub

        End Select
        tvDBReport.LabelEdit = False

        Exit Sub

    End Sub

    Private Sub tvDBReport_BeforeLabelEdit(ByVal sender As Object, _
                                           ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvDBReport.BeforeLabelEdit

        If e.Node Is Nothing Then
            ' Editing is refused when the event carries no node.
            e.CancelEdit = True
        End If
    End Sub

    '/********************************************************************************
    ' * Sub Rename
    ' ********************************************************************************/
    Public Sub Rename()

        Dim ptrTreeNode As TreeNode = mSelectedNode

        ' LabelEdit must be on before BeginEdit, because BeginEdit throws while label editing is
        ' disabled; mSelectedNode must be set beforehand.
        tvDBReport.LabelEdit = True
        ptrTreeNode.BeginEdit()

    End Sub


    '/********************************************************************************
    '/* Menu Pop Report Copy Report
    '/********************************************************************************
    Private Sub mnuReportPopCopyReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopCopyReport.Click

        Dim DBReportConfigUtil As New DBReportConfigUtil

        Dim ptrTreeNodeParent As TreeNode

        Dim tmpGroupName As String
        Dim tmpReportName As String

        Dim intRtn01 As Integer
        Dim intRtn02 As Integer

        If mSelectedNode Is Nothing Then
            Exit Sub
        End If

        ' As in deletion, the report name is the node label and the group is the form's selected
        ' group.
        tmpReportName = mSelectedNode.Text
        tmpGroupName = mSelectedGroupName

        ptrTreeNodeParent = mSelectedNode.Parent


        ' Both lookups pass Nothing for the output object and only test that the group and report
        ' exist; copying stops quietly if either is missing.
        intRtn01 = DBReportConfigUtil.FindDBReportGroupIndex(tmpGroupName, Nothing)
        If intRtn01 = -1 Then
            Exit Sub
        End If


        ' When both exist, CopyReport is given the global gCopyDBReportConfigReportInfo, the same
        ' object the paste handler reads.
        intRtn02 = DBReportConfigUtil.FindReportIndex(tmpGroupName, tmpReportName, Nothing)
        If intRtn02 = -1 Then
            Exit Sub
        End If


        'copy report
        CopyReport(tmpGroupName, _
                   tmpReportName, _
                   gCopyDBReportConfigReportInfo)
    End Sub


    '/********************************************************************************
    '/* Menu Pop Report Paste Report
    '/********************************************************************************
    Private Sub mnuReportPopPasteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopPasteReport.Click

        Dim DBReportConfigUtil As New DBReportConfigUtil

        Dim ptrDBReportConfigReportInfo As New DBReportConfigReportInfo

        Dim ptrTreeNodeParent As TreeNode

        Dim tmpGroupName As String
        Dim tmpReportName As String

        Dim intRtn As Integer


        If mSelectedNode Is Nothing Then
            Exit Sub
        End If


        ' Nothing has been copied yet, so there is nothing to paste.
        If IsNothing(gCopyDBReportConfigReportInfo) Then
            Exit Sub
        End If

        ' Paste works on the object returned by Copy rather than on the buffer itself, and the
        ' pasted report keeps the copied report's name.
        ptrDBReportConfigReportInfo = gCopyDBReportConfigReportInfo.Copy

        tmpReportName = ptrDBReportConfigReportInfo.ReportName
        ' The target is the currently selected group, which may differ from the group the report
        ' was copied from.
        tmpGroupName = mSelectedGroupName


        ptrTreeNodeParent = mSelectedNode.Parent


        ' The target group must exist in the configuration before anything is pasted.
        intRtn = DBReportConfigUtil.FindDBReportGroupIndex(tmpGroupName, Nothing)
        If intRtn = -1 Then
            Exit Sub
        End If

        'paste report
        If PasteReport(tmpGroupName, ptrDBReportConfigReportInfo) Then
            ' Only a successful PasteReport marks the project unsaved and enables Save.
            gIsModified = True
            gfrmDBReportConfigMain.mnuFileSave.Enabled = True
        End If

    End Sub

End Class
