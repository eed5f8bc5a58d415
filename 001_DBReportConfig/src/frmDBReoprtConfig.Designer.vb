Partial Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPreview As System.Windows.Forms.MenuItem
    Friend WithEvents dbGridConfigRight As System.Windows.Forms.DataGrid
    Friend WithEvents tableStyleGroup As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents tableStyleReport As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents tableStyleItemValue As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents mnuDataColumnAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataColumnModify As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataColumnDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSeriesAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSeriesModify As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSeriesDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopDataSeriesSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopBar4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopGroupDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopReportDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopReportRename As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopGroupRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopCopyReport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopPasteReport As System.Windows.Forms.MenuItem
    Friend WithEvents cmnutvDBReport As System.Windows.Forms.ContextMenu
End Class
