' Starts the DBReport configuration tool and shows its main window. Main sets the global mode
' flags and creates every form. sysInit then works out the project and workspace from the
' command-line arguments or from selection dialogs, and builds the path to that workspace's
' DBReport.rpl database. OpenProj opens that database through OleDB, loads the Groups table into
' gDBReportConfig.aGroup and picks the current group. Main then copies the right grid's table
' styles and shows the main form modally. The forms must exist before sysInit and OpenProj,
' because both show dialogs or toggle menu items on them.
Option Explicit On

Public Module DBReportConfigMain
   'DBReport(Master) Config Main Module
   <STAThread()>
   Public Sub Main()
       Dim i As Integer

       Dim DBReportUtil As New DBReportConfigUtil
       Dim DBReportSettingUtil As New DBReportSettingUtil
       Dim tDBReportRegRegistry As String
       Dim tStartTime As Date

       Dim vbNetUtil = New VBDNetUtil
       tStartTime = Now
       ' Starts as True; ParseDBReportCommandLine sets it to False when a /LABLINK argument is
       ' present.
       gIsLiveAlone = True
       gRunTimeMode = RunTimeModeConst.DBREPORT_APP_CONFIG
       gUpgradeSettingsMode = UpgradeSettingsModeConst.DBREPORT_UPGRADESETTINGS_FAYAUTONUMBER

       ' The project paths built later start with ..\Project\, so they resolve against this
       ' working directory rather than the executable's folder.
       gAppDir = CurDir()

       gIsModified = False
       GetLanguageCID()


       gDBReportSystemSetingsFilePath = "DBReport.set"  'default
       MLDNetUtil.MLInit("DBReportConfig", "DBReport.set", "DBReportMLText", "DBReportMLMsgBox", ".")

       NewDBReportConfingForms()

       NewDBReportForms()


       gDebugMode = 0

       vbNetUtil.CheckForPreviousInstanceAndExit()
       DBReportSettingUtil.ReadDBReportSetSetting()

       ' Must run before OpenProj, because it is what sets gDBReportConfigMdbFilePath.
       sysInit()

       tDBReportRegRegistry = "Software\GALRANIA\DBReport"
       ' Opens the per-user key for writing, and creates it when it is not there yet.
       gRegKeyApp = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(tDBReportRegRegistry, True)

       If (gRegKeyApp Is Nothing) Then
           gRegKeyApp = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(tDBReportRegRegistry)
       End If


       'set access db files
       OpenProj(gDBReportConfigMdbFilePath)

       ' Lets pending window messages, such as those from dialogs closed during sysInit, be
       ' processed before the main form is built.
       System.Windows.Forms.Application.DoEvents()


       With gfrmDBReportConfigMain

           DBReportUtil.ReadDBReportAllGroupSetting()

           i = 0
           ' gTableStyle is rebuilt one element per grid style, so three styles give indices 0 to
           ' 2; with no styles the loop body never runs and it stays Nothing.
           gTableStyle = Nothing

           With gfrmDBReportConfigMain.dbGridConfigRight
               For i = 0 To .TableStyles.Count - 1
                   ReDim Preserve gTableStyle(i)
                   gTableStyle(i) = .TableStyles(i)
               Next i
           End With

           .LoadFormObj()
           ' ShowDialog blocks until the main form closes, and Main returns only after that.
           .ShowDialog()

       End With
   End Sub


   Public Sub sysInit()
       ParseDBReportCommandLine()
   End Sub

   Public Sub sysExit()
       ' End stops the process at once, so no statement after any sysExit call in this module is
       ' reached.
       MLDNetUtil.MLClose()
       End
   End Sub


   ''' <summary>
   ''' Opens the workspace database, fills gDBReportConfig.aGroup with every Groups row in Seq
   ''' order, and settles gCurGroupName, then leaves Save disabled and Close enabled.
   ''' </summary>
   Public Sub OpenProj(ByVal tmpDBReportConfigMdbFilePath As String)

       Dim sTmpGroupName As String

       Dim rsTmpGroups As New DataTable


       Dim Recordfound As Boolean
       Dim eResult As MsgBoxResult

       Dim iRow As Integer
       Dim drRow As DataRow

       Dim cmmRTOptInfo_DBReportConfig As DBReportConfigClassUtil.DBReportConfig
       Dim aGroup As New DBReportConfigClassUtil.DBReportGroup
       With gDBReportConfig

           .Conn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpDBReportConfigMdbFilePath, "", "")

           Recordfound = False

           'Open Groups Table Order by Seq
           rsTmpGroups = OleDBDNetUtil.OpenMDBOleDbDataTable(.Conn, "TEXT", "Select * From [Groups] Order By Seq", Nothing, Nothing)

           'set gDBReportConfig aGroup Array
           .aGroup = Nothing
           ' iRow is the next free index; each row grows aGroup by one through ReDim Preserve,
           ' keeping the earlier entries.
           iRow = 0

           cmmRTOptInfo_DBReportConfig = gDBReportConfig

           If Not (rsTmpGroups Is Nothing) Then

               For Each drRow In rsTmpGroups.Rows

                   With cmmRTOptInfo_DBReportConfig
                       ReDim Preserve .aGroup(iRow)
                       .aGroup(iRow) = New DBReportConfigClassUtil.DBReportGroup
                       .aGroup(iRow).GroupName = drRow.Item("GroupName")
                       If Not IsDBNull(drRow.Item("GroupDsc")) Then
                           .aGroup(iRow).GroupDsc = drRow.Item("GroupDsc")
                       Else
                           ' A null description becomes an empty string, while a null Seq leaves
                           ' the group's Seq at whatever value a new DBReportGroup holds.
                           .aGroup(iRow).GroupDsc = Space(0)
                       End If

                       If Not IsDBNull(drRow.Item("Seq")) Then
                           .aGroup(iRow).Seq = drRow.Item("Seq")
                       End If

                       iRow = iRow + 1

                   End With

               Next drRow


               ' With no group name given, the first row by Seq becomes current; Recordfound is
               ' True only when the table has at least one row.
               If Len(gCurGroupName) = 0 Then
                   If rsTmpGroups.Rows.Count > 0 Then
                       gCurGroupName = rsTmpGroups.Rows(0).Item("GroupName")
                       Recordfound = True
                   Else
                       Recordfound = False
                   End If
               Else
                   ' Looks for the requested group name; if no row matches, Recordfound stays
                   ' False and the runtime check below applies.
                   For Each drRow In rsTmpGroups.Rows

                       sTmpGroupName = drRow.Item("GroupName")

                       ' A match builds gCurDBReportGroup, and Exit Sub returns before the runtime
                       ' check; the menu state is set here for that reason.
                       If sTmpGroupName = gCurGroupName Then

                           gCurDBReportGroup = New DBReportConfigClassUtil.DBReportGroup

                           With gCurDBReportGroup
                               If Not IsDBNull(drRow.Item("GroupDsc")) Then
                                   .GroupDsc = drRow.Item("GroupDsc")
                               Else
                                   .GroupDsc = Space(0)
                               End If

                               .GroupName = sTmpGroupName

                               If Not IsDBNull(drRow.Item("Seq")) Then
                                   .Seq = drRow.Item("Seq")
                               End If
                           End With

                           gfrmDBReportConfigMain.mnuFileSave.Enabled = False
                           gfrmDBReportConfigMain.mnuFileClose.Enabled = True
                           Exit Sub

                       End If
                   Next drRow
               End If
           Else
               Recordfound = False
           End If
       End With
       ' A missing group ends the program only in runtime mode; in configuration mode control
       ' falls through to the menu setup.
       If gRunTimeMode = RunTimeModeConst.DBREPORT_APP_RUNTIME Then
           If Recordfound = False Then
               Call MLDNetUtil.MLMsgBox(MsgBoxStyle.Critical, "msgGroupNameNotExist", eResult)
               Call sysExit()
           End If
       End If

       gfrmDBReportConfigMain.mnuFileSave.Enabled = False
       gfrmDBReportConfigMain.mnuFileClose.Enabled = True
   End Sub


   ' create config forms
   Sub NewDBReportConfingForms()

       gfrmConfigAddNewReport = New frmConfigAddNewReport
       gfrmConfigBasic = New frmConfigBasic
       gfrmConfigDataSource = New frmConfigDataSource
       gfrmConfigFontUtil = New frmConfigFontUtil
       gfrmConfigGcf = New frmConfigGcf
       gfrmConfigGcf_XY = New frmConfigGcf_XY
       gfrmConfigQuery = New frmConfigQuery
       gfrmConfigTcfColumnList = New frmConfigTcfColumnList
       gfrmDBReportConfigMain = New frmDBReoprtConfig
       gfrmEditTcfColumn = New frmEditTcfColumn
       gfrmSelectMarco = New frmSelectMarco
       gfrmConfigDataSeries = New frmConfigDataSeries
       gfrmConfigQueryTextVariable = New frmConfigQueryTextVariable
       gfrmConfigAddNew = New frmConfigAddNew
       gfrmConfigAddNewGroup = New frmConfigAddNewGroup
       gfrmConfigUserDefineTick = New frmConfigUserDefineTick

   End Sub

   ''' <summary>
   ''' Resolves gProjectName, gWksName and gCurGroupName, asks the user for anything missing or not
   ''' found on disk, and ensures the workspace database file exists.
   ''' </summary>
   Public Sub ParseDBReportCommandLine()
       Dim vCmdArray() As String
       Dim tCommand As String
       Dim frmConfigOpenProject As New frmConfigOpenProject
       Dim frmSelectWksName As New frmConfigSelectWksName
       Dim DBReportSettingUtil As New DBReportSettingUtil
       Dim tDBReportSystemSetingTemplateFilePath As String = System.Windows.Forms.Application.StartupPath & "\DBReport.rpl"
       Dim tProjectPath As String
       Dim vGroupName As String
       Dim vProjectName As String
       Dim vWksName As String
       Dim eResult As MsgBoxResult

       ' Element 0 is the executable path, so "exe P W G" sets the project to P, the workspace to
       ' W and the group to G; extra arguments are ignored here.
       vCmdArray = Environment.GetCommandLineArgs()
       If vCmdArray.Length > 1 Then
           If vCmdArray.Length >= 2 Then
               vProjectName = vCmdArray(1)
               gProjectName = vProjectName
           End If
           If vCmdArray.Length >= 3 Then
               vWksName = vCmdArray(2)
               gWksName = vWksName
           End If
           If vCmdArray.Length >= 4 Then
               vGroupName = vCmdArray(3)
               gCurGroupName = vGroupName
           End If
       End If

       ' Stored settings are consulted when either name is still empty after parsing the
       ' arguments.
       If Len(gProjectName) = 0 Or Len(gWksName) = 0 Then
           DBReportSettingUtil.GetProjWksInfo(gProjectName, gWksName)
       End If

       If Len(gProjectName) = 0 Then
           With frmConfigOpenProject
               .LoadFormObj()
               .ShowDialog()
               If .mIsOK = True Then
                   gProjectName = .mProjName
               Else
                   sysExit()
               End If
           End With
       Else
           ' A project named on the command line but without a folder under ..\Project falls back
           ' to the selection dialog; cancelling it exits.
           tProjectPath = "..\Project\" & gProjectName
           If Not System.IO.Directory.Exists(tProjectPath) Then
               With frmConfigOpenProject
                   .LoadFormObj()
                   .ShowDialog()
                   If .mIsOK = True Then
                       gProjectName = .mProjName
                   Else
                       sysExit()
                   End If
               End With
           End If
       End If

       If Len(gWksName) = 0 Then
           With frmSelectWksName
               .LoadFormObj(gProjectName)
               .ShowDialog()
               If .mIsOK = True Then
                   gWksName = .mWksName
               Else
                   sysExit()
               End If
           End With
       Else
           ' Checks the workspace folder in the same way, under the project's cfg directory.
           tProjectPath = "..\Project\" & gProjectName & "\cfg\" & gWksName
           If Not System.IO.Directory.Exists(tProjectPath) Then
               With frmSelectWksName
                   .LoadFormObj(gProjectName)
                   .ShowDialog()
                   If .mIsOK = True Then
                       gWksName = .mWksName
                   Else
                       sysExit()
                   End If
               End With
           End If
       End If

       ' For project P and workspace W, this gives ..\Project\P\cfg\W\DBReport.rpl.
       gDBReportConfigMdbFilePath = "..\Project\" & gProjectName & "\cfg\" & gWksName & "\DBReport.rpl"

       ' Every argument is scanned, and UCase makes the /LABLINK match case-insensitive.
       For Each tCommand In vCmdArray
           Select Case UCase(tCommand)
               Case "/LABLINK"
                   gIsLiveAlone = False
           End Select
       Next tCommand

       ' When the database is missing, runtime mode reports it and exits. Configuration mode
       ' instead copies the DBReport.rpl template from the startup folder, and exits only if that
       ' template is missing too.
       If Not System.IO.File.Exists(gDBReportConfigMdbFilePath) Then
           If gRunTimeMode = RunTimeModeConst.DBREPORT_APP_RUNTIME Then
               Call MLDNetUtil.MLMsgBox(vbCritical, "msgSettingFileNotExist", eResult, System.Windows.Forms.Application.ProductName, gDBReportConfigMdbFilePath, System.Windows.Forms.Application.StartupPath)
               sysExit()
           Else
               If System.IO.File.Exists(tDBReportSystemSetingTemplateFilePath) Then
                   System.IO.File.Copy(tDBReportSystemSetingTemplateFilePath, gDBReportConfigMdbFilePath)
               Else
                   Call MLDNetUtil.MLMsgBox(vbCritical, "msgSettingFileNotExist", eResult, System.Windows.Forms.Application.ProductName, tDBReportSystemSetingTemplateFilePath, System.Windows.Forms.Application.StartupPath)
                   sysExit()
               End If
           End If
       End If
   End Sub
End Module
