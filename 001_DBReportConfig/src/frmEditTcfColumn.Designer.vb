Partial Class frmEditTcfColumn
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditTcfColumn))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSelectFormat = New System.Windows.Forms.Button()
        Me.cmbFieldName = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkMax = New System.Windows.Forms.CheckBox()
        Me.chkMin = New System.Windows.Forms.CheckBox()
        Me.chkAvg = New System.Windows.Forms.CheckBox()
        Me.chkSum = New System.Windows.Forms.CheckBox()
        Me.txtFormatStyle = New System.Windows.Forms.TextBox()
        Me.txtFieldWidth = New System.Windows.Forms.TextBox()
        Me.txtFieldTitle2 = New System.Windows.Forms.TextBox()
        Me.txtFieldTitle1 = New System.Windows.Forms.TextBox()
        Me.cmbFieldType = New System.Windows.Forms.ComboBox()
        Me.btnSelectField = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBoxAggregation = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbFieldCalMethod = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNotAvailableData = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkIgnoreNotAvailableData = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreNoData = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbNotAvailableData = New System.Windows.Forms.ComboBox()
        Me.cmbNoData = New System.Windows.Forms.ComboBox()
        Me.cmbNoRecord = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBoxRegression = New System.Windows.Forms.GroupBox()
        Me.chkEnabledRegression = New System.Windows.Forms.CheckBox()
        Me.lblRegressMethod = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkRegressNotAvailableData = New System.Windows.Forms.CheckBox()
        Me.chkRegressNoData = New System.Windows.Forms.CheckBox()
        Me.chkRegressNoRecord = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabControlMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBoxAggregation.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBoxRegression.SuspendLayout()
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
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPage1)
        Me.TabControlMain.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControlMain, "TabControlMain")
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSelectFormat)
        Me.GroupBox1.Controls.Add(Me.cmbFieldName)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.chkMax)
        Me.GroupBox1.Controls.Add(Me.chkMin)
        Me.GroupBox1.Controls.Add(Me.chkAvg)
        Me.GroupBox1.Controls.Add(Me.chkSum)
        Me.GroupBox1.Controls.Add(Me.txtFormatStyle)
        Me.GroupBox1.Controls.Add(Me.txtFieldWidth)
        Me.GroupBox1.Controls.Add(Me.txtFieldTitle2)
        Me.GroupBox1.Controls.Add(Me.txtFieldTitle1)
        Me.GroupBox1.Controls.Add(Me.cmbFieldType)
        Me.GroupBox1.Controls.Add(Me.btnSelectField)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnSelectFormat
        '
        resources.ApplyResources(Me.btnSelectFormat, "btnSelectFormat")
        Me.btnSelectFormat.Name = "btnSelectFormat"
        Me.btnSelectFormat.UseVisualStyleBackColor = True
        '
        'cmbFieldName
        '
        resources.ApplyResources(Me.cmbFieldName, "cmbFieldName")
        Me.cmbFieldName.Name = "cmbFieldName"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'chkMax
        '
        resources.ApplyResources(Me.chkMax, "chkMax")
        Me.chkMax.Name = "chkMax"
        '
        'chkMin
        '
        resources.ApplyResources(Me.chkMin, "chkMin")
        Me.chkMin.Name = "chkMin"
        '
        'chkAvg
        '
        resources.ApplyResources(Me.chkAvg, "chkAvg")
        Me.chkAvg.Name = "chkAvg"
        '
        'chkSum
        '
        resources.ApplyResources(Me.chkSum, "chkSum")
        Me.chkSum.Name = "chkSum"
        '
        'txtFormatStyle
        '
        resources.ApplyResources(Me.txtFormatStyle, "txtFormatStyle")
        Me.txtFormatStyle.Name = "txtFormatStyle"
        '
        'txtFieldWidth
        '
        resources.ApplyResources(Me.txtFieldWidth, "txtFieldWidth")
        Me.txtFieldWidth.Name = "txtFieldWidth"
        '
        'txtFieldTitle2
        '
        resources.ApplyResources(Me.txtFieldTitle2, "txtFieldTitle2")
        Me.txtFieldTitle2.Name = "txtFieldTitle2"
        '
        'txtFieldTitle1
        '
        resources.ApplyResources(Me.txtFieldTitle1, "txtFieldTitle1")
        Me.txtFieldTitle1.Name = "txtFieldTitle1"
        '
        'cmbFieldType
        '
        Me.cmbFieldType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFieldType, "cmbFieldType")
        Me.cmbFieldType.Items.AddRange(New Object() {resources.GetString("cmbFieldType.Items"), resources.GetString("cmbFieldType.Items1"), resources.GetString("cmbFieldType.Items2")})
        Me.cmbFieldType.Name = "cmbFieldType"
        '
        'btnSelectField
        '
        resources.ApplyResources(Me.btnSelectField, "btnSelectField")
        Me.btnSelectField.Name = "btnSelectField"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBoxAggregation)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBoxRegression)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBoxAggregation
        '
        Me.GroupBoxAggregation.Controls.Add(Me.Label19)
        Me.GroupBoxAggregation.Controls.Add(Me.cmbFieldCalMethod)
        Me.GroupBoxAggregation.Controls.Add(Me.Label1)
        Me.GroupBoxAggregation.Controls.Add(Me.Label18)
        Me.GroupBoxAggregation.Controls.Add(Me.txtNotAvailableData)
        Me.GroupBoxAggregation.Controls.Add(Me.Label17)
        Me.GroupBoxAggregation.Controls.Add(Me.chkIgnoreNotAvailableData)
        Me.GroupBoxAggregation.Controls.Add(Me.chkIgnoreNoData)
        resources.ApplyResources(Me.GroupBoxAggregation, "GroupBoxAggregation")
        Me.GroupBoxAggregation.Name = "GroupBoxAggregation"
        Me.GroupBoxAggregation.TabStop = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'cmbFieldCalMethod
        '
        Me.cmbFieldCalMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbFieldCalMethod, "cmbFieldCalMethod")
        Me.cmbFieldCalMethod.Items.AddRange(New Object() {resources.GetString("cmbFieldCalMethod.Items"), resources.GetString("cmbFieldCalMethod.Items1"), resources.GetString("cmbFieldCalMethod.Items2"), resources.GetString("cmbFieldCalMethod.Items3"), resources.GetString("cmbFieldCalMethod.Items4"), resources.GetString("cmbFieldCalMethod.Items5"), resources.GetString("cmbFieldCalMethod.Items6")})
        Me.cmbFieldCalMethod.Name = "cmbFieldCalMethod"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.Label18.Tag = ""
        '
        'txtNotAvailableData
        '
        resources.ApplyResources(Me.txtNotAvailableData, "txtNotAvailableData")
        Me.txtNotAvailableData.Name = "txtNotAvailableData"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'chkIgnoreNotAvailableData
        '
        resources.ApplyResources(Me.chkIgnoreNotAvailableData, "chkIgnoreNotAvailableData")
        Me.chkIgnoreNotAvailableData.Name = "chkIgnoreNotAvailableData"
        Me.chkIgnoreNotAvailableData.UseVisualStyleBackColor = True
        '
        'chkIgnoreNoData
        '
        resources.ApplyResources(Me.chkIgnoreNoData, "chkIgnoreNoData")
        Me.chkIgnoreNoData.Name = "chkIgnoreNoData"
        Me.chkIgnoreNoData.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbNotAvailableData)
        Me.GroupBox3.Controls.Add(Me.cmbNoData)
        Me.GroupBox3.Controls.Add(Me.cmbNoRecord)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'cmbNotAvailableData
        '
        Me.cmbNotAvailableData.FormattingEnabled = True
        Me.cmbNotAvailableData.Items.AddRange(New Object() {resources.GetString("cmbNotAvailableData.Items"), resources.GetString("cmbNotAvailableData.Items1"), resources.GetString("cmbNotAvailableData.Items2"), resources.GetString("cmbNotAvailableData.Items3"), resources.GetString("cmbNotAvailableData.Items4"), resources.GetString("cmbNotAvailableData.Items5"), resources.GetString("cmbNotAvailableData.Items6"), resources.GetString("cmbNotAvailableData.Items7")})
        resources.ApplyResources(Me.cmbNotAvailableData, "cmbNotAvailableData")
        Me.cmbNotAvailableData.Name = "cmbNotAvailableData"
        '
        'cmbNoData
        '
        Me.cmbNoData.FormattingEnabled = True
        Me.cmbNoData.Items.AddRange(New Object() {resources.GetString("cmbNoData.Items"), resources.GetString("cmbNoData.Items1"), resources.GetString("cmbNoData.Items2"), resources.GetString("cmbNoData.Items3"), resources.GetString("cmbNoData.Items4"), resources.GetString("cmbNoData.Items5"), resources.GetString("cmbNoData.Items6"), resources.GetString("cmbNoData.Items7")})
        resources.ApplyResources(Me.cmbNoData, "cmbNoData")
        Me.cmbNoData.Name = "cmbNoData"
        '
        'cmbNoRecord
        '
        Me.cmbNoRecord.FormattingEnabled = True
        Me.cmbNoRecord.Items.AddRange(New Object() {resources.GetString("cmbNoRecord.Items"), resources.GetString("cmbNoRecord.Items1"), resources.GetString("cmbNoRecord.Items2"), resources.GetString("cmbNoRecord.Items3"), resources.GetString("cmbNoRecord.Items4"), resources.GetString("cmbNoRecord.Items5"), resources.GetString("cmbNoRecord.Items6"), resources.GetString("cmbNoRecord.Items7")})
        resources.ApplyResources(Me.cmbNoRecord, "cmbNoRecord")
        Me.cmbNoRecord.Name = "cmbNoRecord"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'GroupBoxRegression
        '
        Me.GroupBoxRegression.Controls.Add(Me.chkEnabledRegression)
        Me.GroupBoxRegression.Controls.Add(Me.lblRegressMethod)
        Me.GroupBoxRegression.Controls.Add(Me.Label20)
        Me.GroupBoxRegression.Controls.Add(Me.Label13)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNotAvailableData)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNoData)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNoRecord)
        Me.GroupBoxRegression.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.GroupBoxRegression, "GroupBoxRegression")
        Me.GroupBoxRegression.Name = "GroupBoxRegression"
        Me.GroupBoxRegression.TabStop = False
        '
        'chkEnabledRegression
        '
        resources.ApplyResources(Me.chkEnabledRegression, "chkEnabledRegression")
        Me.chkEnabledRegression.Name = "chkEnabledRegression"
        Me.chkEnabledRegression.UseVisualStyleBackColor = True
        '
        'lblRegressMethod
        '
        Me.lblRegressMethod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblRegressMethod, "lblRegressMethod")
        Me.lblRegressMethod.Name = "lblRegressMethod"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'chkRegressNotAvailableData
        '
        resources.ApplyResources(Me.chkRegressNotAvailableData, "chkRegressNotAvailableData")
        Me.chkRegressNotAvailableData.Name = "chkRegressNotAvailableData"
        Me.chkRegressNotAvailableData.UseVisualStyleBackColor = True
        '
        'chkRegressNoData
        '
        resources.ApplyResources(Me.chkRegressNoData, "chkRegressNoData")
        Me.chkRegressNoData.Name = "chkRegressNoData"
        Me.chkRegressNoData.UseVisualStyleBackColor = True
        '
        'chkRegressNoRecord
        '
        resources.ApplyResources(Me.chkRegressNoRecord, "chkRegressNoRecord")
        Me.chkRegressNoRecord.Name = "chkRegressNoRecord"
        Me.chkRegressNoRecord.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'frmEditTcfColumn
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditTcfColumn"
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBoxAggregation.ResumeLayout(False)
        Me.GroupBoxAggregation.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBoxRegression.ResumeLayout(False)
        Me.GroupBoxRegression.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkMax As System.Windows.Forms.CheckBox
    Friend WithEvents chkMin As System.Windows.Forms.CheckBox
    Friend WithEvents chkAvg As System.Windows.Forms.CheckBox
    Friend WithEvents chkSum As System.Windows.Forms.CheckBox
    Friend WithEvents txtFormatStyle As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFieldTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbFieldType As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectField As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxRegression As System.Windows.Forms.GroupBox
    Friend WithEvents chkRegressNotAvailableData As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegressNoData As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegressNoRecord As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAggregation As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtNotAvailableData As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkIgnoreNotAvailableData As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreNoData As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFieldCalMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbNotAvailableData As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNoData As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNoRecord As System.Windows.Forms.ComboBox
    Friend WithEvents lblRegressMethod As System.Windows.Forms.Label
    Friend WithEvents chkEnabledRegression As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectFormat As System.Windows.Forms.Button
End Class
