''' <summary>
''' The forms of the upgrade tool, made by NewDBReportUpgradeForms.
''' </summary>
Module DBReportUpgradeGlobal
    Public gfrmUpgradeDBReportSettings As frmUpgradeDBReportSettings
End Module
