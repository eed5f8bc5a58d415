''' <summary>
''' The editor's dialogs, one instance each, made by NewDBReportConfingForms at start-up.
''' </summary>
Public Module DBReportConfigGlobal
    Public gfrmDBReportConfigMain As frmDBReoprtConfig
    Public gfrmConfigAddNew As frmConfigAddNew
    Public gfrmConfigAddNewGroup As frmConfigAddNewGroup
    Public gfrmConfigAddNewReport As frmConfigAddNewReport
    Public gfrmConfigBasic As frmConfigBasic
    Public gfrmConfigDataSource As frmConfigDataSource
    Public gfrmConfigFontUtil As frmConfigFontUtil
    Public gfrmConfigGcf As frmConfigGcf
    Public gfrmConfigGcf_XY As frmConfigGcf_XY
    Public gfrmConfigQuery As frmConfigQuery
    Public gfrmConfigQueryTextVariable As frmConfigQueryTextVariable
    Public gfrmConfigTcfColumnList As frmConfigTcfColumnList
    Public gfrmConfigDataSeries As frmConfigDataSeries
    Public gfrmConfigUserDefineTick As frmConfigUserDefineTick
    Public gfrmEditTcfColumn As frmEditTcfColumn
    Public gfrmSelectMarco As frmSelectMarco

    ''' <summary>The report last copied in the tree; Nothing until Copy, and Paste shows only then.</summary>
    Public gCopyDBReportConfigReportInfo As DBReportConfigClassUtil.DBReportConfigReportInfo = Nothing
End Module
