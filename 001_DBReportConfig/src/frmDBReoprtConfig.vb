' Declares the designer-managed half of a Windows Forms window: a main menu, a status bar with
' four panels, left and right panels separated by a splitter, a tree view with an image list, and
' report-related menu items. The constructor builds these controls through InitializeComponent,
' and Dispose releases the designer's component container. Private fields keep the current
' selection (group and report objects, their names and indices, query type, node references) plus
' a help identifier.
Imports Microsoft.Win32
Imports DBReportConfigClassUtil
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> Partial Public Class frmDBReoprtConfig
    Inherits System.Windows.Forms.Form

    'UPGRADE_NOTE: Object frmDBReoprtConfig may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'

    Public Sub New()
        ' The base Form must exist before InitializeComponent creates the controls and assigns
        ' them to the WithEvents fields, which is what attaches their event handlers.
        MyBase.New()
        '此调用方法是由 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    '窗体重写 dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no container-owned components, and
        ' disposing is False on the finalizer path, where managed objects should not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not the container existed, so the form and its child controls are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents MnuDBReportConfig As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpContent As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpIndex As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarDBReportConfig As System.Windows.Forms.StatusBar
    Friend WithEvents sbpPrompt As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpProjName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpWksName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlConfigMainLeft As System.Windows.Forms.Panel
    Friend WithEvents SplitterConfig As System.Windows.Forms.Splitter
    Friend WithEvents pnlConfigRight As System.Windows.Forms.Panel
    Friend WithEvents tvDBReport As System.Windows.Forms.TreeView
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents mnuReportPopAddNewReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopBasicSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopTextSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopChartSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopQuerySettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopDataColumnSettings As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopBar3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopAddNewGroup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopBar2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopBar1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopGroupSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPopReportSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Created with New rather than left as Nothing, so their members can be read before any
    ''' selection has been made.
    ''' </summary>
    Private mSelectedGroup As New DBReportConfigClassUtil.DBReportGroup
    Private mSelectedReport As New DBReportConfigClassUtil.DBReportConfigReportInfo
    Private mSelectedGroupName As String
    Private mSelectedReportName As String
    ''' <summary>
    ''' Integer fields start at 0, so before assignment the indices point at the first entry rather
    ''' than signalling that nothing is selected.
    ''' </summary>
    Private mSelectedGroupIndex As Integer
    Private mSelectedReportIndex As Integer
    Private mSelectedListIndex As Integer
    Private mSelectedQueryType As String
    Private mSelectedGcfName As String
    Private mSelectedTcfName As String
    Private mLastSelNodeTag As String
    ''' <summary>
    ''' Both node references stay Nothing until assigned, so callers must check before use.
    ''' </summary>
    Private mSelectedNode As TreeNode
    Private mRootNode As TreeNode
    ''' <summary>
    ''' Declared As Object, so it holds the String "31" rather than a number, and any comparison or
    ''' conversion must allow for that.
    ''' </summary>
    Private mHelpID As Object = "31"
End Class
