Partial Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRuntimeMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExportXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsReportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowsChartReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripGroup = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel20 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbSelectGroup = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel26 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.lblSelectedGroupName = New System.Windows.Forms.ToolStripLabel()
        Me.txtSelectedGroupName = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripQueryReport = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbSelectReport = New System.Windows.Forms.ToolStripComboBox()
        Me.lblSelectedReportName = New System.Windows.Forms.ToolStripLabel()
        Me.txtSelectedReportName = New System.Windows.Forms.ToolStripTextBox()
        Me.btnQueryReport = New System.Windows.Forms.ToolStripButton()
        Me.btnPrinter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripAccess = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel21 = New System.Windows.Forms.ToolStripLabel()
        Me.txtDBFilePath = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButtonSelectMDBFilePath = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSQLServer = New System.Windows.Forms.ToolStrip()
        Me.lblSQLServerName = New System.Windows.Forms.ToolStripLabel()
        Me.txtSQLServerName = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel22 = New System.Windows.Forms.ToolStripLabel()
        Me.lblSQLServerDabaseName = New System.Windows.Forms.ToolStripLabel()
        Me.txtSQLServerDatabaseName = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel24 = New System.Windows.Forms.ToolStripLabel()
        Me.lblSQLServerUserID = New System.Windows.Forms.ToolStripLabel()
        Me.txtSQLServerUserID = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel25 = New System.Windows.Forms.ToolStripLabel()
        Me.lblSQLServerPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtSQLServerPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripOracle = New System.Windows.Forms.ToolStrip()
        Me.lblOracleServiceName = New System.Windows.Forms.ToolStripLabel()
        Me.txtOracleServiceName = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel23 = New System.Windows.Forms.ToolStripLabel()
        Me.lblOracleUserName = New System.Windows.Forms.ToolStripLabel()
        Me.txtOracleUserName = New System.Windows.Forms.ToolStripTextBox()
        Me.lblOraclePassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtOraclePassword = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripQueryText = New System.Windows.Forms.ToolStrip()
        Me.chkEnableQueryText = New System.Windows.Forms.ToolStripButton()
        Me.ToolStriplblQueryTextPromptMsg1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStriptxtQueryText1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripcmbQueryText1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStriplblQueryTextPromptMsg2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStriptxtQueryText2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripcmbQueryText2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStriplblQueryTextPromptMsg3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStriptxtQueryText3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripcmbQueryText3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripQueryFieldData3 = New System.Windows.Forms.ToolStrip()
        Me.chkEnableQueryField3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStriplblQueryFieldPromptMsg3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripcmbQueryFieldOp3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripcmbQueryFieldData3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripWord3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripQueryFieldData2 = New System.Windows.Forms.ToolStrip()
        Me.chkEnableQueryField2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStriplblQueryFieldPromptMsg2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripcmbQueryFieldOp2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripcmbQueryFieldData2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripWord2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripQueryFieldData1 = New System.Windows.Forms.ToolStrip()
        Me.chkEnableQueryField1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStriplblQueryFieldPromptMsg1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripcmbQueryFieldOp1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripcmbQueryFieldData1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripWord1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripQueryDateTimeB = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBYear = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBMonth = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBDay = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBHour = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel13 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBMinute = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel14 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeBSec = New System.Windows.Forms.ToolStripComboBox()
        Me.btnQueryDateTimeBFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnQueryDateTimeBLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripQueryDateTimeA = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromYear = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromMonth = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromDay = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromHour = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromMinute = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAFromSec = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToYear = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel15 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToMonth = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel16 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToDay = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel17 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToHour = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel18 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToMinute = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel19 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbQueryDateTimeAToSec = New System.Windows.Forms.ToolStripComboBox()
        Me.btnQueryDateTimeAAll = New System.Windows.Forms.ToolStripButton()
        Me.btnQueryDateTimeAFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnQueryDateTimeALast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMessage = New System.Windows.Forms.ToolStrip()
        Me.lblToolStripMessage = New System.Windows.Forms.ToolStripLabel()
        Me.tmrCheckLabLINK = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialogDBPath = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripGroup.SuspendLayout()
        Me.ToolStripQueryReport.SuspendLayout()
        Me.ToolStripAccess.SuspendLayout()
        Me.ToolStripSQLServer.SuspendLayout()
        Me.ToolStripOracle.SuspendLayout()
        Me.ToolStripQueryText.SuspendLayout()
        Me.ToolStripQueryFieldData3.SuspendLayout()
        Me.ToolStripQueryFieldData2.SuspendLayout()
        Me.ToolStripQueryFieldData1.SuspendLayout()
        Me.ToolStripQueryDateTimeB.SuspendLayout()
        Me.ToolStripQueryDateTimeA.SuspendLayout()
        Me.ToolStripMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.ViewMenu, Me.ToolsMenu, Me.WindowsMenu, Me.HelpMenu})
        resources.ApplyResources(Me.MenuStrip, "MenuStrip")
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.ToolStripSeparator3, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintSetupToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.FileMenu, "FileMenu")
        Me.FileMenu.Name = "FileMenu"
        '
        'NewToolStripMenuItem
        '
        resources.ApplyResources(Me.NewToolStripMenuItem, "NewToolStripMenuItem")
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        '
        'OpenToolStripMenuItem
        '
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'SaveToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'PrintToolStripMenuItem
        '
        resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        '
        'PrintPreviewToolStripMenuItem
        '
        resources.ApplyResources(Me.PrintPreviewToolStripMenuItem, "PrintPreviewToolStripMenuItem")
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        '
        'PrintSetupToolStripMenuItem
        '
        Me.PrintSetupToolStripMenuItem.Name = "PrintSetupToolStripMenuItem"
        resources.ApplyResources(Me.PrintSetupToolStripMenuItem, "PrintSetupToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator7, Me.SelectAllToolStripMenuItem})
        Me.EditMenu.Name = "EditMenu"
        resources.ApplyResources(Me.EditMenu, "EditMenu")
        '
        'UndoToolStripMenuItem
        '
        resources.ApplyResources(Me.UndoToolStripMenuItem, "UndoToolStripMenuItem")
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        '
        'RedoToolStripMenuItem
        '
        resources.ApplyResources(Me.RedoToolStripMenuItem, "RedoToolStripMenuItem")
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'CutToolStripMenuItem
        '
        resources.ApplyResources(Me.CutToolStripMenuItem, "CutToolStripMenuItem")
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        '
        'CopyToolStripMenuItem
        '
        resources.ApplyResources(Me.CopyToolStripMenuItem, "CopyToolStripMenuItem")
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        '
        'PasteToolStripMenuItem
        '
        resources.ApplyResources(Me.PasteToolStripMenuItem, "PasteToolStripMenuItem")
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        resources.ApplyResources(Me.ViewMenu, "ViewMenu")
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        resources.ApplyResources(Me.ToolBarToolStripMenuItem, "ToolBarToolStripMenuItem")
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        resources.ApplyResources(Me.StatusBarToolStripMenuItem, "StatusBarToolStripMenuItem")
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        resources.ApplyResources(Me.ToolsMenu, "ToolsMenu")
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        resources.ApplyResources(Me.OptionsToolStripMenuItem, "OptionsToolStripMenuItem")
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        resources.ApplyResources(Me.WindowsMenu, "WindowsMenu")
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        resources.ApplyResources(Me.NewWindowToolStripMenuItem, "NewWindowToolStripMenuItem")
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        resources.ApplyResources(Me.CascadeToolStripMenuItem, "CascadeToolStripMenuItem")
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        resources.ApplyResources(Me.TileVerticalToolStripMenuItem, "TileVerticalToolStripMenuItem")
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        resources.ApplyResources(Me.TileHorizontalToolStripMenuItem, "TileHorizontalToolStripMenuItem")
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllToolStripMenuItem, "CloseAllToolStripMenuItem")
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        resources.ApplyResources(Me.ArrangeIconsToolStripMenuItem, "ArrangeIconsToolStripMenuItem")
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        resources.ApplyResources(Me.HelpMenu, "HelpMenu")
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        resources.ApplyResources(Me.ContentsToolStripMenuItem, "ContentsToolStripMenuItem")
        '
        'IndexToolStripMenuItem
        '
        resources.ApplyResources(Me.IndexToolStripMenuItem, "IndexToolStripMenuItem")
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        '
        'SearchToolStripMenuItem
        '
        resources.ApplyResources(Me.SearchToolStripMenuItem, "SearchToolStripMenuItem")
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintToolStripButton, "PrintToolStripButton")
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintPreviewToolStripButton, "PrintPreviewToolStripButton")
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        resources.ApplyResources(Me.ToolStripStatusLabel, "ToolStripStatusLabel")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.ToolStripMenuItem1, Me.mnuWindows, Me.mnuHelp})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.MdiWindowListItem = Me.mnuWindows
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExportCSV, Me.mnuFileExportXML, Me.ToolStripSeparator9, Me.mnuFilePrintPreview, Me.mnuFilePrint, Me.ToolStripSeparator10, Me.mnuFileExit})
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        Me.mnuFile.Name = "mnuFile"
        '
        'mnuFileExportCSV
        '
        resources.ApplyResources(Me.mnuFileExportCSV, "mnuFileExportCSV")
        Me.mnuFileExportCSV.Name = "mnuFileExportCSV"
        '
        'mnuFileExportXML
        '
        resources.ApplyResources(Me.mnuFileExportXML, "mnuFileExportXML")
        Me.mnuFileExportXML.Name = "mnuFileExportXML"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'mnuFilePrintPreview
        '
        resources.ApplyResources(Me.mnuFilePrintPreview, "mnuFilePrintPreview")
        Me.mnuFilePrintPreview.Name = "mnuFilePrintPreview"
        '
        'mnuFilePrint
        '
        resources.ApplyResources(Me.mnuFilePrint, "mnuFilePrint")
        Me.mnuFilePrint.Name = "mnuFilePrint"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        resources.ApplyResources(Me.mnuFileExit, "mnuFileExit")
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewRefresh})
        Me.mnuView.Name = "mnuView"
        resources.ApplyResources(Me.mnuView, "mnuView")
        '
        'mnuViewRefresh
        '
        Me.mnuViewRefresh.Name = "mnuViewRefresh"
        resources.ApplyResources(Me.mnuViewRefresh, "mnuViewRefresh")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowsReportData, Me.mnuWindowsChartReport})
        Me.mnuWindows.Name = "mnuWindows"
        resources.ApplyResources(Me.mnuWindows, "mnuWindows")
        '
        'mnuWindowsReportData
        '
        Me.mnuWindowsReportData.Name = "mnuWindowsReportData"
        resources.ApplyResources(Me.mnuWindowsReportData, "mnuWindowsReportData")
        '
        'mnuWindowsChartReport
        '
        Me.mnuWindowsChartReport.Name = "mnuWindowsChartReport"
        resources.ApplyResources(Me.mnuWindowsChartReport, "mnuWindowsChartReport")
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSearch, Me.ToolStripSeparator11, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        resources.ApplyResources(Me.mnuHelp, "mnuHelp")
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        resources.ApplyResources(Me.mnuHelpContents, "mnuHelpContents")
        '
        'mnuHelpIndex
        '
        resources.ApplyResources(Me.mnuHelpIndex, "mnuHelpIndex")
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        '
        'mnuHelpSearch
        '
        resources.ApplyResources(Me.mnuHelpSearch, "mnuHelpSearch")
        Me.mnuHelpSearch.Name = "mnuHelpSearch"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        resources.ApplyResources(Me.mnuHelpAbout, "mnuHelpAbout")
        '
        'ToolStripGroup
        '
        resources.ApplyResources(Me.ToolStripGroup, "ToolStripGroup")
        Me.ToolStripGroup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel20, Me.cmbSelectGroup, Me.ToolStripLabel26, Me.ToolStripButton1, Me.lblSelectedGroupName, Me.txtSelectedGroupName})
        Me.ToolStripGroup.Name = "ToolStripGroup"
        '
        'ToolStripLabel20
        '
        Me.ToolStripLabel20.Name = "ToolStripLabel20"
        resources.ApplyResources(Me.ToolStripLabel20, "ToolStripLabel20")
        '
        'cmbSelectGroup
        '
        resources.ApplyResources(Me.cmbSelectGroup, "cmbSelectGroup")
        Me.cmbSelectGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectGroup.Name = "cmbSelectGroup"
        '
        'ToolStripLabel26
        '
        Me.ToolStripLabel26.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel26.Name = "ToolStripLabel26"
        resources.ApplyResources(Me.ToolStripLabel26, "ToolStripLabel26")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'lblSelectedGroupName
        '
        Me.lblSelectedGroupName.Name = "lblSelectedGroupName"
        resources.ApplyResources(Me.lblSelectedGroupName, "lblSelectedGroupName")
        '
        'txtSelectedGroupName
        '
        resources.ApplyResources(Me.txtSelectedGroupName, "txtSelectedGroupName")
        Me.txtSelectedGroupName.BackColor = System.Drawing.Color.White
        Me.txtSelectedGroupName.Name = "txtSelectedGroupName"
        '
        'ToolStripQueryReport
        '
        resources.ApplyResources(Me.ToolStripQueryReport, "ToolStripQueryReport")
        Me.ToolStripQueryReport.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripQueryReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cmbSelectReport, Me.lblSelectedReportName, Me.txtSelectedReportName, Me.btnQueryReport, Me.btnPrinter})
        Me.ToolStripQueryReport.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripQueryReport.Name = "ToolStripQueryReport"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'cmbSelectReport
        '
        resources.ApplyResources(Me.cmbSelectReport, "cmbSelectReport")
        Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectReport.DropDownWidth = 121
        Me.cmbSelectReport.Name = "cmbSelectReport"
        '
        'lblSelectedReportName
        '
        Me.lblSelectedReportName.Name = "lblSelectedReportName"
        resources.ApplyResources(Me.lblSelectedReportName, "lblSelectedReportName")
        '
        'txtSelectedReportName
        '
        resources.ApplyResources(Me.txtSelectedReportName, "txtSelectedReportName")
        Me.txtSelectedReportName.BackColor = System.Drawing.Color.White
        Me.txtSelectedReportName.Name = "txtSelectedReportName"
        '
        'btnQueryReport
        '
        resources.ApplyResources(Me.btnQueryReport, "btnQueryReport")
        Me.btnQueryReport.Name = "btnQueryReport"
        '
        'btnPrinter
        '
        resources.ApplyResources(Me.btnPrinter, "btnPrinter")
        Me.btnPrinter.Name = "btnPrinter"
        '
        'ToolStripAccess
        '
        resources.ApplyResources(Me.ToolStripAccess, "ToolStripAccess")
        Me.ToolStripAccess.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel21, Me.txtDBFilePath, Me.ToolStripButtonSelectMDBFilePath})
        Me.ToolStripAccess.Name = "ToolStripAccess"
        '
        'ToolStripLabel21
        '
        Me.ToolStripLabel21.Name = "ToolStripLabel21"
        resources.ApplyResources(Me.ToolStripLabel21, "ToolStripLabel21")
        '
        'txtDBFilePath
        '
        Me.txtDBFilePath.Name = "txtDBFilePath"
        resources.ApplyResources(Me.txtDBFilePath, "txtDBFilePath")
        '
        'ToolStripButtonSelectMDBFilePath
        '
        resources.ApplyResources(Me.ToolStripButtonSelectMDBFilePath, "ToolStripButtonSelectMDBFilePath")
        Me.ToolStripButtonSelectMDBFilePath.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSelectMDBFilePath.Name = "ToolStripButtonSelectMDBFilePath"
        '
        'ToolStripSQLServer
        '
        Me.ToolStripSQLServer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSQLServerName, Me.txtSQLServerName, Me.ToolStripLabel22, Me.lblSQLServerDabaseName, Me.txtSQLServerDatabaseName, Me.ToolStripLabel24, Me.lblSQLServerUserID, Me.txtSQLServerUserID, Me.ToolStripLabel25, Me.lblSQLServerPassword, Me.txtSQLServerPassword})
        resources.ApplyResources(Me.ToolStripSQLServer, "ToolStripSQLServer")
        Me.ToolStripSQLServer.Name = "ToolStripSQLServer"
        '
        'lblSQLServerName
        '
        Me.lblSQLServerName.Name = "lblSQLServerName"
        resources.ApplyResources(Me.lblSQLServerName, "lblSQLServerName")
        '
        'txtSQLServerName
        '
        Me.txtSQLServerName.Name = "txtSQLServerName"
        resources.ApplyResources(Me.txtSQLServerName, "txtSQLServerName")
        '
        'ToolStripLabel22
        '
        Me.ToolStripLabel22.Name = "ToolStripLabel22"
        resources.ApplyResources(Me.ToolStripLabel22, "ToolStripLabel22")
        '
        'lblSQLServerDabaseName
        '
        Me.lblSQLServerDabaseName.Name = "lblSQLServerDabaseName"
        resources.ApplyResources(Me.lblSQLServerDabaseName, "lblSQLServerDabaseName")
        '
        'txtSQLServerDatabaseName
        '
        Me.txtSQLServerDatabaseName.Name = "txtSQLServerDatabaseName"
        resources.ApplyResources(Me.txtSQLServerDatabaseName, "txtSQLServerDatabaseName")
        '
        'ToolStripLabel24
        '
        Me.ToolStripLabel24.Name = "ToolStripLabel24"
        resources.ApplyResources(Me.ToolStripLabel24, "ToolStripLabel24")
        '
        'lblSQLServerUserID
        '
        Me.lblSQLServerUserID.Name = "lblSQLServerUserID"
        resources.ApplyResources(Me.lblSQLServerUserID, "lblSQLServerUserID")
        '
        'txtSQLServerUserID
        '
        Me.txtSQLServerUserID.Name = "txtSQLServerUserID"
        resources.ApplyResources(Me.txtSQLServerUserID, "txtSQLServerUserID")
        '
        'ToolStripLabel25
        '
        Me.ToolStripLabel25.Name = "ToolStripLabel25"
        resources.ApplyResources(Me.ToolStripLabel25, "ToolStripLabel25")
        '
        'lblSQLServerPassword
        '
        Me.lblSQLServerPassword.Name = "lblSQLServerPassword"
        resources.ApplyResources(Me.lblSQLServerPassword, "lblSQLServerPassword")
        '
        'txtSQLServerPassword
        '
        Me.txtSQLServerPassword.Name = "txtSQLServerPassword"
        resources.ApplyResources(Me.txtSQLServerPassword, "txtSQLServerPassword")
        '
        'ToolStripOracle
        '
        Me.ToolStripOracle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblOracleServiceName, Me.txtOracleServiceName, Me.ToolStripLabel23, Me.lblOracleUserName, Me.txtOracleUserName, Me.lblOraclePassword, Me.txtOraclePassword})
        resources.ApplyResources(Me.ToolStripOracle, "ToolStripOracle")
        Me.ToolStripOracle.Name = "ToolStripOracle"
        '
        'lblOracleServiceName
        '
        Me.lblOracleServiceName.Name = "lblOracleServiceName"
        resources.ApplyResources(Me.lblOracleServiceName, "lblOracleServiceName")
        '
        'txtOracleServiceName
        '
        Me.txtOracleServiceName.Name = "txtOracleServiceName"
        resources.ApplyResources(Me.txtOracleServiceName, "txtOracleServiceName")
        '
        'ToolStripLabel23
        '
        Me.ToolStripLabel23.Name = "ToolStripLabel23"
        resources.ApplyResources(Me.ToolStripLabel23, "ToolStripLabel23")
        '
        'lblOracleUserName
        '
        Me.lblOracleUserName.Name = "lblOracleUserName"
        resources.ApplyResources(Me.lblOracleUserName, "lblOracleUserName")
        '
        'txtOracleUserName
        '
        Me.txtOracleUserName.Name = "txtOracleUserName"
        resources.ApplyResources(Me.txtOracleUserName, "txtOracleUserName")
        '
        'lblOraclePassword
        '
        Me.lblOraclePassword.Name = "lblOraclePassword"
        resources.ApplyResources(Me.lblOraclePassword, "lblOraclePassword")
        '
        'txtOraclePassword
        '
        Me.txtOraclePassword.Name = "txtOraclePassword"
        resources.ApplyResources(Me.txtOraclePassword, "txtOraclePassword")
        '
        'ToolStripQueryText
        '
        Me.ToolStripQueryText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkEnableQueryText, Me.ToolStriplblQueryTextPromptMsg1, Me.ToolStriptxtQueryText1, Me.ToolStripcmbQueryText1, Me.ToolStriplblQueryTextPromptMsg2, Me.ToolStriptxtQueryText2, Me.ToolStripcmbQueryText2, Me.ToolStriplblQueryTextPromptMsg3, Me.ToolStriptxtQueryText3, Me.ToolStripcmbQueryText3})
        resources.ApplyResources(Me.ToolStripQueryText, "ToolStripQueryText")
        Me.ToolStripQueryText.Name = "ToolStripQueryText"
        '
        'chkEnableQueryText
        '
        resources.ApplyResources(Me.chkEnableQueryText, "chkEnableQueryText")
        Me.chkEnableQueryText.Name = "chkEnableQueryText"
        '
        'ToolStriplblQueryTextPromptMsg1
        '
        Me.ToolStriplblQueryTextPromptMsg1.Name = "ToolStriplblQueryTextPromptMsg1"
        resources.ApplyResources(Me.ToolStriplblQueryTextPromptMsg1, "ToolStriplblQueryTextPromptMsg1")
        '
        'ToolStriptxtQueryText1
        '
        Me.ToolStriptxtQueryText1.Name = "ToolStriptxtQueryText1"
        resources.ApplyResources(Me.ToolStriptxtQueryText1, "ToolStriptxtQueryText1")
        '
        'ToolStripcmbQueryText1
        '
        Me.ToolStripcmbQueryText1.Name = "ToolStripcmbQueryText1"
        resources.ApplyResources(Me.ToolStripcmbQueryText1, "ToolStripcmbQueryText1")
        '
        'ToolStriplblQueryTextPromptMsg2
        '
        Me.ToolStriplblQueryTextPromptMsg2.Name = "ToolStriplblQueryTextPromptMsg2"
        resources.ApplyResources(Me.ToolStriplblQueryTextPromptMsg2, "ToolStriplblQueryTextPromptMsg2")
        '
        'ToolStriptxtQueryText2
        '
        Me.ToolStriptxtQueryText2.Name = "ToolStriptxtQueryText2"
        resources.ApplyResources(Me.ToolStriptxtQueryText2, "ToolStriptxtQueryText2")
        '
        'ToolStripcmbQueryText2
        '
        Me.ToolStripcmbQueryText2.Name = "ToolStripcmbQueryText2"
        resources.ApplyResources(Me.ToolStripcmbQueryText2, "ToolStripcmbQueryText2")
        '
        'ToolStriplblQueryTextPromptMsg3
        '
        Me.ToolStriplblQueryTextPromptMsg3.Name = "ToolStriplblQueryTextPromptMsg3"
        resources.ApplyResources(Me.ToolStriplblQueryTextPromptMsg3, "ToolStriplblQueryTextPromptMsg3")
        '
        'ToolStriptxtQueryText3
        '
        Me.ToolStriptxtQueryText3.Name = "ToolStriptxtQueryText3"
        resources.ApplyResources(Me.ToolStriptxtQueryText3, "ToolStriptxtQueryText3")
        '
        'ToolStripcmbQueryText3
        '
        Me.ToolStripcmbQueryText3.Name = "ToolStripcmbQueryText3"
        resources.ApplyResources(Me.ToolStripcmbQueryText3, "ToolStripcmbQueryText3")
        '
        'ToolStripQueryFieldData3
        '
        Me.ToolStripQueryFieldData3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkEnableQueryField3, Me.ToolStriplblQueryFieldPromptMsg3, Me.ToolStripcmbQueryFieldOp3, Me.ToolStripcmbQueryFieldData3, Me.ToolStripWord3})
        resources.ApplyResources(Me.ToolStripQueryFieldData3, "ToolStripQueryFieldData3")
        Me.ToolStripQueryFieldData3.Name = "ToolStripQueryFieldData3"
        '
        'chkEnableQueryField3
        '
        Me.chkEnableQueryField3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.chkEnableQueryField3, "chkEnableQueryField3")
        Me.chkEnableQueryField3.Name = "chkEnableQueryField3"
        '
        'ToolStriplblQueryFieldPromptMsg3
        '
        Me.ToolStriplblQueryFieldPromptMsg3.Name = "ToolStriplblQueryFieldPromptMsg3"
        resources.ApplyResources(Me.ToolStriplblQueryFieldPromptMsg3, "ToolStriplblQueryFieldPromptMsg3")
        '
        'ToolStripcmbQueryFieldOp3
        '
        Me.ToolStripcmbQueryFieldOp3.Name = "ToolStripcmbQueryFieldOp3"
        resources.ApplyResources(Me.ToolStripcmbQueryFieldOp3, "ToolStripcmbQueryFieldOp3")
        '
        'ToolStripcmbQueryFieldData3
        '
        resources.ApplyResources(Me.ToolStripcmbQueryFieldData3, "ToolStripcmbQueryFieldData3")
        Me.ToolStripcmbQueryFieldData3.Name = "ToolStripcmbQueryFieldData3"
        '
        'ToolStripWord3
        '
        Me.ToolStripWord3.Name = "ToolStripWord3"
        resources.ApplyResources(Me.ToolStripWord3, "ToolStripWord3")
        '
        'ToolStripQueryFieldData2
        '
        Me.ToolStripQueryFieldData2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkEnableQueryField2, Me.ToolStriplblQueryFieldPromptMsg2, Me.ToolStripcmbQueryFieldOp2, Me.ToolStripcmbQueryFieldData2, Me.ToolStripWord2})
        resources.ApplyResources(Me.ToolStripQueryFieldData2, "ToolStripQueryFieldData2")
        Me.ToolStripQueryFieldData2.Name = "ToolStripQueryFieldData2"
        '
        'chkEnableQueryField2
        '
        Me.chkEnableQueryField2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.chkEnableQueryField2, "chkEnableQueryField2")
        Me.chkEnableQueryField2.Name = "chkEnableQueryField2"
        '
        'ToolStriplblQueryFieldPromptMsg2
        '
        Me.ToolStriplblQueryFieldPromptMsg2.Name = "ToolStriplblQueryFieldPromptMsg2"
        resources.ApplyResources(Me.ToolStriplblQueryFieldPromptMsg2, "ToolStriplblQueryFieldPromptMsg2")
        '
        'ToolStripcmbQueryFieldOp2
        '
        Me.ToolStripcmbQueryFieldOp2.Name = "ToolStripcmbQueryFieldOp2"
        resources.ApplyResources(Me.ToolStripcmbQueryFieldOp2, "ToolStripcmbQueryFieldOp2")
        '
        'ToolStripcmbQueryFieldData2
        '
        resources.ApplyResources(Me.ToolStripcmbQueryFieldData2, "ToolStripcmbQueryFieldData2")
        Me.ToolStripcmbQueryFieldData2.Name = "ToolStripcmbQueryFieldData2"
        '
        'ToolStripWord2
        '
        Me.ToolStripWord2.Name = "ToolStripWord2"
        resources.ApplyResources(Me.ToolStripWord2, "ToolStripWord2")
        '
        'ToolStripQueryFieldData1
        '
        Me.ToolStripQueryFieldData1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkEnableQueryField1, Me.ToolStriplblQueryFieldPromptMsg1, Me.ToolStripcmbQueryFieldOp1, Me.ToolStripcmbQueryFieldData1, Me.ToolStripWord1})
        resources.ApplyResources(Me.ToolStripQueryFieldData1, "ToolStripQueryFieldData1")
        Me.ToolStripQueryFieldData1.Name = "ToolStripQueryFieldData1"
        '
        'chkEnableQueryField1
        '
        Me.chkEnableQueryField1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.chkEnableQueryField1, "chkEnableQueryField1")
        Me.chkEnableQueryField1.Name = "chkEnableQueryField1"
        Me.chkEnableQueryField1.Tag = "TEST"
        '
        'ToolStriplblQueryFieldPromptMsg1
        '
        Me.ToolStriplblQueryFieldPromptMsg1.Name = "ToolStriplblQueryFieldPromptMsg1"
        resources.ApplyResources(Me.ToolStriplblQueryFieldPromptMsg1, "ToolStriplblQueryFieldPromptMsg1")
        '
        'ToolStripcmbQueryFieldOp1
        '
        Me.ToolStripcmbQueryFieldOp1.Name = "ToolStripcmbQueryFieldOp1"
        resources.ApplyResources(Me.ToolStripcmbQueryFieldOp1, "ToolStripcmbQueryFieldOp1")
        '
        'ToolStripcmbQueryFieldData1
        '
        resources.ApplyResources(Me.ToolStripcmbQueryFieldData1, "ToolStripcmbQueryFieldData1")
        Me.ToolStripcmbQueryFieldData1.Name = "ToolStripcmbQueryFieldData1"
        '
        'ToolStripWord1
        '
        Me.ToolStripWord1.Name = "ToolStripWord1"
        resources.ApplyResources(Me.ToolStripWord1, "ToolStripWord1")
        '
        'ToolStripQueryDateTimeB
        '
        Me.ToolStripQueryDateTimeB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.cmbQueryDateTimeBYear, Me.ToolStripLabel10, Me.cmbQueryDateTimeBMonth, Me.ToolStripLabel11, Me.cmbQueryDateTimeBDay, Me.ToolStripLabel12, Me.cmbQueryDateTimeBHour, Me.ToolStripLabel13, Me.cmbQueryDateTimeBMinute, Me.ToolStripLabel14, Me.cmbQueryDateTimeBSec, Me.btnQueryDateTimeBFirst, Me.btnQueryDateTimeBLast})
        resources.ApplyResources(Me.ToolStripQueryDateTimeB, "ToolStripQueryDateTimeB")
        Me.ToolStripQueryDateTimeB.Name = "ToolStripQueryDateTimeB"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        resources.ApplyResources(Me.ToolStripLabel3, "ToolStripLabel3")
        '
        'cmbQueryDateTimeBYear
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBYear, "cmbQueryDateTimeBYear")
        Me.cmbQueryDateTimeBYear.Name = "cmbQueryDateTimeBYear"
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        resources.ApplyResources(Me.ToolStripLabel10, "ToolStripLabel10")
        '
        'cmbQueryDateTimeBMonth
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBMonth, "cmbQueryDateTimeBMonth")
        Me.cmbQueryDateTimeBMonth.Name = "cmbQueryDateTimeBMonth"
        '
        'ToolStripLabel11
        '
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        resources.ApplyResources(Me.ToolStripLabel11, "ToolStripLabel11")
        '
        'cmbQueryDateTimeBDay
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBDay, "cmbQueryDateTimeBDay")
        Me.cmbQueryDateTimeBDay.Name = "cmbQueryDateTimeBDay"
        '
        'ToolStripLabel12
        '
        Me.ToolStripLabel12.Name = "ToolStripLabel12"
        resources.ApplyResources(Me.ToolStripLabel12, "ToolStripLabel12")
        '
        'cmbQueryDateTimeBHour
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBHour, "cmbQueryDateTimeBHour")
        Me.cmbQueryDateTimeBHour.Name = "cmbQueryDateTimeBHour"
        '
        'ToolStripLabel13
        '
        Me.ToolStripLabel13.Name = "ToolStripLabel13"
        resources.ApplyResources(Me.ToolStripLabel13, "ToolStripLabel13")
        '
        'cmbQueryDateTimeBMinute
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBMinute, "cmbQueryDateTimeBMinute")
        Me.cmbQueryDateTimeBMinute.Name = "cmbQueryDateTimeBMinute"
        '
        'ToolStripLabel14
        '
        Me.ToolStripLabel14.Name = "ToolStripLabel14"
        resources.ApplyResources(Me.ToolStripLabel14, "ToolStripLabel14")
        '
        'cmbQueryDateTimeBSec
        '
        resources.ApplyResources(Me.cmbQueryDateTimeBSec, "cmbQueryDateTimeBSec")
        Me.cmbQueryDateTimeBSec.Name = "cmbQueryDateTimeBSec"
        '
        'btnQueryDateTimeBFirst
        '
        Me.btnQueryDateTimeBFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnQueryDateTimeBFirst, "btnQueryDateTimeBFirst")
        Me.btnQueryDateTimeBFirst.Name = "btnQueryDateTimeBFirst"
        Me.btnQueryDateTimeBFirst.Tag = "First"
        '
        'btnQueryDateTimeBLast
        '
        Me.btnQueryDateTimeBLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnQueryDateTimeBLast, "btnQueryDateTimeBLast")
        Me.btnQueryDateTimeBLast.Name = "btnQueryDateTimeBLast"
        Me.btnQueryDateTimeBLast.Tag = "Last"
        '
        'ToolStripQueryDateTimeA
        '
        Me.ToolStripQueryDateTimeA.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.cmbQueryDateTimeAFromYear, Me.ToolStripLabel4, Me.cmbQueryDateTimeAFromMonth, Me.ToolStripLabel5, Me.cmbQueryDateTimeAFromDay, Me.ToolStripLabel6, Me.cmbQueryDateTimeAFromHour, Me.ToolStripLabel7, Me.cmbQueryDateTimeAFromMinute, Me.ToolStripLabel8, Me.cmbQueryDateTimeAFromSec, Me.ToolStripSeparator12, Me.ToolStripLabel9, Me.cmbQueryDateTimeAToYear, Me.ToolStripLabel15, Me.cmbQueryDateTimeAToMonth, Me.ToolStripLabel16, Me.cmbQueryDateTimeAToDay, Me.ToolStripLabel17, Me.cmbQueryDateTimeAToHour, Me.ToolStripLabel18, Me.cmbQueryDateTimeAToMinute, Me.ToolStripLabel19, Me.cmbQueryDateTimeAToSec, Me.btnQueryDateTimeAAll, Me.btnQueryDateTimeAFirst, Me.btnQueryDateTimeALast})
        resources.ApplyResources(Me.ToolStripQueryDateTimeA, "ToolStripQueryDateTimeA")
        Me.ToolStripQueryDateTimeA.Name = "ToolStripQueryDateTimeA"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        '
        'cmbQueryDateTimeAFromYear
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromYear, "cmbQueryDateTimeAFromYear")
        Me.cmbQueryDateTimeAFromYear.DropDownWidth = 75
        Me.cmbQueryDateTimeAFromYear.Name = "cmbQueryDateTimeAFromYear"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        resources.ApplyResources(Me.ToolStripLabel4, "ToolStripLabel4")
        '
        'cmbQueryDateTimeAFromMonth
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromMonth, "cmbQueryDateTimeAFromMonth")
        Me.cmbQueryDateTimeAFromMonth.Name = "cmbQueryDateTimeAFromMonth"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        resources.ApplyResources(Me.ToolStripLabel5, "ToolStripLabel5")
        '
        'cmbQueryDateTimeAFromDay
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromDay, "cmbQueryDateTimeAFromDay")
        Me.cmbQueryDateTimeAFromDay.Name = "cmbQueryDateTimeAFromDay"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        resources.ApplyResources(Me.ToolStripLabel6, "ToolStripLabel6")
        '
        'cmbQueryDateTimeAFromHour
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromHour, "cmbQueryDateTimeAFromHour")
        Me.cmbQueryDateTimeAFromHour.Name = "cmbQueryDateTimeAFromHour"
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        resources.ApplyResources(Me.ToolStripLabel7, "ToolStripLabel7")
        '
        'cmbQueryDateTimeAFromMinute
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromMinute, "cmbQueryDateTimeAFromMinute")
        Me.cmbQueryDateTimeAFromMinute.Name = "cmbQueryDateTimeAFromMinute"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        resources.ApplyResources(Me.ToolStripLabel8, "ToolStripLabel8")
        '
        'cmbQueryDateTimeAFromSec
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAFromSec, "cmbQueryDateTimeAFromSec")
        Me.cmbQueryDateTimeAFromSec.DropDownWidth = 75
        Me.cmbQueryDateTimeAFromSec.Name = "cmbQueryDateTimeAFromSec"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        resources.ApplyResources(Me.ToolStripLabel9, "ToolStripLabel9")
        '
        'cmbQueryDateTimeAToYear
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToYear, "cmbQueryDateTimeAToYear")
        Me.cmbQueryDateTimeAToYear.Name = "cmbQueryDateTimeAToYear"
        '
        'ToolStripLabel15
        '
        Me.ToolStripLabel15.Name = "ToolStripLabel15"
        resources.ApplyResources(Me.ToolStripLabel15, "ToolStripLabel15")
        '
        'cmbQueryDateTimeAToMonth
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToMonth, "cmbQueryDateTimeAToMonth")
        Me.cmbQueryDateTimeAToMonth.Name = "cmbQueryDateTimeAToMonth"
        '
        'ToolStripLabel16
        '
        Me.ToolStripLabel16.Name = "ToolStripLabel16"
        resources.ApplyResources(Me.ToolStripLabel16, "ToolStripLabel16")
        '
        'cmbQueryDateTimeAToDay
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToDay, "cmbQueryDateTimeAToDay")
        Me.cmbQueryDateTimeAToDay.Name = "cmbQueryDateTimeAToDay"
        '
        'ToolStripLabel17
        '
        Me.ToolStripLabel17.Name = "ToolStripLabel17"
        resources.ApplyResources(Me.ToolStripLabel17, "ToolStripLabel17")
        '
        'cmbQueryDateTimeAToHour
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToHour, "cmbQueryDateTimeAToHour")
        Me.cmbQueryDateTimeAToHour.Name = "cmbQueryDateTimeAToHour"
        '
        'ToolStripLabel18
        '
        Me.ToolStripLabel18.Name = "ToolStripLabel18"
        resources.ApplyResources(Me.ToolStripLabel18, "ToolStripLabel18")
        '
        'cmbQueryDateTimeAToMinute
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToMinute, "cmbQueryDateTimeAToMinute")
        Me.cmbQueryDateTimeAToMinute.Name = "cmbQueryDateTimeAToMinute"
        '
        'ToolStripLabel19
        '
        Me.ToolStripLabel19.Name = "ToolStripLabel19"
        resources.ApplyResources(Me.ToolStripLabel19, "ToolStripLabel19")
        '
        'cmbQueryDateTimeAToSec
        '
        resources.ApplyResources(Me.cmbQueryDateTimeAToSec, "cmbQueryDateTimeAToSec")
        Me.cmbQueryDateTimeAToSec.Name = "cmbQueryDateTimeAToSec"
        '
        'btnQueryDateTimeAAll
        '
        Me.btnQueryDateTimeAAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnQueryDateTimeAAll, "btnQueryDateTimeAAll")
        Me.btnQueryDateTimeAAll.Name = "btnQueryDateTimeAAll"
        Me.btnQueryDateTimeAAll.Tag = "All"
        '
        'btnQueryDateTimeAFirst
        '
        Me.btnQueryDateTimeAFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnQueryDateTimeAFirst, "btnQueryDateTimeAFirst")
        Me.btnQueryDateTimeAFirst.Name = "btnQueryDateTimeAFirst"
        Me.btnQueryDateTimeAFirst.Tag = "First"
        '
        'btnQueryDateTimeALast
        '
        Me.btnQueryDateTimeALast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnQueryDateTimeALast, "btnQueryDateTimeALast")
        Me.btnQueryDateTimeALast.Name = "btnQueryDateTimeALast"
        Me.btnQueryDateTimeALast.Tag = "Last"
        '
        'ToolStripMessage
        '
        Me.ToolStripMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblToolStripMessage})
        resources.ApplyResources(Me.ToolStripMessage, "ToolStripMessage")
        Me.ToolStripMessage.Name = "ToolStripMessage"
        '
        'lblToolStripMessage
        '
        Me.lblToolStripMessage.ForeColor = System.Drawing.Color.Red
        Me.lblToolStripMessage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblToolStripMessage.Name = "lblToolStripMessage"
        resources.ApplyResources(Me.lblToolStripMessage, "lblToolStripMessage")
        '
        'tmrCheckLabLINK
        '
        Me.tmrCheckLabLINK.Interval = 1000
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "NO.ico")
        Me.ImageList1.Images.SetKeyName(1, "YES.ico")
        '
        'frmRuntimeMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripMessage)
        Me.Controls.Add(Me.ToolStripQueryText)
        Me.Controls.Add(Me.ToolStripQueryFieldData3)
        Me.Controls.Add(Me.ToolStripQueryFieldData2)
        Me.Controls.Add(Me.ToolStripQueryFieldData1)
        Me.Controls.Add(Me.ToolStripQueryDateTimeB)
        Me.Controls.Add(Me.ToolStripQueryDateTimeA)
        Me.Controls.Add(Me.ToolStripOracle)
        Me.Controls.Add(Me.ToolStripSQLServer)
        Me.Controls.Add(Me.ToolStripAccess)
        Me.Controls.Add(Me.ToolStripQueryReport)
        Me.Controls.Add(Me.ToolStripGroup)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmRuntimeMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripGroup.ResumeLayout(False)
        Me.ToolStripGroup.PerformLayout()
        Me.ToolStripQueryReport.ResumeLayout(False)
        Me.ToolStripQueryReport.PerformLayout()
        Me.ToolStripAccess.ResumeLayout(False)
        Me.ToolStripAccess.PerformLayout()
        Me.ToolStripSQLServer.ResumeLayout(False)
        Me.ToolStripSQLServer.PerformLayout()
        Me.ToolStripOracle.ResumeLayout(False)
        Me.ToolStripOracle.PerformLayout()
        Me.ToolStripQueryText.ResumeLayout(False)
        Me.ToolStripQueryText.PerformLayout()
        Me.ToolStripQueryFieldData3.ResumeLayout(False)
        Me.ToolStripQueryFieldData3.PerformLayout()
        Me.ToolStripQueryFieldData2.ResumeLayout(False)
        Me.ToolStripQueryFieldData2.PerformLayout()
        Me.ToolStripQueryFieldData1.ResumeLayout(False)
        Me.ToolStripQueryFieldData1.PerformLayout()
        Me.ToolStripQueryDateTimeB.ResumeLayout(False)
        Me.ToolStripQueryDateTimeB.PerformLayout()
        Me.ToolStripQueryDateTimeA.ResumeLayout(False)
        Me.ToolStripQueryDateTimeA.PerformLayout()
        Me.ToolStripMessage.ResumeLayout(False)
        Me.ToolStripMessage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
