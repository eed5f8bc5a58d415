' Adds a report configuration to an existing group under a name that is not yet taken in that
' group. It appends the configuration to the group's report array in gDBReportConfig and builds a
' matching branch in tvDBReport, so the array and the tree must be kept in step. Each tree node is
' identified by its Tag, a string made of a section prefix followed by group, report and type
' parts joined with LEVEL_TAG_SEPERATOR. FindNodeIndex looks up a top-level node by that Tag. The
' context-menu handler takes the group name from the selected node's Tag, then calls AddDBReport
' and RefreshFormObj.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports DBReportConfigClassUtil

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when both the config array and the tree were updated. If the group is not
    ''' found in the config or in the tree, it returns the default False. Because the info is passed
    ''' ByRef, the new unique name is written back into the caller's object even when the function
    ''' exits early at the tree check.
    ''' </summary>
    Public Function PasteReport(ByVal tmpGroupName As String, _
            ByRef tmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo) As Boolean
        Dim tmpDBReportConfigUtil As New DBReportConfigUtil
        Dim groupIndex As Integer
        Dim iReportCount As Integer
        Dim tmpReportName As String
        Dim tmpNodeText As String
        Dim bTmpIndex, Success As Boolean
        Dim nodeReport As New TreeNode
        Dim tmpTreeNode1, nodeTextColumnList, tmpTreeNode3, nodeGroup As New TreeNode
        Dim imgIdx As Integer
        Dim qNode As New TreeNode
        Dim nodeChart, dsNode As New TreeNode
        Dim iIndex1 As Integer
        Dim tmpChartType As String

        ' A result of -1 means the group is not in the config, so nothing is renamed or added.
        groupIndex = tmpDBReportConfigUtil.FindDBReportGroupIndex(tmpGroupName, Nothing)
        If groupIndex = -1 Then Exit Function

        tmpReportName = tmpDBReportConfigReportInfo.ReportName
        ' Keeps appending "-" and the localized strCopy text until the name is free in this group.
        ' For example, if "Daily" and "Daily-<copy>" both exist, the loop produces
        ' "Daily-<copy>-<copy>". The loop ends only when IsReportNameExist returns False.
        Do
            bTmpIndex = tmpDBReportConfigUtil.IsReportNameExist(tmpGroupName, tmpReportName)
            If bTmpIndex = False Then Exit Do
            tmpReportName = tmpReportName & "-" & MLDNetUtil.MLText("strCopy", False)
        Loop
        ' Both ReportName and Name receive the unique name, and this happens before any tree or
        ' array change.
        tmpDBReportConfigReportInfo.ReportName = tmpReportName
        tmpDBReportConfigReportInfo.Name = tmpReportName

        '-----------------Update Tree--------------------
        Success = FindTreeNodeInTreeView(Me.tvDBReport, DBREPORT_GROUPHEAD & tmpGroupName, nodeGroup)
        ' Exiting here leaves the config array unchanged, so the tree and the array cannot get out
        ' of step. The caller's info already holds the new name, though.
        If Success = False Then Exit Function
        ' The report node is added before the report type is known, so this Tag is provisional and
        ' each Case branch overwrites it. If ReportType matches neither case, the node keeps this
        ' Tag, has no children and gets no image index.
        nodeReport = nodeGroup.Nodes.Add(tmpReportName)
        nodeReport.Tag = DBREPORT_REPORTHEAD & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & _
            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT

        ' Everything below works on the group located above, so groupIndex must still be valid in
        ' gDBReportConfig.aGroup.
        With gDBReportConfig.aGroup(groupIndex)
            If .aDBReport Is Nothing Then
                iReportCount = 0
            Else
                iReportCount = .aDBReport.Length
            End If
            ' Grows the array by one slot. An empty group (Nothing) gets length 1, and a group
            ' with 3 reports gets its new entry at index 3.
            ReDim Preserve .aDBReport(iReportCount)
            .aDBReport(iReportCount) = New DBReportConfigReportInfo
            ' The new slot ends up holding the pasted info, with the name already made unique.
            .aDBReport(iReportCount) = tmpDBReportConfigReportInfo
            With .aDBReport(iReportCount)
                ' ReportType is upper-cased before it is compared with the type constants.
                Select Case UCase(.ReportType)
                    Case DBREPORT_TEXT
                        ' Text reports are forced to portrait, while chart reports are set to
                        ' landscape further down.
                        .PrinterPageSetting.Landscape = False
                        ' Image index 1 is used for both the normal and the selected image of the
                        ' report node and of every child node in the text branch.
                        imgIdx = 1
                        iIndex1 = 1
                        ' The report Tag ends with the report's own ReportType value, while the
                        ' child Tags in this branch end with DBREPORT_TEXT.
                        nodeReport.Tag = DBREPORT_REPORTHEAD & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & _
                            LEVEL_TAG_SEPERATOR & .ReportType
                        nodeReport.ImageIndex = imgIdx
                        nodeReport.SelectedImageIndex = iIndex1

                        'Create and add child node for basic setting
                        tmpNodeText = MLDNetUtil.MLText("strtvTagBasicsettings", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        ' The basic-settings Tag has the same group and report parts as the report
                        ' node, but a different prefix, so the prefix alone tells which editor
                        ' section a node stands for.
                        tmpTreeNode1.Tag = DBREPORT_BASICSETTINGS & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        nodeReport.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for query
                        qNode = nodeReport.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery", False), imgIdx, iIndex1)
                        ' The parent query node carries DBREPORT_ALLQUERY in the position where
                        ' each child node below puts its specific query constant.
                        qNode.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_ALLQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT

                        'Create and add child node for DateTime query
                        tmpNodeText = MLDNetUtil.MLText("strtvTagDateTimeQuery", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_DATETIMEQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        ' The date-time, field 1–3 and text query nodes are children of the query
                        ' node, not of the report node.
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 1
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery1", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY1 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 2
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery2", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY2 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 3
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery3", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY3 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for text query
                        tmpNodeText = MLDNetUtil.MLText("strtvTagTextQuery", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_TEXTQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_TEXT
                        qNode.Nodes.Add(tmpTreeNode1)

                        '------------------ Add node TCF(Text) ----------------------
                        'Create and add child node for Text Setting
                        nodeTextColumnList = nodeReport.Nodes.Add("", MLDNetUtil.MLText("strtvTagText", False), imgIdx, iIndex1)
                        nodeTextColumnList.Tag = DBREPORT_TCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                                    DBREPORT_TEXT
                        'Create and add child node for column attribute
                        tmpNodeText = MLDNetUtil.MLText("strtvTagColumnAttr", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_COLUMNSETTINGS & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                            DBREPORT_TEXT
                        nodeTextColumnList.Nodes.Add(tmpTreeNode1)

                        ' Add data column and print field node
                        tmpTreeNode3 = nodeTextColumnList.Nodes.Add("", MLDNetUtil.MLText("strtvTagColumnList", False), imgIdx, iIndex1)
                        ' The column list node is the parent that mktvTextDataColumns receives for
                        ' its additions.
                        tmpTreeNode3.Tag = DBREPORT_COLUMNLIST & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                            DBREPORT_TEXT


                        ' The column list node, the group and report names, and the pasted
                        ' report's DBReportConfigTcf are handed to mktvTextDataColumns. Whatever
                        ' nodes exist under the column list come from that helper.
                        tmpDBReportConfigUtil.mktvTextDataColumns(tmpTreeNode3, tmpGroupName, tmpReportName, .DBReportConfigTcf)


                    Case DBREPORT_CHART
                        ' Chart reports are forced to landscape.
                        .PrinterPageSetting.Landscape = True
                        ' Any chart type other than DBREPORT_XYCHART is treated as a date-time
                        ' chart. Both branches use image index 2.
                        If .DBReportConfigGcf.ChartType = DBREPORT_XYCHART Then
                            tmpChartType = DBREPORT_XYCHART
                            imgIdx = 2
                            iIndex1 = 2
                        Else
                            tmpChartType = DBREPORT_DATETIMECHART
                            imgIdx = 2
                            iIndex1 = 2
                        End If
                        ' Chart Tags carry one more part than text Tags: the chart type comes
                        ' after the report type. Code that splits these Tags must allow for the
                        ' extra part.
                        nodeReport.Tag = DBREPORT_REPORTHEAD & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & _
                                        LEVEL_TAG_SEPERATOR & .ReportType & LEVEL_TAG_SEPERATOR & tmpChartType
                        nodeReport.ImageIndex = imgIdx
                        nodeReport.SelectedImageIndex = iIndex1

                        'Create and add child node for basic setting
                        tmpNodeText = MLDNetUtil.MLText("strtvTagBasicsettings", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        ' From here on, every chart-branch Tag ends with DBREPORT_CHART followed
                        ' by the chart type, unlike the text branch.
                        tmpTreeNode1.Tag = DBREPORT_BASICSETTINGS & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                            DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        nodeReport.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for query
                        qNode = nodeReport.Nodes.Add("", MLDNetUtil.MLText("strtvTagQuery", False), imgIdx, iIndex1)
                        ' As in the text branch, the parent query node carries DBREPORT_ALLQUERY,
                        ' and its children replace it with their own query constant.
                        qNode.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_ALLQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType

                        'Create and add child node for DateTime query
                        tmpNodeText = MLDNetUtil.MLText("strtvTagDateTimeQuery", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_DATETIMEQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 1
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery1", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY1 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 2
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery2", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY2 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for field query 3
                        tmpNodeText = MLDNetUtil.MLText("strtvTagFieldQuery3", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_FIELDQUERY3 & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for text query
                        tmpNodeText = MLDNetUtil.MLText("strtvTagTextQuery", False)
                        tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                        tmpTreeNode1.Tag = DBREPORT_QUERY & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & DBREPORT_TEXTQUERY & _
                            LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        qNode.Nodes.Add(tmpTreeNode1)

                        'Create and add child node for Chart
                        nodeChart = nodeReport.Nodes.Add("", MLDNetUtil.MLText("strtvTagChart", False), imgIdx, iIndex1)
                        nodeChart.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                        DBREPORT_ALLGCF & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                        ' XY charts get a Y axis, an X axis and a data-series list. Date-time
                        ' charts get a Y axis, a date-time X axis, a legend and a data-series
                        ' list, and they use different localized text keys.
                        If tmpChartType = DBREPORT_XYCHART Then
                            'Create and add child node for Y axis
                            tmpNodeText = MLDNetUtil.MLText("strtvTagXY_AxisY", False)
                            tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                            tmpTreeNode1.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                            DBREPORT_AXISY & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            nodeChart.Nodes.Add(tmpTreeNode1)

                            'Create and add child node for X axis
                            tmpNodeText = MLDNetUtil.MLText("strtvTagXY_AxisX", False)
                            tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                            tmpTreeNode1.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                            DBREPORT_AXISX & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            nodeChart.Nodes.Add(tmpTreeNode1)

                            'Create and add child node for Data Series List
                            dsNode = nodeChart.Nodes.Add("", MLDNetUtil.MLText("strtvTagXY_DataSeries", False), imgIdx, iIndex1)
                            dsNode.Tag = DBREPORT_DATASERIESLIST & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            tmpDBReportConfigUtil.mktvChartDataSeries(dsNode, tmpGroupName, tmpReportName, .DBReportConfigGcf)
                        Else
                            'Create and add child node for Y axis
                            tmpNodeText = MLDNetUtil.MLText("strtvTagAxisY", False)
                            tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                            tmpTreeNode1.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                            DBREPORT_AXISY & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            nodeChart.Nodes.Add(tmpTreeNode1)

                            'Create and add child node for X axis
                            tmpNodeText = MLDNetUtil.MLText("strtvTagAxisX", False)
                            tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                            ' The X axis of a date-time chart is tagged DBREPORT_AXISDATETIME
                            ' rather than DBREPORT_AXISX.
                            tmpTreeNode1.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                            DBREPORT_AXISDATETIME & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            nodeChart.Nodes.Add(tmpTreeNode1)

                            'Create and add child node for Legend
                            tmpNodeText = MLDNetUtil.MLText("strtvTagLegend", False)
                            tmpTreeNode1 = New TreeNode(tmpNodeText, imgIdx, iIndex1)
                            tmpTreeNode1.Tag = DBREPORT_GCF & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                            DBREPORT_LEGEND & LEVEL_TAG_SEPERATOR & DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType
                            nodeChart.Nodes.Add(tmpTreeNode1)

                            'Create and add child node for Data Series
                            dsNode = nodeChart.Nodes.Add("", MLDNetUtil.MLText("strtvTagDataSeries", False), imgIdx, iIndex1)
                            dsNode.Tag = DBREPORT_DATASERIESLIST & tmpGroupName & LEVEL_TAG_SEPERATOR & tmpReportName & LEVEL_TAG_SEPERATOR & _
                                DBREPORT_CHART & LEVEL_TAG_SEPERATOR & tmpChartType

                            ' This makes the same call as the XY branch, so series nodes are built
                            ' from the pasted chart settings for both chart kinds.
                            tmpDBReportConfigUtil.mktvChartDataSeries(dsNode, tmpGroupName, tmpReportName, .DBReportConfigGcf)
                        End If

                End Select


            End With
        End With

        ' The new report node is selected only after all its children exist.
        SetFocus2TreeView(Me.tvDBReport, nodeReport)
        Return True

    End Function

    ''' <summary>
    ''' Scans only the top-level nodes of tvDBReport and does not descend into child nodes. It
    ''' returns the index of the last match, or -1 when no node's Tag equals the given text.
    ''' </summary>
    Public Function FindNodeIndex(ByVal tmpNodeTag As String) As Integer
        Dim tmpTreeNode As TreeNode
        FindNodeIndex = -1
        For Each tmpTreeNode In Me.tvDBReport.Nodes
            ' Tag is an Object, and with Option Strict Off it is compared with the string through
            ' late binding.
            If tmpTreeNode.Tag = tmpNodeTag Then
                FindNodeIndex = tmpTreeNode.Index
            End If
        Next

    End Function
    ''' <summary>
    ''' Starts a new report in the group taken from the selected node's Tag, then refreshes the
    ''' form.
    ''' </summary>
    Private Sub mnuReportPopAddNewReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportPopAddNewReport.Click
        ' The array has seven elements (indices 0–6), which ParseNodeTag fills from the split Tag.
        Dim tagParts(6) As Object
        Dim ret As Integer
        Dim objDBReportConfigUtil As New DBReportConfigUtil
        Dim tmpGroupName, tmpTag As String

        With Me.tvDBReport
            ' Without a selection there is no group to add to, so the handler does nothing.
            If .SelectedNode Is Nothing Then Exit Sub
            tmpTag = .SelectedNode.Tag
            If Len(tmpTag) < 0 Then Exit Sub
            ret = objDBReportConfigUtil.ParseNodeTag(tmpTag, tagParts, LEVEL_TAG_SEPERATOR)
            ' A result of 1 from ParseNodeTag makes the handler quit without adding anything.
            If ret = 1 Then Exit Sub
            ' Element 2 of the parsed parts is taken as the group name. This relies on the group
            ' always landing in that position for every node kind on which the menu is offered.
            tmpGroupName = tagParts(2)

        End With

        ' AddDBReport gets only the group name, and RefreshFormObj runs after it to update the
        ' form.
        AddDBReport(tmpGroupName)

        RefreshFormObj()
    End Sub

End Class
