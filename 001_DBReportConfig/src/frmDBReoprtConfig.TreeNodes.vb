' Drives the report tree of the configuration form. A right-click selects the node under the
' cursor, shows the context menu, and decodes the node's colon-separated tag into the form's
' selection fields before mklvNodeContent refreshes the right-hand panel. AddDBReportGroup and
' AddDBReport get a name from the shared add-new dialog, append an entry to the global
' gDBReportConfig arrays and build tree nodes whose tags use the "KIND:group:report:..." layout
' that the MouseUp handler reads back, so creation and selection depend on the same tag format.
' AddDBReport then runs the report edit dialogs in a fixed chain, and CopyReport returns a copy of
' an existing report's settings without touching the tree.
#Region "Imports statements"


Imports System.Data.SqlClient

Imports MLDNet4

Imports DBAccess
Imports DBAccess.DBAccessConfigClassUtil

Imports DBReportRuntime
Imports DBReportRuntime.DBReportConfigClassUtil
Imports System.Xml.Serialization

#End Region

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

#Region "MemberVariables"
    'MemberVariables

#End Region

#Region "HandleTreeView-----------------------------------------"

    '2008/12/7--------------------------------------------------
    Private Sub tvDBReport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvDBReport.MouseUp
        ' Untyped seven-element array (indexes 0 to 6) that receives the tag segments; the code
        ' reads index 1 as the node kind, 2 as the group name, 3 as the report name and 4 or 6 as
        ' kind-specific values.
        Dim aNodeTag(6)
        Dim ParseResult As Integer
        Dim tmpListIndex As Integer
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil

        ' Only a right-click on an actual node goes on; left-clicks and clicks on empty space
        ' leave the selection fields untouched.
        If e.Button <> MouseButtons.Right Then Exit Sub
        If tvDBReport.GetNodeAt(e.X, e.Y) Is Nothing Then Exit Sub

        ' A WinForms TreeView does not move its selection on a right-click, so the node under the
        ' cursor is selected here before the menu is shown.
        tvDBReport.SelectedNode = tvDBReport.GetNodeAt(e.X, e.Y)

        Dim tmpSelectedNode As TreeNode
        tmpSelectedNode = tvDBReport.SelectedNode


        If tmpSelectedNode Is Nothing Then
            Exit Sub
        End If
        Dim screenPoint As Point = New Point(e.X, e.Y)
        ' e.X and e.Y are already relative to the tree, which is what Show(Control, Point)
        ' expects, so no conversion to screen coordinates is done despite the variable's name.
        cmnutvDBReport.Show(tvDBReport, screenPoint)
        ' Under Mono a dialog opened from one of the menu's items leaves the form disabled when
        ' Show returns, and the tree then takes no more clicks.
        Me.Enabled = True

        '----------------------------------------------------------------
        Dim tmpNodeTag As String
        tmpNodeTag = tmpSelectedNode.Tag
        ParseResult = tmpDBReportConfigUtil.ParseNodeTag(tmpNodeTag, aNodeTag, ":")

        ' The kind comparison is case-insensitive. A kind not listed here, such as the root node's
        ' tag, changes no selection field, but the right panel is still refreshed below.
        Select Case UCase(aNodeTag(1))
            Case "GROUP"
                ' A return of -1 means no group of that name was found; the name field is then
                ' cleared to an empty string so later code does not act on a stale group.
                mSelectedGroupIndex = tmpDBReportConfigUtil.FindDBReportGroupIndex(aNodeTag(2), mSelectedGroup)
                If mSelectedGroupIndex <> -1 Then
                    mSelectedGroupName = aNodeTag(2)
                Else
                    mSelectedGroupName = Space(0)
                End If
            ' Every node below a report carries the group and report names in segments 2 and 3, so
            ' all of these kinds resolve the same group and report before the per-kind values are
            ' read.
            Case "REPORT", "BASICSETTINGS", "QUERYSETTINGS", "COLUMNLIST", "GCF", "DATASERIES", "COLUMN", "TCF", "DATASERIESLIST", "COLUMNSETTINGS"
                mSelectedGroupIndex = tmpDBReportConfigUtil.FindDBReportGroupIndex(aNodeTag(2), mSelectedGroup)
                ' Only the report index is tested for -1. The group index from the line above is
                ' stored as returned even when the report lookup fails.
                mSelectedReportIndex = tmpDBReportConfigUtil.FindReportIndex(aNodeTag(2), aNodeTag(3), mSelectedReport)
                If mSelectedReportIndex <> -1 Then
                    mSelectedGroupName = aNodeTag(2)
                    mSelectedReportName = aNodeTag(3)
                Else
                    ' Stops in the debugger when one is attached, because a report node whose
                    ' names match no stored report means the tree and gDBReportConfig disagree.
                    ' Without a debugger, the names are cleared and execution continues.
                    If Debugger.IsAttached Then Debugger.Break()
                    mSelectedGroupName = Space(0)
                    mSelectedReportName = Space(0)
                End If

                Select Case UCase(aNodeTag(1))
                    Case "COLUMN"
                        ' Segment 6 of a column tag is converted implicitly to Integer and passed,
                        ' with the node's display text, to look up the column's position.
                        tmpListIndex = aNodeTag(6)
                        mSelectedListIndex = tmpDBReportConfigUtil.FindTextReportColumnIndex(mSelectedGroupIndex, mSelectedReportIndex, tmpSelectedNode.Text, tmpListIndex)
                    Case "DATASERIES"
                        mSelectedListIndex = tmpDBReportConfigUtil.FindChartReportColumnIndex(mSelectedGroupIndex, mSelectedReportIndex, tmpSelectedNode.Text)
                    Case "COLUMNLIST", "DATASERIESLIST"
                        ' A list node stands for the whole list rather than one entry, so -1 marks
                        ' that no single column or data series is selected.
                        mSelectedListIndex = (-1)
                    Case "QUERYSETTINGS"
                        ' For tags built in AddDBReport, segment 4 is the query kind, e.g.
                        ' "QUERYSETTINGS:G:R:FieldQuery1:TEXT" yields "FieldQuery1", and the
                        ' parent query node yields "ALL".
                        mSelectedQueryType = aNodeTag(4)
                    Case "GCF"
                        ' Segment 4 of a chart node names the chart part: "ALL" for the chart node
                        ' itself, otherwise "AxisY", "AxisX", "AxisDateTime" or "Legend".
                        mSelectedGcfName = aNodeTag(4)
                    Case "TCF", "COLUMNSETTINGS"
                        ' For the TCF and COLUMNSETTINGS tags that AddDBReport builds, e.g.
                        ' "TCF:G:R:TEXT", segment 4 is the report type "TEXT".
                        mSelectedTcfName = aNodeTag(4)
                End Select
        End Select

        ' Runs only after the selection fields above have been updated for the clicked node.
        Call mklvNodeContent()

    End Sub

    ''' <summary>
    ''' Refreshes the right-hand content for the currently selected node. A node with no tag gets an
    ''' error message and no refresh.
    ''' </summary>
    Sub mklvNodeContent()
        Dim aNodeTag(6)
        Dim ParseResult As Integer
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil


        Dim tmpSelectedNode As TreeNode
        tmpSelectedNode = tvDBReport.SelectedNode

        If tmpSelectedNode Is Nothing Then
            Exit Sub
        End If

        '----------------------------------------------------------------
        Dim tmpNodeTag As String
        tmpNodeTag = tmpSelectedNode.Tag
        Dim tmpReturn As MsgBoxResult
        ' Len returns 0 both for an empty string and for Nothing, so untagged nodes are caught
        ' here before the tag is parsed.
        If Len(tmpNodeTag) = 0 Then
            ' The second argument is a message key handed to MLDNetUtil, not literal text.
            MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgNoNodeTag", tmpReturn)
            Exit Sub
        End If

        ParseResult = tmpDBReportConfigUtil.ParseNodeTag(tmpNodeTag, aNodeTag, ":")

        Call mkdbGridConfigRightContent()
    End Sub
