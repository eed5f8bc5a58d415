Partial Class frmConfigAddNewReport
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigAddNewReport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbChartType = New System.Windows.Forms.ComboBox
        Me.lblChartType = New System.Windows.Forms.Label
        Me.lblGroupName = New System.Windows.Forms.Label
        Me.btnRename = New System.Windows.Forms.Button
        Me.cmbReportType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblRptDsc = New System.Windows.Forms.Label
        Me.txtRptDsc = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.lblRptName = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.cmbChartType)
        Me.GroupBox1.Controls.Add(Me.lblChartType)
        Me.GroupBox1.Controls.Add(Me.lblGroupName)
        Me.GroupBox1.Controls.Add(Me.btnRename)
        Me.GroupBox1.Controls.Add(Me.cmbReportType)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblRptDsc)
        Me.GroupBox1.Controls.Add(Me.txtRptDsc)
        Me.GroupBox1.Controls.Add(Me.label4)
        Me.GroupBox1.Controls.Add(Me.txtReportName)
        Me.GroupBox1.Controls.Add(Me.lblRptName)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cmbChartType
        '
        Me.cmbChartType.AccessibleDescription = Nothing
        Me.cmbChartType.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbChartType, "cmbChartType")
        Me.cmbChartType.BackgroundImage = Nothing
        Me.cmbChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChartType.Font = Nothing
        Me.cmbChartType.Items.AddRange(New Object() {resources.GetString("cmbChartType.Items"), resources.GetString("cmbChartType.Items1")})
        Me.cmbChartType.Name = "cmbChartType"
        '
        'lblChartType
        '
        Me.lblChartType.AccessibleDescription = Nothing
        Me.lblChartType.AccessibleName = Nothing
        resources.ApplyResources(Me.lblChartType, "lblChartType")
        Me.lblChartType.Font = Nothing
        Me.lblChartType.Name = "lblChartType"
        '
        'lblGroupName
        '
        Me.lblGroupName.AccessibleDescription = Nothing
        Me.lblGroupName.AccessibleName = Nothing
        resources.ApplyResources(Me.lblGroupName, "lblGroupName")
        Me.lblGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupName.Font = Nothing
        Me.lblGroupName.Name = "lblGroupName"
        '
        'btnRename
        '
        Me.btnRename.AccessibleDescription = Nothing
        Me.btnRename.AccessibleName = Nothing
        resources.ApplyResources(Me.btnRename, "btnRename")
        Me.btnRename.BackgroundImage = Nothing
        Me.btnRename.Font = Nothing
        Me.btnRename.Name = "btnRename"
        '
        'cmbReportType
        '
        Me.cmbReportType.AccessibleDescription = Nothing
        Me.cmbReportType.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbReportType, "cmbReportType")
        Me.cmbReportType.BackgroundImage = Nothing
        Me.cmbReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportType.Font = Nothing
        Me.cmbReportType.Items.AddRange(New Object() {resources.GetString("cmbReportType.Items"), resources.GetString("cmbReportType.Items1")})
        Me.cmbReportType.Name = "cmbReportType"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'lblRptDsc
        '
        Me.lblRptDsc.AccessibleDescription = Nothing
        Me.lblRptDsc.AccessibleName = Nothing
        resources.ApplyResources(Me.lblRptDsc, "lblRptDsc")
        Me.lblRptDsc.Font = Nothing
        Me.lblRptDsc.Name = "lblRptDsc"
        '
        'txtRptDsc
        '
        Me.txtRptDsc.AccessibleDescription = Nothing
        Me.txtRptDsc.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRptDsc, "txtRptDsc")
        Me.txtRptDsc.BackgroundImage = Nothing
        Me.txtRptDsc.Font = Nothing
        Me.txtRptDsc.Name = "txtRptDsc"
        '
        'label4
        '
        Me.label4.AccessibleDescription = Nothing
        Me.label4.AccessibleName = Nothing
        resources.ApplyResources(Me.label4, "label4")
        Me.label4.Font = Nothing
        Me.label4.Name = "label4"
        '
        'txtReportName
        '
        Me.txtReportName.AccessibleDescription = Nothing
        Me.txtReportName.AccessibleName = Nothing
        resources.ApplyResources(Me.txtReportName, "txtReportName")
        Me.txtReportName.BackgroundImage = Nothing
        Me.txtReportName.Font = Nothing
        Me.txtReportName.Name = "txtReportName"
        '
        'lblRptName
        '
        Me.lblRptName.AccessibleDescription = Nothing
        Me.lblRptName.AccessibleName = Nothing
        resources.ApplyResources(Me.lblRptName, "lblRptName")
        Me.lblRptName.Font = Nothing
        Me.lblRptName.Name = "lblRptName"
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
        'frmConfigAddNewReport
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigAddNewReport"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents lblRptName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtRptDsc As System.Windows.Forms.TextBox
    Friend WithEvents lblRptDsc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReportType As System.Windows.Forms.ComboBox
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents cmbChartType As System.Windows.Forms.ComboBox
    Friend WithEvents lblChartType As System.Windows.Forms.Label
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
#End Region
End Class
