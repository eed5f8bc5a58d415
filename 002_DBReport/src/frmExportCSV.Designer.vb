<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmExportCSV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportCSV))
        Me.lblAccount = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelectFile = New System.Windows.Forms.Button
        Me.txtCSVFilePath = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkReportTitle2 = New System.Windows.Forms.CheckBox
        Me.chkDataFieldName = New System.Windows.Forms.CheckBox
        Me.chkReportTitle1 = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.AccessibleDescription = Nothing
        Me.lblAccount.AccessibleName = Nothing
        resources.ApplyResources(Me.lblAccount, "lblAccount")
        Me.lblAccount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAccount.Font = Nothing
        Me.lblAccount.Name = "lblAccount"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.btnSelectFile)
        Me.GroupBox1.Controls.Add(Me.txtCSVFilePath)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkReportTitle2)
        Me.GroupBox1.Controls.Add(Me.chkDataFieldName)
        Me.GroupBox1.Controls.Add(Me.chkReportTitle1)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnSelectFile
        '
        Me.btnSelectFile.AccessibleDescription = Nothing
        Me.btnSelectFile.AccessibleName = Nothing
        resources.ApplyResources(Me.btnSelectFile, "btnSelectFile")
        Me.btnSelectFile.BackgroundImage = Nothing
        Me.btnSelectFile.Font = Nothing
        Me.btnSelectFile.Name = "btnSelectFile"
        '
        'txtCSVFilePath
        '
        Me.txtCSVFilePath.AccessibleDescription = Nothing
        Me.txtCSVFilePath.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCSVFilePath, "txtCSVFilePath")
        Me.txtCSVFilePath.BackgroundImage = Nothing
        Me.txtCSVFilePath.Font = Nothing
        Me.txtCSVFilePath.Name = "txtCSVFilePath"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'chkReportTitle2
        '
        Me.chkReportTitle2.AccessibleDescription = Nothing
        Me.chkReportTitle2.AccessibleName = Nothing
        resources.ApplyResources(Me.chkReportTitle2, "chkReportTitle2")
        Me.chkReportTitle2.BackgroundImage = Nothing
        Me.chkReportTitle2.Font = Nothing
        Me.chkReportTitle2.Name = "chkReportTitle2"
        '
        'chkDataFieldName
        '
        Me.chkDataFieldName.AccessibleDescription = Nothing
        Me.chkDataFieldName.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDataFieldName, "chkDataFieldName")
        Me.chkDataFieldName.BackgroundImage = Nothing
        Me.chkDataFieldName.Checked = True
        Me.chkDataFieldName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDataFieldName.Font = Nothing
        Me.chkDataFieldName.Name = "chkDataFieldName"
        '
        'chkReportTitle1
        '
        Me.chkReportTitle1.AccessibleDescription = Nothing
        Me.chkReportTitle1.AccessibleName = Nothing
        resources.ApplyResources(Me.chkReportTitle1, "chkReportTitle1")
        Me.chkReportTitle1.BackgroundImage = Nothing
        Me.chkReportTitle1.Font = Nothing
        Me.chkReportTitle1.Name = "chkReportTitle1"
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
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'frmExportCSV
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportCSV"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents chkReportTitle2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDataFieldName As System.Windows.Forms.CheckBox
    Friend WithEvents chkReportTitle1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCSVFilePath As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSelectFile As System.Windows.Forms.Button
End Class