#End Region

#Region "HandleTreeView-Node"

    ''' <summary>
    ''' Adds a new report group in three steps: prompt for a name, grow the global group array by
    ''' one, and add a tree node under the "DBReport" root. Cancelling the dialog leaves both the
    ''' data and the tree unchanged.
    ''' </summary>
    Public Sub AddDBReportGroup()

        Dim mTVNodeNew As TreeNode
        mTVNodeNew = New TreeNode
        Dim NewGroupIndex As Integer

        Dim DefaultNewName As String
        Dim aNewForm As frmConfigAddNew

        Dim mDBReportConfigUtil As New DBReportConfigUtil
        DefaultNewName = mDBReportConfigUtil.GenDefaultGroupName

        ' gfrmConfigAddNew is a shared form instance, so LoadFormObj must run before each
        ' ShowDialog to reset its mode, default name and parent name.
        aNewForm = gfrmConfigAddNew
        Call aNewForm.LoadFormObj("Group", DefaultNewName, "")
        aNewForm.ShowDialog()
        If Not aNewForm.mIsOK Then Exit Sub
        DefaultNewName = aNewForm.mName

        With gDBReportConfig
            Dim CurrentGroupSize As Integer

            If .aGroup Is Nothing Then
                CurrentGroupSize = 0
            Else
                CurrentGroupSize = .aGroup.Length
            End If


            ' ReDim takes an upper bound, so with 3 groups (indexes 0 to 2) this gives indexes 0
            ' to 3 and the new group lands at index 3. When there are no groups yet, the array
            ' becomes a single element at index 0.
            ReDim Preserve .aGroup(CurrentGroupSize)
            NewGroupIndex = CurrentGroupSize

            .aGroup(NewGroupIndex) = New DBReportGroup
            .aGroup(NewGroupIndex).GroupName = DefaultNewName

        End With

        Dim NodeIndex As Integer
        ' The new group node is placed under the tree's "DBReport" root, found by its key.
        NodeIndex = FindNodeIndex("DBReport")
        mTVNodeNew = tvDBReport.Nodes(NodeIndex).Nodes.Add(DefaultNewName)
        ' The "GROUP:<name>" tag is what tvDBReport_MouseUp and AddDBReport use to find this group
        ' again, so it must stay in step with the GroupName stored above.
        mTVNodeNew.Tag = "GROUP" & ":" & DefaultNewName
        mTVNodeNew.ImageIndex = 0
        mTVNodeNew.SelectedImageIndex = 0

        ' The group edit runs only after both the array entry and the tree node exist, with the
        ' new group's index.
        Call mDBReportConfigUtil.EditDBReportGroup(NewGroupIndex)
        Call SetFocus2TreeView(tvDBReport, mTVNodeNew)
        ' Clears only this local reference; the shared dialog form itself stays alive in
        ' gfrmConfigAddNew.
        aNewForm = Nothing
    End Sub

    ''' <summary>
    ''' Adds a report to the named group and builds its subtree. The shape of the subtree depends on
    ''' the ReportType left after EditDBReportReport, and the basic, query and type-specific edit
    ''' dialogs then run in turn.
    ''' </summary>
    Public Sub AddDBReport(ByVal tmpGroupName As String)
        Dim GcfType As String
        Dim mTVNodeNew As TreeNode
        mTVNodeNew = New TreeNode
        Dim mTVNodeGcfNew As TreeNode
        mTVNodeGcfNew = New TreeNode

        Dim mTVNodeTextDataColumn As TreeNode
        mTVNodeTextDataColumn = New TreeNode
        Dim NewReportIndex As Integer
        Dim tmpGroupIndex As Integer

        Dim mTVNodeAdditionalNew As TreeNode
        mTVNodeAdditionalNew = New TreeNode

        Dim mTVNodeNewTextSettings As TreeNode
        mTVNodeNewTextSettings = New TreeNode

        Dim mTVNodeNewTextColumnList As TreeNode
        mTVNodeNewTextColumnList = New TreeNode

        Dim mDBReportConfigUtil As New DBReportConfigUtil
        GcfType = Space(0)

        Dim tmpReportImageIndex As Integer
        tmpReportImageIndex = 0

        Dim tmpReportImageSelectedIndex As Integer
        tmpReportImageSelectedIndex = 0

        Dim tmpReportName As String
        tmpReportName = mDBReportConfigUtil.GenDefaultReportName(tmpGroupName)

        'GroupIndex,DBReport
        tmpGroupIndex = mDBReportConfigUtil.FindDBReportGroupIndex(tmpGroupName, Nothing)
        ' An unknown group ends the method before the dialog opens, so nothing is added.
        If tmpGroupIndex = -1 Then
            Exit Sub
        End If

        Dim aNewForm As frmConfigAddNew
        aNewForm = gfrmConfigAddNew
        Call aNewForm.LoadFormObj("Report", tmpReportName, tmpGroupName)
        aNewForm.ShowDialog()
        If Not aNewForm.mIsOK Then Exit Sub
        tmpReportName = aNewForm.mName


        'DBReportGroup.aDBReport
        Dim mIsOK As Boolean
        Dim mTVNodeDBReportGroup As TreeNode
        mTVNodeDBReportGroup = New TreeNode
        ' The group's tree node is located by its "GROUP:<name>" tag. If it is not found, the
        ' method exits before any report entry is appended, keeping the data and the tree in step.
        mIsOK = FindTreeNodeInTreeView(tvDBReport, "GROUP" & ":" & tmpGroupName, mTVNodeDBReportGroup)
        If mIsOK = False Then Exit Sub

        'UI Group::mTVNodeDBReportGroup
        'UI Report::mTVNodeNew
        mTVNodeNew = mTVNodeDBReportGroup.Nodes.Add(tmpReportName)
        ' Provisional tag with type "TEXT"; both branches below rewrite it once the report type is
        ' final.
        mTVNodeNew.Tag = "REPORT" & ":" & tmpGroupName & ":" & tmpReportName & ":" & "TEXT"
        'DBReportGroup.aDBReport    
        Dim CurrentReportSize As Integer
        With gDBReportConfig.aGroup(tmpGroupIndex)
            If .aDBReport Is Nothing Then
                CurrentReportSize = 0
            Else
                CurrentReportSize = .aDBReport.Length
            End If

            ' Grows the group's report array by one, the same way groups are grown: N existing
            ' reports give a new report at index N.
            ReDim Preserve .aDBReport(CurrentReportSize)
            NewReportIndex = CurrentReportSize

            .aDBReport(NewReportIndex) = New DBReportConfigClassUtil.DBReportConfigReportInfo
            .aDBReport(NewReportIndex).Name = tmpReportName
            .aDBReport(NewReportIndex).ReportName = tmpReportName
            ' Initial values for the new report, with "TEXT" as the starting type.
            ' EditDBReportReport runs next, and the Select reads ReportType only after that call
            ' returns.
            .aDBReport(NewReportIndex).dbDataSourceDefineType = 1
            .aDBReport(NewReportIndex).ReportDsc = tmpReportName
            .aDBReport(NewReportIndex).DateOrderType = 2
            .aDBReport(NewReportIndex).IsTaiwanYear = False

            .aDBReport(NewReportIndex).ReportType = "TEXT"
            Call mDBReportConfigUtil.EditDBReportReport(tmpGroupIndex, NewReportIndex, True)

            ' If the type is neither TEXT nor CHART, no case matches: the report node keeps its
            ' provisional tag and image 0 and gets no children.
            Select Case UCase(.aDBReport(NewReportIndex).ReportType)
                Case "TEXT"
                    .aDBReport(NewReportIndex).PrinterPageSetting.Landscape = False

                    ' Image index 1 marks text reports and 2 marks chart reports; each child node
                    ' reuses its report's image.
                    tmpReportImageIndex = 1
                    tmpReportImageSelectedIndex = 1

                    mTVNodeNew.Tag = "REPORT" & ":" & tmpGroupName & ":" & tmpReportName & ":" & .aDBReport(NewReportIndex).ReportType
                    mTVNodeNew.ImageIndex = tmpReportImageIndex
                    mTVNodeNew.SelectedImageIndex = tmpReportImageSelectedIndex


                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagBasicsettings"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "BASICSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "TEXT"

                    mTVNodeNew.Nodes.Add(mTVNodeAdditionalNew)

                    '---------------
                    mTVNodeNewTextSettings = mTVNodeNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    ' The parent query node carries "ALL" in segment 4. Each of its five children
                    ' carries its own query kind, which MouseUp stores as mSelectedQueryType.
                    mTVNodeNewTextSettings.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "ALL:TEXT"

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagDateTimeQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "DateTimeQuery:TEXT"
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery1"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery1:TEXT"
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery2"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery2:TEXT"
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery3"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery3:TEXT"
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagTextQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "TextQuery:TEXT"
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    '---------------
                    mTVNodeTextDataColumn = mTVNodeNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagText"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    ' The text node is tagged TCF. Its two children, column settings and the
                    ' column list, hold what MouseUp resolves to a Tcf name or a column index.
                    mTVNodeTextDataColumn.Tag = "TCF:" & tmpGroupName & ":" & tmpReportName & ":" & "TEXT"

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagColumnAttr"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "COLUMNSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "TEXT"
                    mTVNodeTextDataColumn.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeNewTextColumnList = mTVNodeTextDataColumn.Nodes.Add("", MLDNetUtil.MLText("strtvTagColumnList"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeNewTextColumnList.Tag = "COLUMNLIST:" & tmpGroupName & ":" & tmpReportName & ":" & "TEXT"

                    ' Fills the column list from the new report's DBReportConfigTcf right away; it
                    ' is filled again after the settings dialogs below.
                    Call mDBReportConfigUtil.mktvTextDataColumns(mTVNodeNewTextColumnList, tmpGroupName, tmpReportName, .aDBReport(NewReportIndex).DBReportConfigTcf)

                Case "CHART"
                    .aDBReport(NewReportIndex).PrinterPageSetting.Landscape = True

                    ' Any ChartType other than "XYChart" is treated as a date-time chart. Both
                    ' kinds use image 2, and GcfType is appended to every chart tag as a final
                    ' segment.
                    If .aDBReport(NewReportIndex).DBReportConfigGcf.ChartType = "XYChart" Then
                        GcfType = "XYChart"
                        tmpReportImageIndex = 2
                        tmpReportImageSelectedIndex = 2
                    Else
                        GcfType = "DateTimeChart"
                        tmpReportImageIndex = 2
                        tmpReportImageSelectedIndex = 2
                    End If

                    mTVNodeNew.Tag = "REPORT" & ":" & tmpGroupName & ":" & tmpReportName & ":" & .aDBReport(NewReportIndex).ReportType & ":" & GcfType
                    mTVNodeNew.ImageIndex = tmpReportImageIndex
                    mTVNodeNew.SelectedImageIndex = tmpReportImageSelectedIndex


                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagBasicsettings"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "BASICSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "CHART:" & GcfType

                    mTVNodeNew.Nodes.Add(mTVNodeAdditionalNew)

                    '---------------
                    mTVNodeNewTextSettings = mTVNodeNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    ' Chart tags put "CHART:<GcfType>" after the value segment, so segment 4 still
                    ' holds the query kind or chart part that MouseUp reads.
                    mTVNodeNewTextSettings.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "ALL:CHART:" & GcfType

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagDateTimeQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "DateTimeQuery:CHART:" & GcfType
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery1"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery1:CHART:" & GcfType
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery2"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery2:CHART:" & GcfType
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagFieldQuery3"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "FieldQuery3:CHART:" & GcfType
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagTextQuery"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeAdditionalNew.Tag = "QUERYSETTINGS:" & tmpGroupName & ":" & tmpReportName & ":" & "TextQuery:CHART:" & GcfType
                    mTVNodeNewTextSettings.Nodes.Add(mTVNodeAdditionalNew)

                    '---------------
                    mTVNodeGcfNew = mTVNodeNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagChart"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                    mTVNodeGcfNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "ALL:CHART:" & GcfType


                    ' XY charts get Y and X axis nodes and a data-series list that is filled only
                    ' after the editors run. Date-time charts get a Y axis, a date-time axis shown
                    ' under the X-axis label, a legend, and a data-series list filled at once.
                    If GcfType = "XYChart" Then
                        mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagXY_AxisY"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeAdditionalNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "AxisY" & ":CHART:" & GcfType

                        mTVNodeGcfNew.Nodes.Add(mTVNodeAdditionalNew)

                        mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagXY_AxisX"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeAdditionalNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "AxisX" & ":CHART:" & GcfType

                        mTVNodeGcfNew.Nodes.Add(mTVNodeAdditionalNew)

                        mTVNodeNewTextColumnList = mTVNodeGcfNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagXY_DataSeries"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeNewTextColumnList.Tag = "DATASERIESLIST:" & tmpGroupName & ":" & tmpReportName & ":" & "CHART:" & GcfType

                    Else

                        mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagAxisY"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeAdditionalNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "AxisY" & ":CHART:" & GcfType

                        mTVNodeGcfNew.Nodes.Add(mTVNodeAdditionalNew)

                        mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagAxisX"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        ' The display text is the X-axis label, but the tag's part name is
                        ' "AxisDateTime", and that part name is what mSelectedGcfName receives.
                        mTVNodeAdditionalNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "AxisDateTime" & ":CHART:" & GcfType

                        mTVNodeGcfNew.Nodes.Add(mTVNodeAdditionalNew)

                        mTVNodeAdditionalNew = New TreeNode(MLDNetUtil.MLText("strtvTagLegend"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeAdditionalNew.Tag = "GCF:" & tmpGroupName & ":" & tmpReportName & ":" & "Legend" & ":CHART:" & GcfType

                        mTVNodeGcfNew.Nodes.Add(mTVNodeAdditionalNew)


                        '-----dataseries
                        mTVNodeNewTextColumnList = mTVNodeGcfNew.Nodes.Add("", MLDNetUtil.MLText("strtvTagDataSeries"), tmpReportImageIndex, tmpReportImageSelectedIndex)
                        mTVNodeNewTextColumnList.Tag = "DATASERIESLIST:" & tmpGroupName & ":" & tmpReportName & ":" & "CHART:" & GcfType

                        Call mDBReportConfigUtil.mktvChartDataSeries(mTVNodeNewTextColumnList, tmpGroupName, tmpReportName, .aDBReport(NewReportIndex).DBReportConfigGcf)

                    End If

            End Select


            ' The new report node is focused before the editors open, so it is already selected
            ' while they run.
            Call SetFocus2TreeView(tvDBReport, mTVNodeNew)

            ' Each editor runs only if the one before it returned True: general basics, then query
            ' settings, then the text or chart settings. Declining an earlier step skips the later
            ' ones.
            If mDBReportConfigUtil.EditDBReportGeneralBasic(tmpGroupIndex, NewReportIndex) = True Then
                If mDBReportConfigUtil.EditReportQuerySettings(tmpGroupIndex, NewReportIndex, 0) = True Then
                    Select Case UCase(.aDBReport(NewReportIndex).ReportType)
                        Case "TEXT"
                            Call mDBReportConfigUtil.EditTextReportSettings(tmpGroupIndex, NewReportIndex, 0)
                            ' Calls mktvTextDataColumns again on the same list node, now with the
                            ' Tcf as changed by the text settings editor.
                            Call mDBReportConfigUtil.mktvTextDataColumns(mTVNodeNewTextColumnList, tmpGroupName, tmpReportName, .aDBReport(NewReportIndex).DBReportConfigTcf)
                        Case "CHART"
                            Call mDBReportConfigUtil.EditChartReportSettings(tmpGroupIndex, NewReportIndex, GcfType, 0)
                            ' For XY charts this reaches the data-series list node for the first
                            ' time, since that branch above did not fill it.
                            Call mDBReportConfigUtil.mktvChartDataSeries(mTVNodeNewTextColumnList, tmpGroupName, tmpReportName, .aDBReport(NewReportIndex).DBReportConfigGcf)
                    End Select
                End If
            End If

        End With

        aNewForm = Nothing
    End Sub

    ''' <summary>
    ''' Returns True and puts into the ByRef argument a copy of the named report's settings, with
    ''' Name and ReportName both set to the source report's name, so the caller must rename it. The
    ''' tree and gDBReportConfig are not changed. On failure the function returns False.
    ''' </summary>
    Public Function CopyReport(ByVal tmpSourceGroupName As String, ByVal tmpSourceReportName As String, ByRef tmpNewDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo) As Boolean

        Dim GcfType As String
        Dim mTVNodeNew As TreeNode
        mTVNodeNew = New TreeNode
        Dim mTVNodeGcfNew As TreeNode
        mTVNodeGcfNew = New TreeNode

        Dim mTVNodeTextDataColumn As TreeNode
        mTVNodeTextDataColumn = New TreeNode
        Dim NewReportIndex As Integer
        Dim tmpGroupIndex As Integer

        Dim mTVNodeAdditionalNew As TreeNode
        mTVNodeAdditionalNew = New TreeNode

        Dim mTVNodeNewTextSettings As TreeNode
        mTVNodeNewTextSettings = New TreeNode

        Dim mTVNodeNewTextColumnList As TreeNode
        mTVNodeNewTextColumnList = New TreeNode

        Dim defaultNewDBReportConfigReportInfo As New DBReportConfigClassUtil.DBReportConfigReportInfo

        Dim mDBReportConfigUtil As New DBReportConfigUtil
        GcfType = Space(0)

        Dim tmpReportImageIndex As Integer
        tmpReportImageIndex = 0

        Dim tmpReportImageSelectedIndex As Integer
        tmpReportImageSelectedIndex = 0

        Dim tmpReportName As String
        tmpReportName = tmpSourceReportName

        'GroupIndex,DBReport
        tmpGroupIndex = mDBReportConfigUtil.FindDBReportGroupIndex(tmpSourceGroupName, Nothing)
        ' NewReportIndex holds the source report's index here. The Copy taken below is of the
        ' object passed as the third argument, so this relies on the lookup filling that object
        ' with the source report.
        NewReportIndex = mDBReportConfigUtil.FindReportIndex(tmpSourceGroupName, tmpSourceReportName, defaultNewDBReportConfigReportInfo)

        ' If the source group or report is unknown, the ByRef argument is left as the caller passed it.
        If tmpGroupIndex = -1 OrElse NewReportIndex = -1 Then
            Exit Function
        Else
            tmpNewDBReportConfigReportInfo = New DBReportConfigClassUtil.DBReportConfigReportInfo
            tmpNewDBReportConfigReportInfo = defaultNewDBReportConfigReportInfo.Copy
            tmpNewDBReportConfigReportInfo.ReportName = tmpReportName
            tmpNewDBReportConfigReportInfo.Name = tmpReportName
            CopyReport = True
        End If

    End Function

#End Region


End Class
