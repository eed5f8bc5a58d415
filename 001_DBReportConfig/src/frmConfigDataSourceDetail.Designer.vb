<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Partial Class frmConfigDataSourceDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigDataSourceDetail))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControlDB = New System.Windows.Forms.TabControl
        Me.TabPageAccess = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnAccessSelectInitFolder = New System.Windows.Forms.Button
        Me.txtAccessInitialFolder = New System.Windows.Forms.TextBox
        Me.lbl = New System.Windows.Forms.Label
        Me.chkAccessRuntimeSelectDB = New System.Windows.Forms.CheckBox
        Me.txtAccessTableName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtAccessPassword = New System.Windows.Forms.TextBox
        Me.txtAccessUserID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSelectAccessFile = New System.Windows.Forms.Button
        Me.txtAccessFilePath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPageSQLServer = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkSQLServerRuntimeSelectDB = New System.Windows.Forms.CheckBox
        Me.txtSQLServerTableName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSQLDBName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSQLPassword = New System.Windows.Forms.TextBox
        Me.txtSQLUserID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSQLServerName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPageOracle = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkOracleRuntimeSelectDB = New System.Windows.Forms.CheckBox
        Me.txtOracleTableName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtOraclePassword = New System.Windows.Forms.TextBox
        Me.txtOracleUserID = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtOracleServiceName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.OpenFileDialogAccess = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialogAccess = New System.Windows.Forms.FolderBrowserDialog
        Me.TabControlDB.SuspendLayout()
        Me.TabPageAccess.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPageSQLServer.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageOracle.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        '
        'TabControlDB
        '
        Me.TabControlDB.Controls.Add(Me.TabPageAccess)
        Me.TabControlDB.Controls.Add(Me.TabPageSQLServer)
        Me.TabControlDB.Controls.Add(Me.TabPageOracle)
        resources.ApplyResources(Me.TabControlDB, "TabControlDB")
        Me.TabControlDB.Name = "TabControlDB"
        Me.TabControlDB.SelectedIndex = 0
        '
        'TabPageAccess
        '
        Me.TabPageAccess.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPageAccess, "TabPageAccess")
        Me.TabPageAccess.Name = "TabPageAccess"
        Me.TabPageAccess.Tag = "Access"
        Me.TabPageAccess.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnAccessSelectInitFolder)
        Me.GroupBox2.Controls.Add(Me.txtAccessInitialFolder)
        Me.GroupBox2.Controls.Add(Me.lbl)
        Me.GroupBox2.Controls.Add(Me.chkAccessRuntimeSelectDB)
        Me.GroupBox2.Controls.Add(Me.txtAccessTableName)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtAccessPassword)
        Me.GroupBox2.Controls.Add(Me.txtAccessUserID)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btnSelectAccessFile)
        Me.GroupBox2.Controls.Add(Me.txtAccessFilePath)
        Me.GroupBox2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnAccessSelectInitFolder
        '
        resources.ApplyResources(Me.btnAccessSelectInitFolder, "btnAccessSelectInitFolder")
        Me.btnAccessSelectInitFolder.Name = "btnAccessSelectInitFolder"
        '
        'txtAccessInitialFolder
        '
        resources.ApplyResources(Me.txtAccessInitialFolder, "txtAccessInitialFolder")
        Me.txtAccessInitialFolder.Name = "txtAccessInitialFolder"
        '
        'lbl
        '
        resources.ApplyResources(Me.lbl, "lbl")
        Me.lbl.Name = "lbl"
        '
        'chkAccessRuntimeSelectDB
        '
        resources.ApplyResources(Me.chkAccessRuntimeSelectDB, "chkAccessRuntimeSelectDB")
        Me.chkAccessRuntimeSelectDB.Name = "chkAccessRuntimeSelectDB"
        Me.chkAccessRuntimeSelectDB.UseVisualStyleBackColor = True
        '
        'txtAccessTableName
        '
        resources.ApplyResources(Me.txtAccessTableName, "txtAccessTableName")
        Me.txtAccessTableName.Name = "txtAccessTableName"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtAccessPassword
        '
        resources.ApplyResources(Me.txtAccessPassword, "txtAccessPassword")
        Me.txtAccessPassword.Name = "txtAccessPassword"
        Me.txtAccessPassword.UseSystemPasswordChar = True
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
        'TabPageSQLServer
        '
        Me.TabPageSQLServer.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.TabPageSQLServer, "TabPageSQLServer")
        Me.TabPageSQLServer.Name = "TabPageSQLServer"
        Me.TabPageSQLServer.Tag = "SQLServer"
        Me.TabPageSQLServer.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSQLServerRuntimeSelectDB)
        Me.GroupBox3.Controls.Add(Me.txtSQLServerTableName)
        Me.GroupBox3.Controls.Add(Me.Label11)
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
        Me.GroupBox3.TabStop = False
        '
        'chkSQLServerRuntimeSelectDB
        '
        resources.ApplyResources(Me.chkSQLServerRuntimeSelectDB, "chkSQLServerRuntimeSelectDB")
        Me.chkSQLServerRuntimeSelectDB.Name = "chkSQLServerRuntimeSelectDB"
        Me.chkSQLServerRuntimeSelectDB.UseVisualStyleBackColor = True
        '
        'txtSQLServerTableName
        '
        resources.ApplyResources(Me.txtSQLServerTableName, "txtSQLServerTableName")
        Me.txtSQLServerTableName.Name = "txtSQLServerTableName"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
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
        'TabPageOracle
        '
        Me.TabPageOracle.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.TabPageOracle, "TabPageOracle")
        Me.TabPageOracle.Name = "TabPageOracle"
        Me.TabPageOracle.Tag = "Oracle"
        Me.TabPageOracle.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkOracleRuntimeSelectDB)
        Me.GroupBox4.Controls.Add(Me.txtOracleTableName)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtOraclePassword)
        Me.GroupBox4.Controls.Add(Me.txtOracleUserID)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtOracleServiceName)
        Me.GroupBox4.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'chkOracleRuntimeSelectDB
        '
        resources.ApplyResources(Me.chkOracleRuntimeSelectDB, "chkOracleRuntimeSelectDB")
        Me.chkOracleRuntimeSelectDB.Name = "chkOracleRuntimeSelectDB"
        Me.chkOracleRuntimeSelectDB.UseVisualStyleBackColor = True
        '
        'txtOracleTableName
        '
        resources.ApplyResources(Me.txtOracleTableName, "txtOracleTableName")
        Me.txtOracleTableName.Name = "txtOracleTableName"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtOraclePassword
        '
        resources.ApplyResources(Me.txtOraclePassword, "txtOraclePassword")
        Me.txtOraclePassword.Name = "txtOraclePassword"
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
        'frmConfigDataSourceDetail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControlDB)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigDataSourceDetail"
        Me.TabControlDB.ResumeLayout(False)
        Me.TabPageAccess.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPageSQLServer.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPageOracle.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControlDB As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAccess As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLServer As System.Windows.Forms.TabPage
    Friend WithEvents TabPageOracle As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAccessPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtAccessUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectAccessFile As System.Windows.Forms.Button
    Friend WithEvents txtAccessFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSQLDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOraclePassword As System.Windows.Forms.TextBox
    Friend WithEvents txtOracleUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtOracleServiceName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAccessTableName As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLServerTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtOracleTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnAccessSelectInitFolder As System.Windows.Forms.Button
    Friend WithEvents txtAccessInitialFolder As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents chkAccessRuntimeSelectDB As System.Windows.Forms.CheckBox
    Friend WithEvents chkSQLServerRuntimeSelectDB As System.Windows.Forms.CheckBox
    Friend WithEvents chkOracleRuntimeSelectDB As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialogAccess As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialogAccess As System.Windows.Forms.FolderBrowserDialog
End Class
