' Process-wide shared state for the report tool: native entry points, page settings, mode flags,
' file paths and the current group and report selection, with no locking around any of it.
Option Strict Off
Option Explicit On

Friend Class DBReportGlobal
    Public Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
    ''' <summary>
    ''' Created once when the class is first used, so it starts from the default printer's settings.
    ''' </summary>
    Public Shared gPageSettings As New System.Drawing.Printing.PageSettings
    Public Declare Function GetDir Lib "GMCMAN32.dll" (ByVal iDir As Integer, ByRef pszDir As String) As Integer

    Public Shared gDebugMode As Integer
    Public Shared gLanguage As Integer
    Public Shared gVersionMode As Integer
    Public Shared gRunTimeMode As Integer
    Public Shared gUpgradeSettingsMode As Integer
    Public Shared gLabLINKVersion As Integer
    Public Shared gIsCatSettings As Boolean
    Public Shared gIsLiveAlone As Boolean
    Public Shared gAppDir As String
    ''' <summary>
    ''' As a Const, this value is compiled into each place that uses it.
    ''' </summary>
    Public Const gMaxReportNum As Integer = 255
    Public Shared gIsModified As Boolean
    ''' <summary>
    ''' No size is declared, so this stays Nothing until it is ReDim'd or assigned.
    ''' </summary>
    Public Shared gTableStyle() As DataGridTableStyle
    Public Shared gDBReportSystemSetingsFilePath As String
    Public Shared gDBReportConfigMdbFilePath As String
    Public Shared gCurGroupName As String
    Public Shared gCurReportName As String
    Public Shared gProjectName As String
    Public Shared gWksName As String
    Public Shared gbFixGroupName As Boolean
    Public Shared gbFixReportName As Boolean
    Public Shared gDBReportCatFilePath As String
    Public Shared gRegKeyApp As Microsoft.Win32.RegistryKey
    Public Shared gHtmlUrl As String
End Class
