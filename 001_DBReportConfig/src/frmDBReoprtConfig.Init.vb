#Region "Imports statements"
Imports DBReportConfig.DBReportConfigClassUtil
Imports ClsMod.DBReportClass_Item
#End Region

Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBReoprtConfig))
        Me.MnuDBReportConfig = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileNew = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileClose = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuFileSave = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.mnuReport = New System.Windows.Forms.MenuItem()
        Me.mnuReportPreview = New System.Windows.Forms.MenuItem()
        Me.mnuTools = New System.Windows.Forms.MenuItem()
        Me.mnuToolsOption = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpContent = New System.Windows.Forms.MenuItem()
        Me.mnuHelpIndex = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.StatusBarDBReportConfig = New System.Windows.Forms.StatusBar()
        Me.sbpPrompt = New System.Windows.Forms.StatusBarPanel()
        Me.sbpProjName = New System.Windows.Forms.StatusBarPanel()
        Me.sbpWksName = New System.Windows.Forms.StatusBarPanel()
        Me.sbpStatus = New System.Windows.Forms.StatusBarPanel()
        Me.pnlConfigMainLeft = New System.Windows.Forms.Panel()
        Me.tvDBReport = New System.Windows.Forms.TreeView()
        Me.SplitterConfig = New System.Windows.Forms.Splitter()
        Me.pnlConfigRight = New System.Windows.Forms.Panel()
        Me.dbGridConfigRight = New System.Windows.Forms.DataGrid()
        Me.tableStyleGroup = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.tableStyleReport = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.tableStyleItemValue = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuReportPopAddNewReport = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopBasicSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopBar3 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopTextSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopChartSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopQuerySettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopDataColumnSettings = New System.Windows.Forms.MenuItem()
        Me.cmnutvDBReport = New System.Windows.Forms.ContextMenu()
        Me.mnuReportPopAddNewGroup = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopGroupDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopGroupRename = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopGroupSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopBar1 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopCopyReport = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopPasteReport = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopReportDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopReportRename = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopReportSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopBar2 = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopDataSeriesSettings = New System.Windows.Forms.MenuItem()
        Me.mnuReportPopBar4 = New System.Windows.Forms.MenuItem()
        Me.mnuDataColumnAddNew = New System.Windows.Forms.MenuItem()
        Me.mnuDataColumnModify = New System.Windows.Forms.MenuItem()
        Me.mnuDataColumnDelete = New System.Windows.Forms.MenuItem()
        Me.mnuDataSeriesAddNew = New System.Windows.Forms.MenuItem()
        Me.mnuDataSeriesModify = New System.Windows.Forms.MenuItem()
        Me.mnuDataSeriesDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        CType(Me.sbpPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpProjName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpWksName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConfigMainLeft.SuspendLayout()
        Me.pnlConfigRight.SuspendLayout()
        CType(Me.dbGridConfigRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MnuDBReportConfig
        '
        Me.MnuDBReportConfig.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuReport, Me.mnuTools, Me.mnuHelp})
        resources.ApplyResources(Me.MnuDBReportConfig, "MnuDBReportConfig")
        '
        'mnuFile
        '
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.MenuItem7, Me.mnuFileSave, Me.MenuItem6, Me.mnuFileExit})
        '
        'mnuFileNew
        '
        resources.ApplyResources(Me.mnuFileNew, "mnuFileNew")
        Me.mnuFileNew.Index = 0
        '
        'mnuFileOpen
        '
        resources.ApplyResources(Me.mnuFileOpen, "mnuFileOpen")
        Me.mnuFileOpen.Index = 1
        '
        'mnuFileClose
        '
        resources.ApplyResources(Me.mnuFileClose, "mnuFileClose")
        Me.mnuFileClose.Index = 2
        '
        'MenuItem7
        '
        resources.ApplyResources(Me.MenuItem7, "MenuItem7")
        Me.MenuItem7.Index = 3
        '
        'mnuFileSave
        '
        resources.ApplyResources(Me.mnuFileSave, "mnuFileSave")
        Me.mnuFileSave.Index = 4
        '
        'MenuItem6
        '
        resources.ApplyResources(Me.MenuItem6, "MenuItem6")
        Me.MenuItem6.Index = 5
        '
        'mnuFileExit
        '
        resources.ApplyResources(Me.mnuFileExit, "mnuFileExit")
        Me.mnuFileExit.Index = 6
        '
        'mnuReport
        '
        resources.ApplyResources(Me.mnuReport, "mnuReport")
        Me.mnuReport.Index = 1
        Me.mnuReport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportPreview})
        '
        'mnuReportPreview
        '
        resources.ApplyResources(Me.mnuReportPreview, "mnuReportPreview")
        Me.mnuReportPreview.Index = 0
        '
        'mnuTools
        '
        resources.ApplyResources(Me.mnuTools, "mnuTools")
        Me.mnuTools.Index = 2
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsOption})
        '
        'mnuToolsOption
        '
        resources.ApplyResources(Me.mnuToolsOption, "mnuToolsOption")
        Me.mnuToolsOption.Index = 0
        '
        'mnuHelp
        '
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContent, Me.mnuHelpIndex, Me.MenuItem12, Me.mnuHelpAbout})
        '
        'mnuHelpContent
        '
        resources.ApplyResources(Me.mnuHelpContent, "mnuHelpContent")
        Me.mnuHelpContent.Index = 0
        '
        'mnuHelpIndex
        '
        resources.ApplyResources(Me.mnuHelpIndex, "mnuHelpIndex")
        Me.mnuHelpIndex.Index = 1
        '
        'MenuItem12
        '
        resources.ApplyResources(Me.MenuItem12, "MenuItem12")
        Me.MenuItem12.Index = 2
        '
        'mnuHelpAbout
        '
        resources.ApplyResources(Me.mnuHelpAbout, "mnuHelpAbout")
        Me.mnuHelpAbout.Index = 3
        '
        'StatusBarDBReportConfig
        '
        resources.ApplyResources(Me.StatusBarDBReportConfig, "StatusBarDBReportConfig")
        Me.StatusBarDBReportConfig.Name = "StatusBarDBReportConfig"
        Me.StatusBarDBReportConfig.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpPrompt, Me.sbpProjName, Me.sbpWksName, Me.sbpStatus})
        Me.StatusBarDBReportConfig.ShowPanels = True
        '
        'sbpPrompt
        '
        resources.ApplyResources(Me.sbpPrompt, "sbpPrompt")
        Me.sbpPrompt.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        '
        'sbpProjName
        '
        resources.ApplyResources(Me.sbpProjName, "sbpProjName")
        '
        'sbpWksName
        '
        resources.ApplyResources(Me.sbpWksName, "sbpWksName")
        '
        'sbpStatus
        '
        resources.ApplyResources(Me.sbpStatus, "sbpStatus")
        '
        'pnlConfigMainLeft
        '
        resources.ApplyResources(Me.pnlConfigMainLeft, "pnlConfigMainLeft")
        Me.pnlConfigMainLeft.Controls.Add(Me.tvDBReport)
        Me.pnlConfigMainLeft.Name = "pnlConfigMainLeft"
        '
        'tvDBReport
        '
        resources.ApplyResources(Me.tvDBReport, "tvDBReport")
        Me.tvDBReport.HideSelection = False
        Me.tvDBReport.ItemHeight = 18
        Me.tvDBReport.Name = "tvDBReport"
        '
        'SplitterConfig
        '
        resources.ApplyResources(Me.SplitterConfig, "SplitterConfig")
        Me.SplitterConfig.Name = "SplitterConfig"
        Me.SplitterConfig.TabStop = False
        '
        'pnlConfigRight
        '
        resources.ApplyResources(Me.pnlConfigRight, "pnlConfigRight")
        Me.pnlConfigRight.Controls.Add(Me.dbGridConfigRight)
        Me.pnlConfigRight.Name = "pnlConfigRight"
        '
        'dbGridConfigRight
        '
        resources.ApplyResources(Me.dbGridConfigRight, "dbGridConfigRight")
        Me.dbGridConfigRight.CaptionVisible = False
        Me.dbGridConfigRight.DataMember = ""
        Me.dbGridConfigRight.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dbGridConfigRight.Name = "dbGridConfigRight"
        Me.dbGridConfigRight.ReadOnly = True
        '
        'tableStyleGroup
        '
        Me.tableStyleGroup.DataGrid = Me.dbGridConfigRight
        Me.tableStyleGroup.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2})
        resources.ApplyResources(Me.tableStyleGroup, "tableStyleGroup")
        Me.tableStyleGroup.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataGridTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn1, "DataGridTextBoxColumn1")
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        '
        'DataGridTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn2, "DataGridTextBoxColumn2")
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        '
        'tableStyleReport
        '
        Me.tableStyleReport.DataGrid = Me.dbGridConfigRight
        Me.tableStyleReport.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6})
        resources.ApplyResources(Me.tableStyleReport, "tableStyleReport")
        Me.tableStyleReport.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataGridTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn3, "DataGridTextBoxColumn3")
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        '
        'DataGridTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn4, "DataGridTextBoxColumn4")
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        '
        'DataGridTextBoxColumn5
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn5, "DataGridTextBoxColumn5")
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        '
        'DataGridTextBoxColumn6
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn6, "DataGridTextBoxColumn6")
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        '
        'tableStyleItemValue
        '
        Me.tableStyleItemValue.DataGrid = Me.dbGridConfigRight
        Me.tableStyleItemValue.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8})
        resources.ApplyResources(Me.tableStyleItemValue, "tableStyleItemValue")
        Me.tableStyleItemValue.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataGridTextBoxColumn7
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn7, "DataGridTextBoxColumn7")
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        '
        'DataGridTextBoxColumn8
        '
        resources.ApplyResources(Me.DataGridTextBoxColumn8, "DataGridTextBoxColumn8")
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.dbGridConfigRight.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.tableStyleGroup, Me.tableStyleReport, Me.tableStyleItemValue})
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        '
        'mnuReportPopAddNewReport
        '
        resources.ApplyResources(Me.mnuReportPopAddNewReport, "mnuReportPopAddNewReport")
        Me.mnuReportPopAddNewReport.Index = 6
        '
        'mnuReportPopBasicSettings
        '
        resources.ApplyResources(Me.mnuReportPopBasicSettings, "mnuReportPopBasicSettings")
        Me.mnuReportPopBasicSettings.Index = 15
        '
        'mnuReportPopBar3
        '
        resources.ApplyResources(Me.mnuReportPopBar3, "mnuReportPopBar3")
        Me.mnuReportPopBar3.Index = 17
        '
        'mnuReportPopTextSettings
        '
        resources.ApplyResources(Me.mnuReportPopTextSettings, "mnuReportPopTextSettings")
        Me.mnuReportPopTextSettings.Index = 18
        '
        'mnuReportPopChartSettings
        '
        resources.ApplyResources(Me.mnuReportPopChartSettings, "mnuReportPopChartSettings")
        Me.mnuReportPopChartSettings.Index = 19
        '
        'mnuReportPopQuerySettings
        '
        resources.ApplyResources(Me.mnuReportPopQuerySettings, "mnuReportPopQuerySettings")
        Me.mnuReportPopQuerySettings.Index = 16
        '
        'mnuReportPopDataColumnSettings
        '
        resources.ApplyResources(Me.mnuReportPopDataColumnSettings, "mnuReportPopDataColumnSettings")
        Me.mnuReportPopDataColumnSettings.Index = 20
        '
        'cmnutvDBReport
        '
        Me.cmnutvDBReport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportPopAddNewGroup, Me.mnuReportPopGroupDelete, Me.MenuItem1, Me.mnuReportPopGroupRename, Me.mnuReportPopGroupSettings, Me.mnuReportPopBar1, Me.mnuReportPopAddNewReport, Me.mnuReportPopCopyReport, Me.mnuReportPopPasteReport, Me.MenuItem8, Me.mnuReportPopReportDelete, Me.MenuItem2, Me.mnuReportPopReportRename, Me.mnuReportPopReportSettings, Me.mnuReportPopBar2, Me.mnuReportPopBasicSettings, Me.mnuReportPopQuerySettings, Me.mnuReportPopBar3, Me.mnuReportPopTextSettings, Me.mnuReportPopChartSettings, Me.mnuReportPopDataColumnSettings, Me.mnuReportPopDataSeriesSettings, Me.mnuReportPopBar4, Me.mnuDataColumnAddNew, Me.mnuDataColumnModify, Me.mnuDataColumnDelete, Me.mnuDataSeriesAddNew, Me.mnuDataSeriesModify, Me.mnuDataSeriesDelete})
        resources.ApplyResources(Me.cmnutvDBReport, "cmnutvDBReport")
        '
        'mnuReportPopAddNewGroup
        '
        resources.ApplyResources(Me.mnuReportPopAddNewGroup, "mnuReportPopAddNewGroup")
        Me.mnuReportPopAddNewGroup.Index = 0
        '
        'mnuReportPopGroupDelete
        '
        resources.ApplyResources(Me.mnuReportPopGroupDelete, "mnuReportPopGroupDelete")
        Me.mnuReportPopGroupDelete.Index = 1
        '
        'MenuItem1
        '
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        Me.MenuItem1.Index = 2
        '
        'mnuReportPopGroupRename
        '
        resources.ApplyResources(Me.mnuReportPopGroupRename, "mnuReportPopGroupRename")
        Me.mnuReportPopGroupRename.Index = 3
        '
        'mnuReportPopGroupSettings
        '
        resources.ApplyResources(Me.mnuReportPopGroupSettings, "mnuReportPopGroupSettings")
        Me.mnuReportPopGroupSettings.Index = 4
        '
        'mnuReportPopBar1
        '
        resources.ApplyResources(Me.mnuReportPopBar1, "mnuReportPopBar1")
        Me.mnuReportPopBar1.Index = 5
        '
        'mnuReportPopCopyReport
        '
        resources.ApplyResources(Me.mnuReportPopCopyReport, "mnuReportPopCopyReport")
        Me.mnuReportPopCopyReport.Index = 7
        '
        'mnuReportPopPasteReport
        '
        resources.ApplyResources(Me.mnuReportPopPasteReport, "mnuReportPopPasteReport")
        Me.mnuReportPopPasteReport.Index = 8
        '
        'MenuItem8
        '
        resources.ApplyResources(Me.MenuItem8, "MenuItem8")
        Me.MenuItem8.Index = 9
        '
        'mnuReportPopReportDelete
        '
        resources.ApplyResources(Me.mnuReportPopReportDelete, "mnuReportPopReportDelete")
        Me.mnuReportPopReportDelete.Index = 10
        '
        'MenuItem2
        '
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        Me.MenuItem2.Index = 11
        '
        'mnuReportPopReportRename
        '
        resources.ApplyResources(Me.mnuReportPopReportRename, "mnuReportPopReportRename")
        Me.mnuReportPopReportRename.Index = 12
        '
        'mnuReportPopReportSettings
        '
        resources.ApplyResources(Me.mnuReportPopReportSettings, "mnuReportPopReportSettings")
        Me.mnuReportPopReportSettings.Index = 13
        '
        'mnuReportPopBar2
        '
        resources.ApplyResources(Me.mnuReportPopBar2, "mnuReportPopBar2")
        Me.mnuReportPopBar2.Index = 14
        '
        'mnuReportPopDataSeriesSettings
        '
        resources.ApplyResources(Me.mnuReportPopDataSeriesSettings, "mnuReportPopDataSeriesSettings")
        Me.mnuReportPopDataSeriesSettings.Index = 21
        '
        'mnuReportPopBar4
        '
        resources.ApplyResources(Me.mnuReportPopBar4, "mnuReportPopBar4")
        Me.mnuReportPopBar4.Index = 22
        '
        'mnuDataColumnAddNew
        '
        resources.ApplyResources(Me.mnuDataColumnAddNew, "mnuDataColumnAddNew")
        Me.mnuDataColumnAddNew.Index = 23
        '
        'mnuDataColumnModify
        '
        resources.ApplyResources(Me.mnuDataColumnModify, "mnuDataColumnModify")
        Me.mnuDataColumnModify.Index = 24
        '
        'mnuDataColumnDelete
        '
        resources.ApplyResources(Me.mnuDataColumnDelete, "mnuDataColumnDelete")
        Me.mnuDataColumnDelete.Index = 25
        '
        'mnuDataSeriesAddNew
        '
        resources.ApplyResources(Me.mnuDataSeriesAddNew, "mnuDataSeriesAddNew")
        Me.mnuDataSeriesAddNew.Index = 26
        '
        'mnuDataSeriesModify
        '
        resources.ApplyResources(Me.mnuDataSeriesModify, "mnuDataSeriesModify")
        Me.mnuDataSeriesModify.Index = 27
        '
        'mnuDataSeriesDelete
        '
        resources.ApplyResources(Me.mnuDataSeriesDelete, "mnuDataSeriesDelete")
        Me.mnuDataSeriesDelete.Index = 28
        '
        'MenuItem4
        '
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        Me.MenuItem4.Index = -1
        '
        'MenuItem5
        '
        resources.ApplyResources(Me.MenuItem5, "MenuItem5")
        Me.MenuItem5.Index = -1
        '
        'frmDBReoprtConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnlConfigRight)
        Me.Controls.Add(Me.SplitterConfig)
        Me.Controls.Add(Me.pnlConfigMainLeft)
        Me.Controls.Add(Me.StatusBarDBReportConfig)
        Me.Menu = Me.MnuDBReportConfig
        Me.Name = "frmDBReoprtConfig"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpProjName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpWksName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConfigMainLeft.ResumeLayout(False)
        Me.pnlConfigRight.ResumeLayout(False)
        CType(Me.dbGridConfigRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#Region "Definition Area - Private Module Members and Constants(Private Read only)"
#End Region

#Region "Definition Area - Public Module Members and Constants(Public Read only)"
#End Region

#Region "Definition Area - Public Module Members and Constants"
#End Region

#Region "Definition Area - Dev Express Report Support"
#End Region

#Region "Public Module Class"
    ''' <summary>
    ''' Entry point for filling the form. It currently only builds the tree.
    ''' </summary>
    Public Sub LoadFormObj()
        '1.Make the Treeview
        mktvDBReport()

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from gDBReportConfig. It starts from a cleared tree, so calling it
    ''' again after the configuration changes replaces nodes instead of adding duplicates.
    ''' </summary>
    Public Sub mktvDBReport()

        ' Used as the loop variable below, so each pass replaces the instance created here.
        Dim mDBReportGroup As New DBReportGroup
        ' The helper builds each group's branch under the node it is given.
        Dim mDBReportConfigUtil As New DBReportConfigUtil

        ' The ImageIndex values set on nodes refer to this list, so it has to stay attached to the
        ' tree.
        tvDBReport.ImageList = ImageList

        ' Stays pointed at the root for the whole loop, so every group branch becomes a direct
        ' child of the root.
        Dim mTreeNodeXpathNavigator As TreeNode
        Dim mTmpTreeNode As TreeNode
        'make Root node
        With tvDBReport
            ' Clearing first is what lets a rebuild start from an empty tree.
            .Nodes.Clear()
            ' Nodes.Add returns the new node, which becomes the root.
            mTmpTreeNode = .Nodes.Add("DBReport")
            ' Expanding the root makes the group nodes visible as soon as the tree is shown,
            ' without the user opening it.
            mTmpTreeNode.Expand()
            ' Index 0 of ImageList is the root's image.
            mTmpTreeNode.ImageIndex = 0
            ' The root's tag is the string DBReport, the same as its text.
            mTmpTreeNode.Tag = "DBReport"

            mTreeNodeXpathNavigator = mTmpTreeNode
            ' mRootNode is replaced on every rebuild and points at the current root.
            mRootNode = mTreeNodeXpathNavigator

            ' When aGroup is Nothing, the tree holds only the root node.
            With gDBReportConfig
                'load group/Report/
                If .aGroup IsNot Nothing Then
                    ' The loop is skipped when aGroup is Nothing, and each group object is passed
                    ' to mktvGroup together with the root node.
                    For Each mDBReportGroup In .aGroup
                        ' Each group's nodes are attached under the root in the order they appear
                        ' in aGroup, so that order is the order shown in the tree.
                        Call mDBReportConfigUtil.mktvGroup(mTreeNodeXpathNavigator, mDBReportGroup)
                    Next
                End If

            End With

        End With

    End Sub

#End Region

    Private Sub tvDBReport_DoubleClick(sender As Object, e As EventArgs) Handles tvDBReport.DoubleClick

    End Sub
End Class
