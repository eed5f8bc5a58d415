' Runs the settings upgrade as a one-shot program. Main sets the global flags and paths, loads the
' multilingual text, creates the forms, calls the previous-instance check, and calls
' UpgradeDBReportSettings2DB. It then ends the whole process through sysExit.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module DBReportUpgradeMain
    Public Sub Main()
        ' This sub main MUST be in VB module
        '   With VBDNet MLDNet Profiler used in MLDNetUtil,
        '   Long start-up time If use .Net Main
        '
        Dim tmpVBDotNetUtilObj As VBDNetUtil = New VBDNetUtil
        Dim StartTime As Date
        StartTime = VB.Now()
        gIsLiveAlone = True
        gRunTimeMode = 0
        gUpgradeSettingsMode = 0
        ' CurDir is the process's current directory, which is not always the executable's folder.
        gAppDir = CurDir()
        gIsModified = False
        Call GetLanguageCID()
        gDBReportSystemSetingsFilePath = "DBReport.set"

        Call MLInit("DBReportUpgrade", gDBReportSystemSetingsFilePath, "DBReportMLText", "DBReportMLMsgBox", ".")
        Call NewDBReportUpgradeForms()
        Call NewDBReportForms()

        gDebugMode = 0

        Call tmpVBDotNetUtilObj.CheckForPreviousInstanceAndExit()

        Call sysInit()
        Call UpgradeDBReportSettingsUtil.UpgradeDBReportSettings2DB()

        Call sysExit()

    End Sub
    Public Sub sysInit()
        Dim tmpFullReportFilePath As String
        tmpFullReportFilePath = System.Windows.Forms.Application.StartupPath & "\DBReport.rpl"
    End Sub
    ''' <summary>
    ''' End stops the process at once, so MLClose has to run first, and no statement after a call to
    ''' sysExit will ever execute.
    ''' </summary>
    Public Sub sysExit()
        Call MLClose()
        End
    End Sub
    Public Sub NewDBReportUpgradeForms()
        gfrmUpgradeDBReportSettings = New frmUpgradeDBReportSettings
    End Sub
End Module
