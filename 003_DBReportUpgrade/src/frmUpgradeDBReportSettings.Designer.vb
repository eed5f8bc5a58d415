<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpgradeDBReportSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpgradeDBReportSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelectWks = New System.Windows.Forms.Button
        Me.btnSelectProject = New System.Windows.Forms.Button
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtWksName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSelectCatFilePath = New System.Windows.Forms.Button
        Me.txtCatFilePath = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.btnSelectWks)
        Me.GroupBox1.Controls.Add(Me.btnSelectProject)
        Me.GroupBox1.Controls.Add(Me.txtGroupName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtWksName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtProjectName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnSelectWks
        '
        Me.btnSelectWks.AccessibleDescription = Nothing
        Me.btnSelectWks.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelectWks, "btnSelectWks")
        Me.btnSelectWks.BackgroundImage = Nothing
        Me.btnSelectWks.Font = Nothing
        Me.btnSelectWks.Name = "btnSelectWks"
        '
        'btnSelectProject
        '
        Me.btnSelectProject.AccessibleDescription = Nothing
        Me.btnSelectProject.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelectProject, "btnSelectProject")
        Me.btnSelectProject.BackgroundImage = Nothing
        Me.btnSelectProject.Font = Nothing
        Me.btnSelectProject.Name = "btnSelectProject"
        '
        'txtGroupName
        '
        Me.txtGroupName.AccessibleDescription = Nothing
        Me.txtGroupName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtGroupName, "txtGroupName")
        Me.txtGroupName.BackgroundImage = Nothing
        Me.txtGroupName.Font = Nothing
        Me.txtGroupName.Name = "txtGroupName"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'txtWksName
        '
        Me.txtWksName.AccessibleDescription = Nothing
        Me.txtWksName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtWksName, "txtWksName")
        Me.txtWksName.BackgroundImage = Nothing
        Me.txtWksName.Font = Nothing
        Me.txtWksName.Name = "txtWksName"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'txtProjectName
        '
        Me.txtProjectName.AccessibleDescription = Nothing
        Me.txtProjectName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtProjectName, "txtProjectName")
        Me.txtProjectName.BackgroundImage = Nothing
        Me.txtProjectName.Font = Nothing
        Me.txtProjectName.Name = "txtProjectName"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.Font = Nothing
        Me.btnCancel.Name = "btnCancel"
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.Font = Nothing
        Me.btnOK.Name = "btnOK"
        '
        'OpenFileDialog
        '
        resources.ApplyResources(Me.OpenFileDialog, "OpenFileDialog")
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.btnSelectCatFilePath)
        Me.GroupBox2.Controls.Add(Me.txtCatFilePath)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnSelectCatFilePath
        '
        Me.btnSelectCatFilePath.AccessibleDescription = Nothing
        Me.btnSelectCatFilePath.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelectCatFilePath, "btnSelectCatFilePath")
        Me.btnSelectCatFilePath.BackgroundImage = Nothing
        Me.btnSelectCatFilePath.Font = Nothing
        Me.btnSelectCatFilePath.Name = "btnSelectCatFilePath"
        '
        'txtCatFilePath
        '
        Me.txtCatFilePath.AccessibleDescription = Nothing
        Me.txtCatFilePath.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCatFilePath, "txtCatFilePath")
        Me.txtCatFilePath.BackgroundImage = Nothing
        Me.txtCatFilePath.Font = Nothing
        Me.txtCatFilePath.Name = "txtCatFilePath"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'frmUpgradeDBReportSettings
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpgradeDBReportSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Friend WithEvents txtWksName As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectCatFilePath As System.Windows.Forms.Button
    Friend WithEvents txtCatFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSelectProject As System.Windows.Forms.Button
    Friend WithEvents btnSelectWks As System.Windows.Forms.Button
End Class
