' Drives the right-hand side of the report configuration form from the tree selection.
' tvDBReport_AfterSelect splits the selected node's colon-separated tag: field 1 is the node kind,
' field 2 the group name, field 3 the report name, and later fields hold sub-item names. From
' these it stores the selected group, report, list item, query type and names in form fields. The
' menu handlers and mkdbGridConfigRightContent then read those fields rather than re-reading the
' tag. The grid is refilled by picking a shared table style, building an empty table with matching
' columns, and filling it from gDBReportConfig.
Imports MLDNetUtil
Partial Public Class frmDBReoprtConfig
  Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' Handles both the chart-settings and data-series-settings menu items. It works on
  ''' mSelectedNode, which AfterSelect records, and picks which tree node to rebuild afterwards. For
  ''' example, a GCF node whose field 4 is AXISY and field 6 is DATETIMECHART rebuilds its parent's
  ''' fourth child and sends edit mode 1.
  ''' </summary>
  Private Sub mnuReportPopChartSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopChartSettings.Click, mnuReportPopDataSeriesSettings.Click

      Dim TagArray(6) As Object, tmpStrTag As String
      Dim tmpIndex As Integer, nodes As New TreeNode
      Dim DBReportConfigUtilObj As New DBReportConfigUtil
      Dim ret As Boolean
      Dim mEditAllAxis As Integer

      If mSelectedReport Is Nothing Then Exit Sub

      With Me.mSelectedNode

          tmpIndex = DBReportConfigUtilObj.ParseNodeTag(.Tag, TagArray, ":")
          tmpStrTag = TagArray(tmpIndex)

          ' Edit mode passed to EditChartReportSettings: 0 unless a single GCF part is chosen,
          ' then AXISX and AXISDATETIME give 2, AXISY gives 1 and LEGEND gives 3.
          mEditAllAxis = 0
          Select Case UCase(TagArray(1))
              Case "REPORT"
                  Select Case UCase(TagArray(5))
                      Case "DATETIMECHART"
                          ' Only date-time charts rebuild a node here, the report's fourth
                          ' grandchild under its third child; for other chart types nodes stays
                          ' the new TreeNode created above.
                          nodes = .Nodes(2).Nodes(3)
                  End Select
              Case "GCF"
                  Select Case UCase(TagArray(4))
                      Case "ALL"
                          Select Case UCase(TagArray(6))
                              Case "DATETIMECHART"
                                  nodes = .Parent().Nodes(2).Nodes(3)
                          End Select
                      Case Else
                          Select Case UCase(TagArray(6))
                              Case "DATETIMECHART"
                                  nodes = .Parent().Nodes(3)
                          End Select
                          Select Case UCase(TagArray(4))
                              Case "AXISX"
                                  mEditAllAxis = 2
                              Case "AXISY"
                                  mEditAllAxis = 1
                              Case "AXISDATETIME"
                                  mEditAllAxis = 2
                              Case "LEGEND"
                                  mEditAllAxis = 3
                          End Select

                  End Select
              Case "DATASERIESLIST"
                  nodes = Me.mSelectedNode
              Case "DATASERIES"
                  Select Case TagArray(4)
                      ' The tag field is compared to -1 as a number, so a tag part of -1 means the
                      ' node is itself the series list and is rebuilt; any other value means a
                      ' single series, so its parent is rebuilt.
                      Case -1
                          nodes = Me.mSelectedNode
                      Case Else
                          nodes = .Parent
                  End Select
          End Select


          ret = DBReportConfigUtilObj.EditChartReportSettings( _
                      mSelectedGroupIndex, _
                      mSelectedReportIndex, _
                      tmpStrTag, _
                      mEditAllAxis)

          ' If the settings dialog returns False, the tree is left as it was.
          If Not ret Then Exit Sub
          ' This comparison does not use UCase, so only the exact text XYChart skips the
          ' data-series rebuild.
          If TagArray(tmpIndex) = "XYChart" Then Exit Sub
          mktvDataSeriesNodes(nodes)

      End With
  End Sub

  ''' <summary>
  ''' Maps the selected query type to a query index: ALL, DATETIMEQUERY and any unknown type give 0,
  ''' FIELDQUERY1 to FIELDQUERY3 give 1 to 3, and TEXTQUERY gives 4. The form is refreshed whatever
  ''' the edit call returns.
  ''' </summary>
  Private Sub mnuReportPopQuerySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPopQuerySettings.Click


      Dim tmpQueryIndex As Integer
      Dim DBReportConfigUtilObj As New DBReportConfigUtil

      If mSelectedReport Is Nothing Then Exit Sub
      Select Case UCase(mSelectedQueryType)
          Case "ALL", "DATETIMEQUERY"
              tmpQueryIndex = 0
          Case "FIELDQUERY1"
              tmpQueryIndex = 1
          Case "FIELDQUERY2"
              tmpQueryIndex = 2
          Case "FIELDQUERY3"
              tmpQueryIndex = 3
          Case "TEXTQUERY"
              tmpQueryIndex = 4
          Case Else
              tmpQueryIndex = 0

      End Select

      Call DBReportConfigUtilObj.EditReportQuerySettings( _
                      mSelectedGroupIndex, _
                      mSelectedReportIndex, _
                      tmpQueryIndex)
      Call RefreshFormObj()

  End Sub

  ''' <summary>
  ''' Opens the runtime preview for the selected group. frmMain is created first, so every exit path
  ''' disposes it.
  ''' </summary>
  Private Sub mnuReportRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPreview.Click

      Dim frmMain As New frmRuntimeMain
      Dim ConfigClassUtilObj As New DBReportConfigClassUtil
      Dim DBReportConfigUtilObj As New DBReportConfigUtil
      Dim SettingClassUtilObj As New DBReportSettingUtil
      Dim ans As MsgBoxResult



      ' Sets the globals that the runtime form reads; the group must be set before the settings
      ' read and info build below.
      gCurDBReportGroup = gDBReportConfig.aGroup(mSelectedGroupIndex)
      If gCurDBReportGroup Is Nothing Then frmMain.Dispose() : Exit Sub
      gCurGroupName = gCurDBReportGroup.GroupName

      If gIsModified Then
          MLMsgBox(35, "msgIsSaveProject", ans, MLText("strReportPreviewCaption", False), gProjectName, MLText("strReportPreviewCaption", False))
          ' Yes saves before previewing, Cancel aborts, and any other answer previews the unsaved
          ' in-memory settings.
          Select Case ans
              Case MsgBoxResult.Yes
                  DBReportConfigUtilObj.SaveDBSetting2MDB()

              Case MsgBoxResult.Cancel
                  frmMain.Dispose()
                  Exit Sub
          End Select

      End If

      ' Reads the group's report settings, then builds the runtime report info from them;
      ' LoadFormObj needs both done.
      Call SettingClassUtilObj.ReadDBReportOneGroupReportSetting(gCurDBReportGroup)

      Call ConfigClassUtilObj.CreategDBReportInfo()

      With frmMain
          .LoadFormObj(True)
          .ShowDialog()
          .Dispose()

      End With

  End Sub

  ''' <summary>
  ''' Records the selection from the node tag. For group nodes only the group index is looked up.
  ''' For every report-level kind both indices are found, and a report index of -1 clears both names
  ''' to an empty string. The preview item is enabled only for these kinds.
  ''' </summary>
  Private Sub tvDBReport_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDBReport.AfterSelect

      Dim TagArray(6) As Object, tmpStrTag As String
      Dim tmpIndex, tmpVisibleIndex As Integer
      Dim DBReportConfigUtilObj As New DBReportConfigUtil
      Dim SelectedNode As TreeNode

      SelectedNode = tvDBReport.SelectedNode

      If SelectedNode Is Nothing Then Exit Sub
      tmpIndex = DBReportConfigUtilObj.ParseNodeTag(SelectedNode.Tag, TagArray, ":")


      Select Case UCase(TagArray(1))

          Case "GROUP"
              'if selected node is group
              mSelectedGroupIndex = DBReportConfigUtilObj.FindDBReportGroupIndex(TagArray(2), mSelectedGroup)
              If mSelectedGroupIndex <> -1 Then
                  mSelectedGroupName = TagArray(2)
              Else
                  mSelectedGroupName = Space(0)
              End If
              Me.mnuReportPreview.Enabled = True
          Case "REPORT", "BASICSETTINGS", "QUERYSETTINGS", "COLUMNLIST", _
                  "GCF", "DATASERIES", "COLUMN", "TCF", "DATASERIESLIST", "COLUMNSETTINGS"
              'if selected node is report
              mSelectedGroupIndex = DBReportConfigUtilObj.FindDBReportGroupIndex(TagArray(2), mSelectedGroup)
              mSelectedReportIndex = DBReportConfigUtilObj.FindReportIndex(TagArray(2), TagArray(3), mSelectedReport)

              If mSelectedReportIndex <> -1 Then
                  mSelectedGroupName = TagArray(2)
                  mSelectedReportName = TagArray(3)
              Else
                  mSelectedGroupName = Space(0)
                  mSelectedReportName = Space(0)
              End If

              Select Case UCase(TagArray(1))

                  Case "COLUMNLIST", "DATASERIESLIST"
                      ' List nodes have no single item, so -1 marks the whole list for the grid
                      ' fill below.
                      mSelectedListIndex = -1
                  Case "COLUMN"
                      ' For a column node, field 6 of the tag is the visible index; together with
                      ' the node's text it identifies the column, since the text alone may not be
                      ' unique.
                      tmpVisibleIndex = TagArray(6)
                      mSelectedListIndex = DBReportConfigUtilObj.FindTextReportColumnIndex( _
                                          mSelectedGroupIndex, _
                                          mSelectedReportIndex, _
                                          SelectedNode.Text, _
                                          tmpVisibleIndex)
                  Case "DATASERIES"
                      mSelectedListIndex = DBReportConfigUtilObj.FindChartReportColumnIndex( _
                                          mSelectedGroupIndex, _
                                          mSelectedReportIndex, _
                                          SelectedNode.Text)
                  Case "QUERYSETTINGS"
                      mSelectedQueryType = TagArray(4)
                  Case "GCF"
                      mSelectedGcfName = TagArray(4)
                  Case "TCF", "COLUMNSETTINGS"
                      mSelectedTcfName = TagArray(4)

              End Select

              Me.mnuReportPreview.Enabled = True
          Case Else
              Me.mnuReportPreview.Enabled = False
      End Select


      tmpStrTag = SelectedNode.Tag
      ' The content view is rebuilt and mSelectedNode updated only when the tag differs from the
      ' last one, so reselecting an equal tag does neither.
      If tmpStrTag <> mLastSelNodeTag Then
          Call mklvNodeContent()
          Me.mLastSelNodeTag = tmpStrTag
          Me.mSelectedNode = SelectedNode
      End If

  End Sub

  ''' <summary>
  ''' Rebuilds the right-hand grid for the selected node. The root uses style 0 with the group
  ''' table, a group uses style 1 with its reports, and every report-level kind uses style 2 with an
  ''' Item/Value table. An empty tag shows message 16 and leaves the grid unchanged.
  ''' </summary>
  Public Sub mkdbGridConfigRightContent()
      Dim tmpDataTable As New DataTable
      Dim TagArray(6) As Object, tmpStrTag As String
      Dim tmpIndex As Integer
      Dim DBReportConfigUtilObj As New DBReportConfigUtil
      Dim SelectedNode As TreeNode
      Dim tmpDataGrid As System.Windows.Forms.DataGrid
      Dim i As Integer, ans As MsgBoxResult


      SelectedNode = tvDBReport.SelectedNode
      If SelectedNode Is Nothing Then Exit Sub

      tmpStrTag = SelectedNode.Tag
      If Len(tmpStrTag) = 0 Then
          MLMsgBox(16, "msgNoNodeTag", ans)
          Exit Sub
      End If

      tmpIndex = DBReportConfigUtilObj.ParseNodeTag(tmpStrTag, TagArray, ":")

      tmpDataGrid = Me.dbGridConfigRight

      Select Case UCase(TagArray(1))

          Case "DBREPORT"
              Call SetdbGridConfigRightTableStyle(0)
              tmpDataTable = GetdgDataTable("Group")
              Call mkAllGroupToDataTable(tmpDataTable)

          Case "GROUP"
              Call SetdbGridConfigRightTableStyle(1)
              tmpDataTable = GetdgDataTable("Report")
              Call mkReportsByGroupToDataTable(tmpDataTable)

          Case "REPORT", "BASICSETTINGS"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("BASICSETTINGS")
              Call mkReportDetailByReportToDataTable(tmpDataTable)

          Case "QUERYSETTINGS"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("QUERYSETTINGS")
              Call mkReportQuerySettingsByReportToDataTable(tmpDataTable, Me.mSelectedQueryType)

          Case "TCF", "COLUMNSETTINGS"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("TCF")
              Call mkReportAllColumnInfoByReportToDataTable(tmpDataTable)

          Case "COLUMNLIST", "COLUMN"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("COLUMNLIST")
              Call mkReportAllColumnInfoByReportToDataTable(tmpDataTable)
              ' Column nodes first get all column info, then the selected column's info added,
              ' using the list index set in AfterSelect (-1 for the list node).
              Call mkReportColumnInfoByReportToDataTable(tmpDataTable, Me.mSelectedListIndex)

          Case "GCF"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("GCF")
              Call mkReportGcfInfoByReportToDataTable(tmpDataTable, Me.mSelectedGcfName)

          Case "DATASERIES", "DATASERIESLIST"
              Call SetdbGridConfigRightTableStyle(2)
              tmpDataTable = GetdgDataTable("DATASERIES")
              Call mkReportDataSeriesInfoByReportToDataTable(tmpDataTable, Me.mSelectedListIndex)

          Case Else
              ' Count is evaluated once, so removing index 0 that many times clears every style;
              ' the DataSource is left bound to the old table.
              With tmpDataGrid
                  For i = 0 To .TableStyles.Count - 1
                      .TableStyles.Remove(.TableStyles(0))
                  Next
              End With
              Exit Sub
      End Select


      ' Only the local reference is dropped below; the grid keeps the table.
      tmpDataGrid.DataSource = tmpDataTable
      tmpDataGrid = Nothing


  End Sub


  ''' <summary>
  ''' Binds a one-row, two-column table after zeroing the widths of the first two column styles of
  ''' the grid's first table style and then removing that style. It throws if the grid has no table
  ''' style or that style has fewer than two column styles.
  ''' </summary>
  Public Sub mkdgAllGroup()

      Dim tmpDataTable As New DataTable

      tmpDataTable = New DataTable
      tmpDataTable.Columns.Add("GroupName")
      tmpDataTable.Columns.Add("ReportName")

      Dim nRow As DataRow = tmpDataTable.NewRow()

      nRow(0) = "1"
      nRow(1) = "2"
      tmpDataTable.Rows.Add(nRow)

      dbGridConfigRight.TableStyles(0).GridColumnStyles(0).Width = 0
      dbGridConfigRight.TableStyles(0).GridColumnStyles(1).Width = 0

      dbGridConfigRight.TableStyles.Remove(dbGridConfigRight.TableStyles(0))

      dbGridConfigRight.DataSource = tmpDataTable


  End Sub

  ''' <summary>
  ''' Shows exactly one shared style from gTableStyle. Every style maps the empty name, so existing
  ''' styles are removed first; otherwise the collection would hold two styles for the same name.
  ''' </summary>
  Public Sub SetdbGridConfigRightTableStyle(ByVal tmpVisibleIndex As Integer)

      Dim mTableStyle As New DataGridTableStyle
      Dim tmpDataGrid As System.Windows.Forms.DataGrid
      Dim i As Integer

      mTableStyle = gTableStyle(tmpVisibleIndex)
      ' The grid's tables have no name, so the one style shown maps the empty name.
      mTableStyle.MappingName = ""
      tmpDataGrid = Me.dbGridConfigRight

      With tmpDataGrid
          For i = 0 To .TableStyles.Count - 1
              .TableStyles.Remove(.TableStyles(0))
          Next
          .TableStyles.Add(mTableStyle)
      End With


  End Sub


  ''' <summary>
  ''' Returns an empty table whose column names match the fill methods: GROUP gives two columns,
  ''' REPORT gives four, and every other known name gives Item and Value. An unknown name returns
  ''' Nothing, which none of the names used in mkdbGridConfigRightContent produce.
  ''' </summary>
  Public Function GetdgDataTable(ByVal tmpTableName As String) As DataTable

      Dim tmpDataTable As New DataTable

      With tmpDataTable
          .Columns.Clear()
          Select Case UCase(tmpTableName)
              Case "GROUP"
                  .Columns.Add("GroupName")
                  .Columns.Add("GroupDsc")
              Case "REPORT"
                  .Columns.Add("GroupName")
                  .Columns.Add("ReportName")
                  .Columns.Add("ReportType")
                  .Columns.Add("ReportDsc")
              Case "REPORTDETAIL", "BASICSETTINGS"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case "QUERYSETTINGS"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case "COLUMNLIST", "TCF"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case "COLUMN"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case "GCF"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case "DATASERIES"
                  .Columns.Add("Item")
                  .Columns.Add("Value")
              Case Else
                  Return Nothing
          End Select
      End With

      Return tmpDataTable

  End Function

  ''' <summary>
  ''' Adds one GroupName/GroupDsc row per configured group. Clear removes rows but keeps columns, so
  ''' the table must already have them from GetdgDataTable. With no groups the table stays empty. It
  ''' always returns True.
  ''' </summary>
  Public Function mkAllGroupToDataTable(ByRef tmpDataTable As DataTable) As Boolean

      Dim tmpGroup As DBReportConfigClassUtil.DBReportGroup
      Dim tmpRow As DataRow
      Dim mDBReportConfig As DBReportConfigClassUtil.DBReportConfig
      Dim mDBReportGroup() As DBReportConfigClassUtil.DBReportGroup

      tmpDataTable.Clear()

      mDBReportConfig = gDBReportConfig
      With mDBReportConfig

          mDBReportGroup = .aGroup

          If mDBReportGroup IsNot Nothing Then

              For Each tmpGroup In mDBReportGroup

                  tmpRow = tmpDataTable.NewRow()
                  tmpRow("GroupName") = tmpGroup.GroupName
                  tmpRow("GroupDsc") = tmpGroup.GroupDsc
                  tmpDataTable.Rows.Add(tmpRow)

              Next

          End If

      End With
      Return True

  End Function

  ''' <summary>
  ''' Lists the reports of the group at mSelectedGroupIndex, one row each, repeating the group name
  ''' on every row. It needs the four columns from GetdgDataTable("Report"), leaves the table empty
  ''' when the group has no reports, and always returns True.
  ''' </summary>
  Public Function mkReportsByGroupToDataTable(ByRef tmpDataTable As DataTable) As Boolean

      Dim tmpColtmpDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo
      Dim tmpRow As DataRow
      Dim mDBReportGroup As DBReportConfigClassUtil.DBReportGroup
      Dim tmpGroupSel As String
      Dim mAllRpts() As DBReportConfigClassUtil.DBReportConfigReportInfo

      tmpDataTable.Clear()

      mDBReportGroup = gDBReportConfig.aGroup(mSelectedGroupIndex)

      With mDBReportGroup

          tmpGroupSel = .GroupName

          mAllRpts = .aDBReport

          If mAllRpts IsNot Nothing Then
              For Each tmpColtmpDBReportConfigReportInfo In mAllRpts

                  tmpRow = tmpDataTable.NewRow()
                  tmpRow("GroupName") = tmpGroupSel
                  tmpRow("ReportName") = tmpColtmpDBReportConfigReportInfo.Name
                  tmpRow("ReportType") = tmpColtmpDBReportConfigReportInfo.ReportType
                  tmpRow("ReportDsc") = tmpColtmpDBReportConfigReportInfo.ReportDsc
                  tmpDataTable.Rows.Add(tmpRow)

              Next

          End If


      End With

      Return True

  End Function


End Class
