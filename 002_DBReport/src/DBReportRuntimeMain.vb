' Starts the report runtime. Main sets global defaults, loads language text and saved settings,
' and runs a check that sets gVersionMode to full or demo. It then parses the command line, opens
' the per-user registry key, loads the report groups and shows the main form modally.
' ParseDBReportCommandLine resolves the project, workstation, group and report names, or a
' category file path, into globals. OpenProj then reads those globals to load the Groups table and
' settle the current group. Each fatal problem shows a localized message and ends the process
' through sysExit, so later steps can rely on the earlier ones having succeeded.
Imports System.Environment
Imports System.IO

Imports System.Data.OleDb

Imports Microsoft.Win32

Imports DBReport.DBReportConfigClassUtil
Imports DBReport.DBReportRuntimeGlobal

Public Module DBReportRuntimeMain

  ''' <summary>
  ''' The order of the steps is required. sysInit must run before OpenProj, because it sets
  ''' gDBReportConfigMdbFilePath and gCurGroupName, which OpenProj reads. OpenProj must run before
  ''' the per-group loop, because it fills aGroup.
  ''' </summary>
  Public Sub Main()
    Dim iCount As Integer
    Dim bFound As Boolean
    Dim oDBReportConfigClassUtil As New DBReportConfigClassUtil

    Dim frmDemoMode1 As New frmDemoMode
    Dim frmInitMsg1 As New frmInitMsg
    Dim frmRuntimeMainForm As New frmRuntimeMain
    Dim oDBReportGroup As DBReportGroup
    Dim oDBReportSettingUtil As New DBReportSettingUtil
    Dim strGroupsRegKey As String
    Dim oVBDNetUtil As New VBDNetUtil
    Dim dateStart As Date
    dateStart = Now

    ' These are defaults only. In normal mode gIsLiveAlone is overwritten by the command-line
    ' parse.
    gLanguage = 0
    gIsLiveAlone = True
    gRunTimeMode = 1
    gAppDir = CurDir()
    gIsModified = False

    gDebugMode = 0
    GetLanguageCID()
    gDBReportSystemSetingsFilePath = "DBReport.set"
    ' gDBReportSystemSetingsFilePath must be assigned before this call, because it is passed in.
    MLInit("DBReportRuntime", gDBReportSystemSetingsFilePath, "DBReportMLText", "DBReportMLMsgBox", ".")

    NewDBReportForms()
    oDBReportSettingUtil.NewDBReportRuntimeForms(True)

    oVBDNetUtil.CheckForPreviousInstanceAndExit()

    oDBReportSettingUtil.ReadDBReportSetSetting()

    frmInitMsg1.LoadFormObj()
    ' DoEvents lets pending window messages run, so the startup message form can paint before the
    ' blocking work below.
    Application.DoEvents()

    ' When PPP_FindX fails, or it succeeds but PPP_CheckX(4, 17, 4) fails, gVersionMode becomes 0
    ' and the demo dialog is shown modally. gVersionMode becomes 1 only when both succeed.
    bFound = PPP_FindX()
    If bFound = False Then
      gVersionMode = 0
      With frmDemoMode1
        .LoadFormObj()
        .ShowDialog()
      End With
    Else
      bFound = PPP_CheckX(4, 17, 4)
      If bFound = True Then
        gVersionMode = 1
      Else
        gVersionMode = 0
        With frmDemoMode1
          .LoadFormObj()
          .ShowDialog()
        End With
      End If
    End If

    ' May end the process on a bad command line or a missing project, workstation or settings
    ' file.
    sysInit(frmRuntimeMainForm, frmInitMsg1)

    strGroupsRegKey = "Software\GALRANIA\DBReport"
    ' OpenSubKey returns Nothing when the key does not exist under HKEY_CURRENT_USER, so the next
    ' line creates it.
    gRegKeyApp = Registry.CurrentUser.OpenSubKey(strGroupsRegKey, True)

    If gRegKeyApp Is Nothing Then gRegKeyApp = Registry.CurrentUser.CreateSubKey(strGroupsRegKey)

    OpenProj()

    Application.DoEvents()
    frmInitMsg1.Hide()

    ' Each group's report settings can be read only after OpenProj has filled aGroup.
    For Each oDBReportGroup In gDBReportConfig.aGroup
      oDBReportSettingUtil.ReadDBReportOneGroupReportSetting(oDBReportGroup)
    Next oDBReportGroup
    ' Defaults to the first group and is replaced by the group whose name equals gCurGroupName.
    ' For example, with groups "A" and "B" and gCurGroupName "B", the second entry is chosen.
    gCurDBReportGroup = gDBReportConfig.aGroup(0)
    If gCurGroupName <> "" Then
      For iCount = 0 To gDBReportConfig.aGroup.Length - 1
        If gCurGroupName = gDBReportConfig.aGroup(iCount).GroupName Then
          gCurDBReportGroup = gDBReportConfig.aGroup(iCount)
          Exit For
        End If
      Next iCount
    End If

    ' Built only after the current group has been settled.
    oDBReportConfigClassUtil.CreategDBReportInfo()

    With frmRuntimeMainForm
      .LoadFormObj(False)
      ' ShowDialog blocks until the main form closes, so Main returns only then.
      .ShowDialog()
    End With
  End Sub

  Public Sub sysInit(ByRef tmpfrmMain As frmRuntimeMain, ByRef tmpfrmInitMsg As frmInitMsg)
    ParseDBReportCommandLine(tmpfrmMain, tmpfrmInitMsg)
  End Sub

  Public Sub sysExit()
    ' End stops the process at once and never returns to the caller, so code after a sysExit call
    ' does not run.
    MLClose()
    End
  End Sub

  ''' <summary>
  ''' Fills gDBReportConfig.aGroup and settles the current group. In category mode aGroup gets one
  ''' fixed group. Otherwise it gets one DBReportGroup per row of the Groups table in the .rpl
  ''' database. When no group can be settled, it shows msgGroupNameNotExist and exits.
  ''' </summary>
  Public Sub OpenProj()
    Dim iCount As Integer
    Dim tmpGroupName As String
    Dim tmpGroupsDataTable As New DataTable
    Dim tmpDBReportGroup As New DBReportGroup
    Dim tmpGroup As String
    Dim msgRetStatus As MsgBoxResult
    Dim tmpDataRow As DataRow

    Dim tmpSQLStmt As String

    Dim tmpGroupsDataAdapter As OleDbDataAdapter
    Dim tmpGroupsCommandBuilder As OleDbCommandBuilder

    Dim bFound As Boolean

    With gDBReportConfig
      ' Clearing aGroup makes the ReDim Preserve calls below start from an empty array.
      .aGroup = Nothing
    End With
    If gIsCatSettings Then
      With gDBReportConfig
        ReDim Preserve .aGroup(0)
        .aGroup(0) = New DBReportGroup
        .aGroup(0).GroupName = "DBReportGroup1"
        .aGroup(0).GroupDsc = "DBReportGroup1"
      End With
      gCurDBReportGroup = gDBReportConfig.aGroup(0)
      bFound = True
    Else
      ' The connection stays open on gDBReportConfig.Conn and is not closed here.
      gDBReportConfig.Conn = OpenMDBOleDbConnection(gDBReportConfigMdbFilePath, "", "")

      bFound = False

      tmpSQLStmt = "Select * From [Groups]"
      tmpGroupsDataTable = OpenMDBOleDbDataTable(gDBReportConfig.Conn, "TEXT", tmpSQLStmt, tmpGroupsDataAdapter, tmpGroupsCommandBuilder)

      iCount = 0
      With gDBReportConfig
        If Not tmpGroupsDataTable Is Nothing Then
          For Each tmpDataRow In tmpGroupsDataTable.Rows
            ' The array grows by one slot per row and ReDim Preserve keeps the earlier entries.
            ' For example, three rows give aGroup(0) to aGroup(2).
            ReDim Preserve .aGroup(iCount)
            .aGroup(iCount) = New DBReportGroup
            .aGroup(iCount).GroupName = tmpDataRow.Item("GroupName")
            ' A null GroupDsc becomes an empty string, and a null Seq leaves the group's default
            ' Seq.
            If Not IsDBNull(tmpDataRow.Item("GroupDsc")) Then
              .aGroup(iCount).GroupDsc = tmpDataRow.Item("GroupDsc")
            Else
              .aGroup(iCount).GroupDsc = Space(0)
            End If
            If Not IsDBNull(tmpDataRow.Item("Seq")) Then
              .aGroup(iCount).Seq = tmpDataRow.Item("Seq")
            End If

            iCount += 1
          Next
          ' When no group name came from the command line, the first row's name becomes
          ' gCurGroupName. An empty table leaves bFound False, which leads to the message and the
          ' exit.
          If Len(gCurGroupName) = 0 Then
            If tmpGroupsDataTable Is Nothing Then
              bFound = False
            ElseIf tmpGroupsDataTable.Rows.Count > 0 Then
              gCurGroupName = tmpGroupsDataTable.Rows(0).Item("GroupName")
              bFound = True
            Else
              bFound = False
            End If
          Else
            ' When a group name was given, the matching row builds a fresh gCurDBReportGroup and
            ' the Sub returns at once. Main later replaces it with the aGroup entry of the same
            ' name. When no row matches, bFound stays False and the process exits.
            For Each tmpDataRow In tmpGroupsDataTable.Rows
              tmpGroup = tmpDataRow.Item("GroupName")
              If tmpGroup = gCurGroupName Then
                gCurDBReportGroup = New DBReportGroup
                With gCurDBReportGroup
                  If Not IsDBNull(tmpDataRow.Item("GroupDsc")) Then
                    .GroupDsc = tmpDataRow.Item("GroupDsc")
                  Else
                    .GroupDsc = Space(0)
                  End If
                  .GroupName = tmpGroup
                  If Not IsDBNull(tmpDataRow.Item("Seq")) Then
                    .Seq = tmpDataRow.Item("Seq")
                  End If
                End With
                Exit Sub
              End If
            Next
          End If
        Else
          bFound = False
        End If
      End With
    End If
    If bFound = False Then
      MLMsgBox(MsgBoxStyle.Critical, "msgGroupNameNotExist", msgRetStatus)
      sysExit()
    End If
  End Sub

  ''' <summary>
  ''' Reads positional arguments. Index 1 is the project name, or the category file path in category
  ''' mode. Index 2 is the workstation, index 3 the group and index 4 the report, and switches
  ''' follow. Any failure shows a message and exits before any global is written.
  ''' </summary>
  Public Sub ParseDBReportCommandLine(ByRef tmpfrmMain As frmRuntimeMain, ByRef tmpfrmInitMsg As frmInitMsg)
    Dim tmpCommandLineArgs() As String
    Dim tmpCommandLineArg, everything As String
    Dim iCount As Integer
    Dim iOffset As Integer
    Dim bFixGroupName, bFixReportName As Boolean
    Dim tmpDBReportSettingUtil As New DBReportSettingUtil
    Dim tmpCategoryFilePath As String
    Dim tmpGroupName, tmpProjName, tmpWksName, strPath As String
    Dim frmConfigOpenProject1 As New frmConfigOpenProject
    Dim frmConfigSelectWksName1 As New frmConfigSelectWksName
    Dim frmSelectReportGroup1 As New frmSelectReportGroup
    Dim bValid As Boolean
    Dim msgRetStatus As MsgBoxResult

    Dim tmpReportName As String
    Dim bIsLiveAlone As Boolean
    Dim iFirstFancyArg As Integer
    Dim tmpStrMsgStr As String

    iOffset = 0

    bFixGroupName = False
    bFixReportName = False

    tmpCommandLineArgs = GetCommandLineArgs()
    ' With only the program path present, category mode cannot proceed because it needs the file
    ' path.
    If tmpCommandLineArgs.Length <= 1 Then
      If gIsCatSettings = True Then
        MLMsgBox(MsgBoxStyle.Critical, "msgNeedMoreCatCommandLineArg", msgRetStatus, "")
        sysExit()
      End If
    End If

    ' Builds the text shown in error messages by joining arguments 1 onward, each preceded by a
    ' space. For example, arguments "P" and "W" give " P W".
    everything = Space(0)
    For iCount = 1 To tmpCommandLineArgs.Length - 1
      everything = everything & " " & tmpCommandLineArgs(iCount)
    Next iCount

    If gIsCatSettings AndAlso tmpCommandLineArgs.Length < 1 Then
      MLMsgBox(MsgBoxStyle.Critical, "msgNeedMoreCatCommandLineArg", msgRetStatus, everything)
      sysExit()
    End If

    tmpProjName = Space(0)
    tmpWksName = Space(0)
    tmpGroupName = Space(0)
    tmpCategoryFilePath = Space(0)
    tmpReportName = Space(0)
    If tmpCommandLineArgs.Length >= 2 Then
      If gIsCatSettings Then
        tmpCategoryFilePath = tmpCommandLineArgs(1)
      Else
        tmpProjName = tmpCommandLineArgs(1)
      End If
    End If
    If tmpCommandLineArgs.Length >= 3 Then
      tmpWksName = tmpCommandLineArgs(2)
    End If
    If tmpCommandLineArgs.Length >= 4 Then
      ' A colon splits a name from its flag, and only the first character after the colon is
      ' checked, case-insensitively. For example, "Sales:F" gives iOffset 6, the name "Sales" and
      ' a fixed group, while "Sales:x" gives "Sales" not fixed.
      iOffset = InStr(tmpCommandLineArgs(3), ":")
      If iOffset = 0 Then
        tmpGroupName = tmpCommandLineArgs(3)
      Else
        If UCase(Mid(tmpCommandLineArgs(3), iOffset + 1, 1)) = "F" Then
          bFixGroupName = True
        End If
        tmpGroupName = Mid(tmpCommandLineArgs(3), 1, iOffset - 1)
      End If
    End If
    ' Index 4 counts as a report name only when it does not start with "/". A fixed report is
    ' allowed only with a fixed group.
    If tmpCommandLineArgs.Length >= 5 AndAlso Mid(tmpCommandLineArgs(4), 1, 1) <> "/" Then
      iOffset = InStr(tmpCommandLineArgs(4), ":")
      If iOffset = 0 Then
        tmpReportName = tmpCommandLineArgs(4)
      Else
        If UCase(Mid(tmpCommandLineArgs(4), iOffset + 1, 1)) = "F" Then
          If bFixGroupName = False Then
            tmpCommandLineArg = tmpCommandLineArgs(4)
            MLMsgBox(MsgBoxStyle.Critical, "msgFixReportName", msgRetStatus, everything, tmpCommandLineArg)
            sysExit()
          Else
            bFixReportName = True
          End If
        End If
        tmpReportName = Mid(tmpCommandLineArgs(4), 1, iOffset - 1)
      End If
    End If

    bIsLiveAlone = True
    tmpStrMsgStr = Space(0)
    If gIsCatSettings Then
      ' In category mode every argument from index 3 on must be a switch, so a group or report
      ' name there causes an error exit.
      iFirstFancyArg = 3
      tmpStrMsgStr = "msgBadCatCommandLineArg"
    Else
      iFirstFancyArg = 5
      ' A switch in the report's place (index 4) is checked here too, as it was not taken as the report name.
      If tmpCommandLineArgs.Length >= 5 AndAlso Left(tmpCommandLineArgs(4), 1) = "/" Then iFirstFancyArg = 4
      tmpStrMsgStr = "msgBadCommandLineArg"
    End If
    ' Only one switch is accepted, compared case-insensitively. Any other switch or any plain
    ' argument in this range shows the bad-argument message and exits.
    For iCount = iFirstFancyArg To tmpCommandLineArgs.Length - 1
      tmpCommandLineArg = tmpCommandLineArgs(iCount)
      If Left(tmpCommandLineArg, 1) = "/" Then
        Select Case UCase(tmpCommandLineArg)
          Case "/LABLINK"
            bIsLiveAlone = False
          Case Else
            MLMsgBox(MsgBoxStyle.Critical, tmpStrMsgStr, msgRetStatus, everything, tmpCommandLineArg)
            sysExit()
        End Select
      Else
        MLMsgBox(MsgBoxStyle.Critical, tmpStrMsgStr, msgRetStatus, everything, tmpCommandLineArg)
        sysExit()
      End If
    Next iCount

    ' Without the accepted switch, the main form's timer stays off. With it, IsLabLINKRunning must
    ' return True or startup ends, and the timer is then enabled.
    If bIsLiveAlone Then
      tmpfrmMain.tmrCheckLabLINK.Enabled = False
    Else
      If IsLabLINKRunning() = False Then
        tmpfrmInitMsg.Hide()
        MLMsgBox(MsgBoxStyle.Information, "msgNotRunLabLINK", msgRetStatus)
        sysExit()
      End If
      tmpfrmMain.tmrCheckLabLINK.Enabled = True
    End If

    If gIsCatSettings Then
      If File.Exists(tmpCategoryFilePath) = False Then
        tmpfrmInitMsg.Hide()
        MLMsgBox(MsgBoxStyle.Critical, "msgCatSettingFileNotExist", msgRetStatus, Application.ProductName, tmpCategoryFilePath, Application.StartupPath)
        sysExit()
      End If
    Else
      If Len(tmpProjName) = 0 Or Len(tmpWksName) = 0 Then
        ' GetProjWksInfo is consulted only when a project or workstation name is still empty.
        tmpDBReportSettingUtil.GetProjWksInfo(tmpProjName, tmpWksName)
      End If
      bValid = False
      If Len(tmpProjName) > 0 Then
        ' Project folders are resolved relative to the current directory. If the project folder is
        ' missing, a selection dialog is shown, and cancelling it exits.
        strPath = "../Project/" + tmpProjName
        If Directory.Exists(strPath) = True Then
          bValid = True
        End If
      End If
      If bValid = False Then
        With frmConfigOpenProject1
          .LoadFormObj()
          .ShowDialog()
          If .mIsOK Then
            tmpProjName = .mProjName
          Else
            tmpfrmInitMsg.Hide()
            sysExit()
          End If
        End With
      End If

      strPath = "../Project/" + tmpProjName + "/cfg/" + tmpWksName
      If Directory.Exists(strPath) = False Then
        MLMsgBox(MsgBoxStyle.Critical, "msgCommandLineArgWksNameError", msgRetStatus, everything, tmpProjName, tmpWksName)
        sysExit()
      End If

      bValid = False
      If Len(tmpWksName) > 0 Then
        strPath = "../Project/" + tmpProjName + "/cfg/" + tmpWksName
        If Directory.Exists(strPath) = True Then
          bValid = True
        End If
      End If
      If bValid = False Then
        With frmConfigSelectWksName1
          .LoadFormObj(tmpProjName)
          .ShowDialog()
          If .mIsOK Then
            tmpWksName = .mWksName
          Else
            tmpfrmInitMsg.Hide()
            sysExit()
          End If
        End With
      End If

      ' For project "P1" and workstation "W1", this gives "../Project/P1/cfg/W1/DBReport.rpl".
      gDBReportConfigMdbFilePath = "../Project/" & tmpProjName & "/cfg/" & tmpWksName & "/DBReport.rpl"
      If File.Exists(gDBReportConfigMdbFilePath) = False Then
        tmpfrmInitMsg.Hide()
        MLMsgBox(MsgBoxStyle.Critical, "msgSettingFileNotExist", msgRetStatus, Application.ProductName, gDBReportConfigMdbFilePath, Application.StartupPath)
        sysExit()
      End If
    End If

    ' In category mode only the file path is stored. gCurGroupName then keeps its earlier value
    ' and gIsLiveAlone keeps Main's True.
    If gIsCatSettings Then
      gDBReportCatFilePath = tmpCategoryFilePath
    Else
      gProjectName = tmpProjName
      gWksName = tmpWksName
      gCurGroupName = tmpGroupName
      gbFixGroupName = bFixGroupName
      gCurReportName = tmpReportName
      gbFixReportName = bFixReportName
      gIsLiveAlone = bIsLiveAlone
    End If
  End Sub

End Module
