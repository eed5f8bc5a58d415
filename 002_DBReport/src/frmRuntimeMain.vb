' Declares fields of the main runtime form. Most are tool strip controls: combo boxes and buttons
' for picking a query date and time down to the minute and second, and labels and text boxes for a
' database file path, a SQL Server name, user, database and password, and an Oracle service name,
' user and password. Others are a message strip, boxes for the selected group and report names,
' and an XML export menu item. The rest are public fields that other code can read or set to share
' form state, such as the last group and report names and references to child forms.
Imports VB = Microsoft.VisualBasic
Imports System.Data.Common

Imports System.ComponentModel

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports DBReport.DBReportConst


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form		'Windows Form Designer supports this Class

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents, so any method in the class with a matching Handles
    ''' clause is attached to a control when its field is assigned, and detached when the field is
    ''' replaced or set to Nothing.
    ''' </summary>
    Friend WithEvents ToolStripLabel18 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbQueryDateTimeAToMinute As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel19 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbQueryDateTimeAToSec As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnQueryDateTimeAAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnQueryDateTimeAFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnQueryDateTimeALast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel21 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblSQLServerName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblOracleServiceName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDBFilePath As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButtonSelectMDBFilePath As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The dialog is held as a field like the controls, so every use of it on this form goes
    ''' through the same object.
    ''' </summary>
    Friend WithEvents OpenFileDialogDBPath As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtSQLServerName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblSQLServerUserID As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel22 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSQLServerUserID As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel24 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblSQLServerDabaseName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSQLServerDatabaseName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel25 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblSQLServerPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSQLServerPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtOracleServiceName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel23 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblOracleUserName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtOracleUserName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblOraclePassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtOraclePassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMessage As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel26 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblToolStripMessage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripWord3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripWord2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripWord1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblSelectedGroupName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblSelectedReportName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSelectedGroupName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtSelectedReportName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents mnuFileExportXML As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A Boolean field starts as False, so this flag reads False until some code sets it to True.
    ''' </summary>
    Public mbLoadFormObjOK As Boolean
    ''' <summary>
    ''' This is Nothing until assigned. Because it is Public, any code holding this form can replace
    ''' it or clear it.
    ''' </summary>
    Public mfrmReportData As frmReportData
    ''' <summary>
    ''' Nothing until assigned. Closing the chart window only hides it (frmChartReport.OnClosing), so
    ''' the form stays usable after the user closes it.
    ''' </summary>
    Public mfrmChartReport As frmChartReport

    Public mIsDBReportConfigPreview As Boolean

    Public mIsLogReportDataInfo2Registry As Boolean

    ''' <summary>
    ''' Both names start as Nothing. VB's = operator treats Nothing as equal to an empty string, but
    ''' calling a member such as Length on Nothing fails.
    ''' </summary>
    Public mLastGroupName As String
    Public mLastReportName As String

    Public mIsDisplayQueryUI As Boolean
    Public mIsReportSettingError As Boolean

    ''' <summary>
    ''' This is declared As Object, so member calls on it are resolved at run time instead of being
    ''' checked by the compiler.
    ''' </summary>
    Private mHelpID As Object

    ''' <summary>
    ''' This is Nothing until assigned, so any measuring or drawing through it needs a Graphics
    ''' object set first.
    ''' </summary>
    Public mGraphics As System.Drawing.Graphics
    ''' <summary>
    ''' This starts as a size with width and height of 0 until it is assigned.
    ''' </summary>
    Public mTextSizeF As SizeF

    ''' <summary>
    ''' This starts at (0, 0) until it is assigned.
    ''' </summary>
    Public mLastToolStripPoint As Point
    ''' <summary>
    ''' Dim at class level makes this field Private to the form. It starts at 0.
    ''' </summary>
    Dim m_ChildFormNumber As Integer


End Class
