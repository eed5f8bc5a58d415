Partial Class frmConfigDataSource
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoOracle As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSQLServer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAccess As System.Windows.Forms.RadioButton
    Friend WithEvents tabAccess As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAccessPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtAccessUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAccessFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabSQL As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSQLDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabOracle As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOraclePassword As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtOracleServiceName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCanel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPre As System.Windows.Forms.Button
    Friend WithEvents tabTable As System.Windows.Forms.TabPage
    Friend WithEvents OpenFileDialogAccess As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSelectAccessFile As System.Windows.Forms.Button
    Friend WithEvents btnGetTables As System.Windows.Forms.Button
    Friend WithEvents btnSelectInitialFolder As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectInitFolder As System.Windows.Forms.Button
    Friend WithEvents txtInitialFolder As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents chkRuntimeSelectDB As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialogAccess As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents rdoAccess2007 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTableName As System.Windows.Forms.ComboBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigDataSource))
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPre = New System.Windows.Forms.Button()
        Me.Tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnSelectInitialFolder = New System.Windows.Forms.GroupBox()
        Me.btnSelectInitFolder = New System.Windows.Forms.Button()
        Me.txtInitialFolder = New System.Windows.Forms.TextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.chkRuntimeSelectDB = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoOracle = New System.Windows.Forms.RadioButton()
        Me.rdoSQLServer = New System.Windows.Forms.RadioButton()
        Me.rdoAccess = New System.Windows.Forms.RadioButton()
        Me.tabAccess = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtAccessPassword = New System.Windows.Forms.TextBox()
        Me.txtAccessUserID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSelectAccessFile = New System.Windows.Forms.Button()
        Me.txtAccessFilePath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabSQL = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtSQLDBName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSQLPassword = New System.Windows.Forms.TextBox()
        Me.txtSQLUserID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSQLServerName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabOracle = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtOraclePassword = New System.Windows.Forms.TextBox()
        Me.txtOracleUserID = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtOracleServiceName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabTable = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbTableName = New System.Windows.Forms.ComboBox()
        Me.btnGetTables = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnCanel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.OpenFileDialogAccess = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialogAccess = New System.Windows.Forms.FolderBrowserDialog()
        Me.rdoAccess2007 = New System.Windows.Forms.RadioButton()
        Me.Tabs.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.btnSelectInitialFolder.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.tabAccess.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.tabSQL.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.tabOracle.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.tabTable.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.SuspendLayout
        '
        'btnNext
        '
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        '
        'btnPre
        '
        resources.ApplyResources(Me.btnPre, "btnPre")
        Me.btnPre.Name = "btnPre"
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.TabPage1)
        Me.Tabs.Controls.Add(Me.tabAccess)
        Me.Tabs.Controls.Add(Me.tabSQL)
        Me.Tabs.Controls.Add(Me.tabOracle)
        Me.Tabs.Controls.Add(Me.tabTable)
        resources.ApplyResources(Me.Tabs, "Tabs")
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnSelectInitialFolder)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'btnSelectInitialFolder
        '
        Me.btnSelectInitialFolder.Controls.Add(Me.btnSelectInitFolder)
        Me.btnSelectInitialFolder.Controls.Add(Me.txtInitialFolder)
        Me.btnSelectInitialFolder.Controls.Add(Me.lbl)
        Me.btnSelectInitialFolder.Controls.Add(Me.chkRuntimeSelectDB)
        resources.ApplyResources(Me.btnSelectInitialFolder, "btnSelectInitialFolder")
        Me.btnSelectInitialFolder.Name = "btnSelectInitialFolder"
        Me.btnSelectInitialFolder.TabStop = false
        '
        'btnSelectInitFolder
        '
        resources.ApplyResources(Me.btnSelectInitFolder, "btnSelectInitFolder")
        Me.btnSelectInitFolder.Name = "btnSelectInitFolder"
        '
        'txtInitialFolder
        '
        resources.ApplyResources(Me.txtInitialFolder, "txtInitialFolder")
        Me.txtInitialFolder.Name = "txtInitialFolder"
        '
        'lbl
        '
        resources.ApplyResources(Me.lbl, "lbl")
        Me.lbl.Name = "lbl"
        '
        'chkRuntimeSelectDB
        '
        resources.ApplyResources(Me.chkRuntimeSelectDB, "chkRuntimeSelectDB")
        Me.chkRuntimeSelectDB.Name = "chkRuntimeSelectDB"
        Me.chkRuntimeSelectDB.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoAccess2007)
        Me.GroupBox1.Controls.Add(Me.rdoOracle)
        Me.GroupBox1.Controls.Add(Me.rdoSQLServer)
        Me.GroupBox1.Controls.Add(Me.rdoAccess)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = false
        '
        'rdoOracle
        '
        resources.ApplyResources(Me.rdoOracle, "rdoOracle")
        Me.rdoOracle.Name = "rdoOracle"
        '
        'rdoSQLServer
        '
        resources.ApplyResources(Me.rdoSQLServer, "rdoSQLServer")
        Me.rdoSQLServer.Name = "rdoSQLServer"
        '
        'rdoAccess
        '
        resources.ApplyResources(Me.rdoAccess, "rdoAccess")
        Me.rdoAccess.Name = "rdoAccess"
        '
        'tabAccess
        '
        Me.tabAccess.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.tabAccess, "tabAccess")
        Me.tabAccess.Name = "tabAccess"
        Me.tabAccess.UseVisualStyleBackColor = true
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtAccessPassword)
        Me.GroupBox2.Controls.Add(Me.txtAccessUserID)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btnSelectAccessFile)
        Me.GroupBox2.Controls.Add(Me.txtAccessFilePath)
        Me.GroupBox2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = false
        '
        'txtAccessPassword
        '
        resources.ApplyResources(Me.txtAccessPassword, "txtAccessPassword")
        Me.txtAccessPassword.Name = "txtAccessPassword"
        Me.txtAccessPassword.UseSystemPasswordChar = true
        '
        'txtAccessUserID
        '
        resources.ApplyResources(Me.txtAccessUserID, "txtAccessUserID")
        Me.txtAccessUserID.Name = "txtAccessUserID"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btnSelectAccessFile
        '
        resources.ApplyResources(Me.btnSelectAccessFile, "btnSelectAccessFile")
        Me.btnSelectAccessFile.Name = "btnSelectAccessFile"
        '
        'txtAccessFilePath
        '
        resources.ApplyResources(Me.txtAccessFilePath, "txtAccessFilePath")
        Me.txtAccessFilePath.Name = "txtAccessFilePath"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tabSQL
        '
        Me.tabSQL.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.tabSQL, "tabSQL")
        Me.tabSQL.Name = "tabSQL"
        Me.tabSQL.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtSQLDBName)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtSQLPassword)
        Me.GroupBox3.Controls.Add(Me.txtSQLUserID)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtSQLServerName)
        Me.GroupBox3.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = false
        '
        'txtSQLDBName
        '
        resources.ApplyResources(Me.txtSQLDBName, "txtSQLDBName")
        Me.txtSQLDBName.Name = "txtSQLDBName"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtSQLPassword
        '
        resources.ApplyResources(Me.txtSQLPassword, "txtSQLPassword")
        Me.txtSQLPassword.Name = "txtSQLPassword"
        Me.txtSQLPassword.UseSystemPasswordChar = true
        '
        'txtSQLUserID
        '
        resources.ApplyResources(Me.txtSQLUserID, "txtSQLUserID")
        Me.txtSQLUserID.Name = "txtSQLUserID"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtSQLServerName
        '
        resources.ApplyResources(Me.txtSQLServerName, "txtSQLServerName")
        Me.txtSQLServerName.Name = "txtSQLServerName"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'tabOracle
        '
        Me.tabOracle.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.tabOracle, "tabOracle")
        Me.tabOracle.Name = "tabOracle"
        Me.tabOracle.UseVisualStyleBackColor = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtOraclePassword)
        Me.GroupBox4.Controls.Add(Me.txtOracleUserID)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtOracleServiceName)
        Me.GroupBox4.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = false
        '
        'txtOraclePassword
        '
        resources.ApplyResources(Me.txtOraclePassword, "txtOraclePassword")
        Me.txtOraclePassword.Name = "txtOraclePassword"
        Me.txtOraclePassword.UseSystemPasswordChar = true
        '
        'txtOracleUserID
        '
        resources.ApplyResources(Me.txtOracleUserID, "txtOracleUserID")
        Me.txtOracleUserID.Name = "txtOracleUserID"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtOracleServiceName
        '
        resources.ApplyResources(Me.txtOracleServiceName, "txtOracleServiceName")
        Me.txtOracleServiceName.Name = "txtOracleServiceName"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'tabTable
        '
        Me.tabTable.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.tabTable, "tabTable")
        Me.tabTable.Name = "tabTable"
        Me.tabTable.UseVisualStyleBackColor = true
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbTableName)
        Me.GroupBox5.Controls.Add(Me.btnGetTables)
        Me.GroupBox5.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = false
        '
        'cmbTableName
        '
        resources.ApplyResources(Me.cmbTableName, "cmbTableName")
        Me.cmbTableName.Name = "cmbTableName"
        '
        'btnGetTables
        '
        resources.ApplyResources(Me.btnGetTables, "btnGetTables")
        Me.btnGetTables.Name = "btnGetTables"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'btnCanel
        '
        resources.ApplyResources(Me.btnCanel, "btnCanel")
        Me.btnCanel.Name = "btnCanel"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'rdoAccess2007
        '
        resources.ApplyResources(Me.rdoAccess2007, "rdoAccess2007")
        Me.rdoAccess2007.Name = "rdoAccess2007"
        Me.rdoAccess2007.TabStop = true
        Me.rdoAccess2007.UseVisualStyleBackColor = true
        '
        'frmConfigDataSource
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPre)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.btnCanel)
        Me.Controls.Add(Me.btnOK)
        Me.HelpButton = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmConfigDataSource"
        Me.Tabs.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.btnSelectInitialFolder.ResumeLayout(false)
        Me.btnSelectInitialFolder.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.tabAccess.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.tabSQL.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.tabOracle.ResumeLayout(false)
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.tabTable.ResumeLayout(false)
        Me.GroupBox5.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
