' Builds the context menu for the report configuration tree and handles its commands. When the
' menu opens, the selected node's Tag is split on ":" and its kind chooses which items are
' visible. For nodes that carry IDs, the captions get the ID added in parentheses. The global
' gCopyDBReportConfigReportInfo decides whether Paste is offered. The settings, add and save
' handlers pass the form's mSelectedGroup/mSelectedReport state and their indices to
' DBReportConfigUtil, then call RefreshFormObj. The text and data column handler edits first and
' rebuilds the column subtree only if the edit returns True. Two recursive helpers find a node
' anywhere in a tree by a case-insensitive Tag match.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports NorteTro.DRDNLGlobal
Imports System.Net.Mail
Imports System.Drawing.Text
Imports System.Drawing.Printing

#End Region

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the tree's context menu opens and sets item visibility from the selected
    ''' node's Tag. After ParseNodeTag, element 1 of arrText holds the node kind, 2 the group ID, 3
    ''' the report ID, 4 the report type or list marker, and 5 the column or series ID.
    ''' </summary>
    Private Sub cmnutvDBReport_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnutvDBReport.Popup
        Dim iRet As Integer
        Dim arrText(6) As Object
        Dim obj As New DBReportConfigUtil
        Dim strDBReportGroupID As String
        Dim strDBReportID As String
        Dim strDataColumnID As String
        Dim strDataSeriesID As String
        Dim SelectNode As TreeNode

        SelectNode = tvDBReport.SelectedNode

        ' With no selected node the handler returns before any reset, so the menu keeps whatever
        ' visibility the previous popup left.
        If SelectNode Is Nothing Then
            Exit Sub
        End If

        strDBReportGroupID = Space(0)
        strDBReportID = Space(0)
        strDataColumnID = Space(0)
        strDataSeriesID = Space(0)

        ' The rename items, with MenuItem1/MenuItem2 next to them, and the two delete items are
        ' reset on every popup. Only the GROUP case shows the group ones and only the REPORT case
        ' shows the report ones. All other items are set inside each case.
        MenuItem1.Visible = False
        mnuReportPopGroupRename.Visible = False
        MenuItem2.Visible = False
        mnuReportPopReportRename.Visible = False
        ' The return value is not checked, so a Tag with fewer fields leaves the unused arrText
        ' elements unset.
        iRet = obj.ParseNodeTag(CType(SelectNode.Tag, String), arrText, ":")
        mnuReportPopGroupDelete.Visible = False
        mnuReportPopReportDelete.Visible = False

        ' Kinds are compared in upper case, so "report" and "REPORT" act the same. A kind that
        ' matches no case leaves every item except the reset rename and delete items as the
        ' previous popup set them.
        Select Case UCase(arrText(1))
            ' The root node offers only "add new group". Every report, column and series item is
            ' hidden.
            Case ("DBREPORT")
                mnuReportPopAddNewGroup.Visible = True
                mnuReportPopGroupSettings.Visible = False
                mnuReportPopAddNewReport.Visible = False
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopBar1.Visible = False
                mnuReportPopBasicSettings.Visible = False
                mnuReportPopTextSettings.Visible = False
                mnuReportPopChartSettings.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopQuerySettings.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
            Case ("GROUP")
                ' The group ID is read only in this case and appears in the modify, delete and
                ' rename captions.
                strDBReportGroupID = arrText(2)

                mnuReportPopAddNewGroup.Visible = True
                mnuReportPopGroupSettings.Visible = True
                ' Each caption is the localized text from MLText plus the ID in parentheses. For
                ' example, group ID "G01" gives "<text>(G01)...". The trailing "..." marks items
                ' that open a dialog.
                mnuReportPopGroupSettings.Text = MLDNetUtil.MLText("strcmnuModifyGroup", False) + "(" + strDBReportGroupID + ")..."
                mnuReportPopGroupDelete.Visible = True
                mnuReportPopGroupDelete.Text = MLDNetUtil.MLText("strcmnuDeleteGroup", False) + "(" + strDBReportGroupID + ")"
                mnuReportPopAddNewReport.Visible = True
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                ' Paste appears only after a report has been copied into the global
                ' gCopyDBReportConfigReportInfo. The same check is repeated in the REPORT case.
                If Not IsNothing(gCopyDBReportConfigReportInfo) Then
                    mnuReportPopPasteReport.Visible = True
                End If
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopBar1.Visible = True
                mnuReportPopBasicSettings.Visible = False
                mnuReportPopTextSettings.Visible = False
                mnuReportPopChartSettings.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopQuerySettings.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
                MenuItem1.Visible = True
                mnuReportPopGroupRename.Text = MLDNetUtil.MLText("strRenameReportGroup", False) + "(" + strDBReportGroupID + ")"
                mnuReportPopGroupRename.Visible = True
                MenuItem2.Visible = False
                mnuReportPopReportRename.Visible = False

            Case ("REPORT")
                ' The report ID comes from element 3. The group ID is not used for report
                ' captions.
                strDBReportID = arrText(3)

                mnuReportPopAddNewGroup.Visible = False
                mnuReportPopCopyReport.Visible = True
                mnuReportPopPasteReport.Visible = False
                If Not IsNothing(gCopyDBReportConfigReportInfo) Then
                    mnuReportPopPasteReport.Visible = True
                End If
                MenuItem8.Visible = True
                mnuReportPopReportSettings.Visible = True
                mnuReportPopReportSettings.Text = MLDNetUtil.MLText("strcmnuModifyReport", False) + "(" + strDBReportID + ")..."
                mnuReportPopReportDelete.Visible = True
                mnuReportPopReportDelete.Text = MLDNetUtil.MLText("strcmnuDeleteReport", False) + "(" + strDBReportID + ")"
                mnuReportPopGroupSettings.Visible = False
                ' "Add new report" stays visible on a report node as well as on a group node.
                mnuReportPopAddNewReport.Visible = True
                mnuReportPopBasicSettings.Visible = True
                mnuReportPopBar1.Visible = False
                mnuReportPopBar2.Visible = True
                mnuReportPopBar3.Visible = True
                ' Element 4 is the report type. Only "TEXT" (any case) shows text settings; every
                ' other value, including an empty one, is treated as a chart report. Query
                ' settings are shown for both types.
                Select Case UCase(arrText(4))
                    Case ("TEXT")
                        mnuReportPopTextSettings.Visible = True
                        mnuReportPopChartSettings.Visible = False
                        mnuReportPopQuerySettings.Visible = True
                        mnuReportPopDataColumnSettings.Visible = False
                    Case Else
                        mnuReportPopTextSettings.Visible = False
                        mnuReportPopChartSettings.Visible = True
                        mnuReportPopQuerySettings.Visible = True
                        mnuReportPopDataColumnSettings.Visible = False
                End Select

                MenuItem1.Visible = False
                MenuItem2.Visible = True
                mnuReportPopGroupRename.Visible = False
                mnuReportPopReportRename.Text = MLDNetUtil.MLText("strRenameReport", False) + "(" + strDBReportID + ")"
                mnuReportPopReportRename.Visible = True

                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
            ' The basic settings node shows only its own settings item, and so does the query
            ' settings node below. The QUERYSETTINGS case also hides the report rename items
            ' again.
            Case ("BASICSETTINGS")
                mnuReportPopAddNewGroup.Visible = False
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopGroupSettings.Visible = False
                mnuReportPopAddNewReport.Visible = False
                mnuReportPopBasicSettings.Visible = True
                mnuReportPopBar1.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopTextSettings.Visible = False
                mnuReportPopChartSettings.Visible = False
                mnuReportPopQuerySettings.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
            Case ("QUERYSETTINGS")
                mnuReportPopAddNewGroup.Visible = False
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopGroupSettings.Visible = False
                mnuReportPopAddNewReport.Visible = False
                mnuReportPopBasicSettings.Visible = False
                mnuReportPopBar1.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopTextSettings.Visible = False
                mnuReportPopChartSettings.Visible = False
                mnuReportPopQuerySettings.Visible = True
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
                MenuItem2.Visible = False
                mnuReportPopReportRename.Visible = False
            ' All four column-related kinds start from the same state, with only text settings
            ' visible. TCF and COLUMNSETTINGS keep that state. COLUMNLIST and COLUMN switch to the
            ' data column items below.
            Case "COLUMNLIST", "TCF", "COLUMN", "COLUMNSETTINGS"
                mnuReportPopAddNewGroup.Visible = False
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopGroupSettings.Visible = False
                mnuReportPopAddNewReport.Visible = False
                mnuReportPopBasicSettings.Visible = False
                mnuReportPopBar1.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopTextSettings.Visible = True
                mnuReportPopChartSettings.Visible = False
                mnuReportPopQuerySettings.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False
                ' COLUMNLIST shows separator 4, data column settings and "add column". COLUMN then
                ' hides the separator and settings again and adds delete and modify items
                ' captioned with the column ID from element 5. For example, column "C3" gives
                ' "<delete text>(C3)".
                If UCase(arrText(1)) = ("COLUMN") Or UCase(arrText(1)) = ("COLUMNLIST") Then
                    mnuReportPopBar4.Visible = True
                    mnuReportPopDataColumnSettings.Visible = True
                    mnuReportPopTextSettings.Visible = False
                    mnuDataColumnAddNew.Visible = True
                    If UCase(arrText(1)) = ("COLUMN") Then
                        strDataColumnID = arrText(5)
                        mnuReportPopBar4.Visible = False
                        mnuReportPopDataColumnSettings.Visible = False
                        mnuDataColumnDelete.Visible = True
                        mnuDataColumnDelete.Text = MLDNetUtil.MLText("strcmnuDeleteDataColumn", False) + "(" + strDataColumnID + ")"
                        mnuDataColumnModify.Visible = True
                        mnuDataColumnModify.Text = MLDNetUtil.MLText("strcmnuModifyDataColumn", False) + "(" + strDataColumnID + ")..."
                    End If
                End If
            ' Mirrors the column case for charts. GCF shows chart settings only. DATASERIESLIST
            ' shows the series settings, separator and "add series". DATASERIES shows add, delete
            ' and modify captioned with the series ID from element 5.
            Case "GCF", "DATASERIES", "DATASERIESLIST"
                mnuReportPopAddNewGroup.Visible = False
                mnuReportPopCopyReport.Visible = False
                mnuReportPopPasteReport.Visible = False
                MenuItem8.Visible = False
                mnuReportPopReportSettings.Visible = False
                mnuReportPopGroupSettings.Visible = False
                mnuReportPopAddNewReport.Visible = False
                mnuReportPopBasicSettings.Visible = False
                mnuReportPopBar1.Visible = False
                mnuReportPopBar2.Visible = False
                mnuReportPopBar3.Visible = False
                mnuReportPopTextSettings.Visible = False
                mnuReportPopChartSettings.Visible = True
                mnuReportPopQuerySettings.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopBar4.Visible = False
                mnuDataColumnAddNew.Visible = False
                mnuDataColumnDelete.Visible = False
                mnuDataColumnModify.Visible = False
                mnuDataSeriesAddNew.Visible = False
                mnuDataSeriesDelete.Visible = False
                mnuDataSeriesModify.Visible = False
                mnuReportPopDataColumnSettings.Visible = False
                mnuReportPopDataSeriesSettings.Visible = False

                If UCase(arrText(1)) = ("DATASERIES") Or UCase(arrText(1)) = ("DATASERIESLIST") Then
                    mnuReportPopBar4.Visible = True
                    mnuReportPopChartSettings.Visible = False
                    mnuReportPopDataSeriesSettings.Visible = True
                    mnuDataSeriesAddNew.Visible = True
                    If UCase(arrText(1)) = ("DATASERIES") Then
                        strDataSeriesID = arrText(5)
                        mnuReportPopBar4.Visible = False
                        mnuReportPopDataSeriesSettings.Visible = False
                        mnuDataSeriesDelete.Visible = True
                        mnuDataSeriesDelete.Text = MLDNetUtil.MLText("strcmnuDeleteDataSeries", False) + "(" + strDataSeriesID + ")"
                        mnuDataSeriesModify.Visible = True
                        mnuDataSeriesModify.Text = MLDNetUtil.MLText("strcmnuModifyDataSeries", False) + "(" + strDataSeriesID + ")..."
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Searches the whole tree depth first. Each root's Tag is checked before its descendants, and
    ''' the search stops at the first match. Tags are compared in upper case. The function returns
    ''' True and sets tmpFindTreeNode to the match. With no match it returns False and
    ''' tmpFindTreeNode receives a new empty TreeNode that belongs to no tree, never Nothing.
    ''' </summary>
    Public Function FindTreeNodeInTreeView(ByVal tmpTreeView As TreeView, ByVal tmpNodeTag As String, ByRef tmpFindTreeNode As TreeNode) As Boolean
        Dim bFind As Boolean
        Dim iruleFind As Boolean
        ' Starting with a new node is what makes the ByRef result non-Nothing even when nothing
        ' matches.
        Dim lFindTreeNode As New TreeNode
        iruleFind = False
        Dim lTreeNode As TreeNode
        With tmpTreeView
            For Each lTreeNode In .Nodes
                If UCase(lTreeNode.Tag) = UCase(tmpNodeTag) Then
                    bFind = True
                    lFindTreeNode = lTreeNode
                    Exit For
                Else
                    ' When a root does not match, its subtree is searched before moving to the
                    ' next root. A hit there ends the loop.
                    bFind = FindTreeNodeInNode(lTreeNode, tmpNodeTag, lFindTreeNode)
                    If bFind Then
                        Exit For
                    End If
                End If

            Next
        End With

        iruleFind = bFind
        tmpFindTreeNode = lFindTreeNode
        Return iruleFind

    End Function

    ''' <summary>
    ''' Recursive companion to FindTreeNodeInTreeView. It checks only the descendants of
    ''' tmpTreeNode, not that node itself. It uses the same rules: first match in pre-order,
    ''' case-insensitive Tag, and a detached empty node when there is no match.
    ''' </summary>
    Public Function FindTreeNodeInNode(ByVal tmpTreeNode As TreeNode, ByVal tmpNodeTag As String, ByRef tmpFindTreeNode As TreeNode) As Boolean
        Dim bFind As Boolean
        Dim iruleFind As Boolean
        Dim lFindTreeNode As New TreeNode
        iruleFind = False
        For Each lTreeNode As TreeNode In tmpTreeNode.Nodes
            If UCase(lTreeNode.Tag) = UCase(tmpNodeTag) Then
                lFindTreeNode = lTreeNode
                bFind = True
                Exit For
            Else
                ' Recurses one level deeper for each child that does not match. Depth is limited
                ' only by how deep the tree is.
                bFind = FindTreeNodeInNode(lTreeNode, tmpNodeTag, lFindTreeNode)
                If bFind Then
                    Exit For
                End If
            End If
        Next
        iruleFind = bFind
        tmpFindTreeNode = lFindTreeNode
        Return iruleFind
    End Function

    ''' <summary>
    ''' Edits the selected group by its index. It does nothing unless mSelectedGroup is set, and it
    ''' refreshes the form afterwards so the tree and captions show the changes.
    ''' </summary>
    Private Sub mnuReportPopGroupSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopGroupSettings.Click
        Dim lReportObj As New DBReportConfigUtil
        If Not mSelectedGroup Is Nothing Then
            lReportObj.EditDBReportGroup(mSelectedGroupIndex)
            RefreshFormObj()
        End If
    End Sub

    ''' <summary>
    ''' Report-level edit. It requires mSelectedReport and passes both the group and report indices,
    ''' because a report is found inside its group.
    ''' </summary>
    Private Sub mnuReportPopReportSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopReportSettings.Click
        Dim lReportObj As New DBReportConfigUtil
        If Not mSelectedReport Is Nothing Then
            lReportObj.EditDBReportReport(mSelectedGroupIndex, mSelectedReportIndex, False)
            RefreshFormObj()
        End If
    End Sub


    ''' <summary>
    ''' Same guard and refresh pattern as the report settings handler, but it opens the general
    ''' basic settings editor.
    ''' </summary>
    Private Sub mnuReportPopBasicSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopBasicSettings.Click
        Dim lReportObj As New DBReportConfigUtil
        If Not mSelectedReport Is Nothing Then
            lReportObj.EditDBReportGeneralBasic(mSelectedGroupIndex, mSelectedReportIndex)
            RefreshFormObj()
        End If
    End Sub
    ''' <summary>
    ''' Adds a group without checking the selection. This is consistent with the popup offering this
    ''' item on the root and on group nodes.
    ''' </summary>
    Private Sub mnuReportPopAddNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopAddNewGroup.Click
        AddDBReportGroup()
        RefreshFormObj()
    End Sub

    ''' <summary>
    ''' Saves the current configuration through DBReportConfigUtil. The form is not refreshed,
    ''' because nothing in the tree changes.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Dim lDBReportConfigUtil As New DBReportConfigUtil
        lDBReportConfigUtil.SaveDBSetting2MDB()
    End Sub

    ''' <summary>
    ''' Shared by the text settings and data column settings items. From the kind of mSelectedNode
    ''' it picks the editor mode iType and the node whose data column children are rebuilt
    ''' afterwards. REPORT and TCF give 0, COLUMNLIST gives 1 and COLUMNSETTINGS gives 2. Other
    ''' kinds keep iType 0 and a new, detached node.
    ''' </summary>
    Private Sub mnuReportPopTextSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopTextSettings.Click, mnuReportPopDataColumnSettings.Click
        Dim iRet As Integer
        Dim arrText(6) As Object
        Dim mReportTmpTreeNode As New TreeNode
        Dim objDBReportConfig As New DBReportConfigUtil
        Dim lSearchParentNode As New TreeNode
        Dim iType As Integer
        Dim bRet As Boolean

        ' Works from mSelectedNode and the stored indices, not from tvDBReport.SelectedNode, so it
        ' depends on the selection state kept by the form.
        If mSelectedReport Is Nothing Then Exit Sub

        With mSelectedNode
            iRet = objDBReportConfig.ParseNodeTag(.Tag, arrText, ":")
            Select Case UCase(arrText(1))
                Case "REPORT"
                    ' Depends on the report node's children being in a fixed order. Zero-based
                    ' index 2 is the third child, and inside it index 1 is the second child, which
                    ' holds the data columns.
                    lSearchParentNode = .Nodes(2).Nodes(1)
                    iType = 0
                Case "TCF"
                    ' A TCF node is a child of the report, so the same child path is followed
                    ' starting from its parent.
                    lSearchParentNode = .Parent.Nodes(2).Nodes(1)
                    iType = 0
                Case "COLUMNSETTINGS"
                    ' From a COLUMNSETTINGS node, the column container is the second child of its
                    ' parent.
                    lSearchParentNode = .Parent.Nodes(1)
                    iType = 2
                Case "COLUMNLIST"
                    ' For COLUMNLIST, element 4 decides where to rebuild. A numeric -1 or a
                    ' non-numeric value means the selected node itself. Any other number, such as
                    ' "3", means its parent. The numeric check comes first so the Select Case
                    ' comparison with -1 only sees numbers.
                    If IsNumeric(arrText(4)) Then
                        Select Case arrText(4)
                            Case -1
                                lSearchParentNode = mSelectedNode
                            Case Else
                                lSearchParentNode = .Parent
                        End Select
                    Else
                        lSearchParentNode = mSelectedNode
                    End If
                    iType = 1
            End Select
            ' The editor's Boolean result controls the rebuild. When it is not True the handler
            ' returns and the column nodes are left untouched.
            bRet = objDBReportConfig.EditTextReportSettings(mSelectedGroupIndex, mSelectedReportIndex, iType)
            If Not (bRet = True) Then Exit Sub
            ' Rebuilds the data column nodes under the chosen parent so the tree matches the
            ' edited settings.
            Call mktvDataColumnsNodes(lSearchParentNode)
        End With

    End Sub
End Class
