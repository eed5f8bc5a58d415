Partial Class frmConfigGcf
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigGcf))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabPageDataSeries = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnMoveButtom = New System.Windows.Forms.Button
        Me.btnMoveNext = New System.Windows.Forms.Button
        Me.btnMovePre = New System.Windows.Forms.Button
        Me.btnMoveTop = New System.Windows.Forms.Button
        Me.lstDataSeries = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnDeleteField = New System.Windows.Forms.Button
        Me.btnEditField = New System.Windows.Forms.Button
        Me.btnAddNewField = New System.Windows.Forms.Button
        Me.tabPageY = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtAxisYTickLineWidth = New System.Windows.Forms.TextBox
        Me.btnSelectAxisYFormat = New System.Windows.Forms.Button
        Me.lblAxisYMajorTickLabelFontColor = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAxisYTickLabelFormat = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAxisYTickLineColor = New System.Windows.Forms.Label
        Me.btnAxisYSetTickLineColor = New System.Windows.Forms.Button
        Me.btnAxisYSetMajorTickLabel = New System.Windows.Forms.Button
        Me.chkAxisYMajorTickLabel = New System.Windows.Forms.CheckBox
        Me.lblAxisYMajorTickLabelAttr = New System.Windows.Forms.Label
        Me.chkIsAxisYLine = New System.Windows.Forms.CheckBox
        Me.btnAxisYCalcTick = New System.Windows.Forms.Button
        Me.rdoAxisYUserDefine = New System.Windows.Forms.RadioButton
        Me.rdoAxisYAutoScale = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lblAxisYTitleFontColor = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAxisYLineWidth = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblAxisYLineColor = New System.Windows.Forms.Label
        Me.lblAxisYTitleAttr = New System.Windows.Forms.Label
        Me.btnAxisYSetLineColor = New System.Windows.Forms.Button
        Me.txtAxisYTitle = New System.Windows.Forms.TextBox
        Me.btnAxisYSetTitleAttr = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.tabPageX = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDataLabel = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblDataLabelAttrFontColor = New System.Windows.Forms.Label
        Me.lblDataLabelAttr = New System.Windows.Forms.Label
        Me.btnSetDataLabelAttr = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkDataLabel = New System.Windows.Forms.CheckBox
        Me.lblAxisXMajorTickLabelFontColor = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAxisXTickLineWidth = New System.Windows.Forms.TextBox
        Me.lblAxisXTickLineColor = New System.Windows.Forms.Label
        Me.btnAxisXSetTickLineColor = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnAxisXSetMajorTickLabel = New System.Windows.Forms.Button
        Me.chkAxisXMajorTickLabel = New System.Windows.Forms.CheckBox
        Me.lblAxisXMajorTickLabelAttr = New System.Windows.Forms.Label
        Me.chkIsAxisXLine = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblAxisXTitleFontColor = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtAxisXLineWidth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblAxisXLineColor = New System.Windows.Forms.Label
        Me.lblAxisXTitleAttr = New System.Windows.Forms.Label
        Me.btnAxisXSetLineColor = New System.Windows.Forms.Button
        Me.txtAxisXTitle = New System.Windows.Forms.TextBox
        Me.btnAxisXSetTitleAttr = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.tabPageLegend = New System.Windows.Forms.TabPage
        Me.chkIsLegend = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblLegendFontColor = New System.Windows.Forms.Label
        Me.lblLegendTitleFontColor = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblLegendBorderColor = New System.Windows.Forms.Label
        Me.txtLegendBorderWidth = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.btnLegendSetBorderColor = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtIconWidth = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblLegendFontAttr = New System.Windows.Forms.Label
        Me.btnLegendSetFont = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblLegendTitleAttr = New System.Windows.Forms.Label
        Me.txtLegendText = New System.Windows.Forms.TextBox
        Me.btnLegendSetTitleAttr = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkIsLegendBorder = New System.Windows.Forms.CheckBox
        Me.tabPageOption = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbDataTimeIntervalForContionousData = New System.Windows.Forms.ComboBox
        Me.chkDataContinuityDefinition = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.tabPageAggregate = New System.Windows.Forms.TabPage
        Me.groupInterval = New System.Windows.Forms.GroupBox
        Me.btnSetInterval = New System.Windows.Forms.Button
        Me.cmbIntervalValue = New System.Windows.Forms.ComboBox
        Me.cmbIntervalUnit = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.chkEnableAggregation = New System.Windows.Forms.CheckBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.TabControl1.SuspendLayout()
        Me.tabPageDataSeries.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabPageY.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabPageX.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabPageLegend.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tabPageOption.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tabPageAggregate.SuspendLayout()
        Me.groupInterval.SuspendLayout()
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
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.tabPageDataSeries)
        Me.TabControl1.Controls.Add(Me.tabPageY)
        Me.TabControl1.Controls.Add(Me.tabPageX)
        Me.TabControl1.Controls.Add(Me.tabPageLegend)
        Me.TabControl1.Controls.Add(Me.tabPageOption)
        Me.TabControl1.Controls.Add(Me.tabPageAggregate)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'tabPageDataSeries
        '
        resources.ApplyResources(Me.tabPageDataSeries, "tabPageDataSeries")
        Me.tabPageDataSeries.Controls.Add(Me.GroupBox1)
        Me.tabPageDataSeries.Name = "tabPageDataSeries"
        Me.tabPageDataSeries.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.btnMoveButtom)
        Me.GroupBox1.Controls.Add(Me.btnMoveNext)
        Me.GroupBox1.Controls.Add(Me.btnMovePre)
        Me.GroupBox1.Controls.Add(Me.btnMoveTop)
        Me.GroupBox1.Controls.Add(Me.lstDataSeries)
        Me.GroupBox1.Controls.Add(Me.btnDeleteField)
        Me.GroupBox1.Controls.Add(Me.btnEditField)
        Me.GroupBox1.Controls.Add(Me.btnAddNewField)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnMoveButtom
        '
        resources.ApplyResources(Me.btnMoveButtom, "btnMoveButtom")
        Me.btnMoveButtom.Name = "btnMoveButtom"
        Me.btnMoveButtom.UseVisualStyleBackColor = True
        '
        'btnMoveNext
        '
        resources.ApplyResources(Me.btnMoveNext, "btnMoveNext")
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.UseVisualStyleBackColor = True
        '
        'btnMovePre
        '
        resources.ApplyResources(Me.btnMovePre, "btnMovePre")
        Me.btnMovePre.Name = "btnMovePre"
        Me.btnMovePre.UseVisualStyleBackColor = True
        '
        'btnMoveTop
        '
        resources.ApplyResources(Me.btnMoveTop, "btnMoveTop")
        Me.btnMoveTop.Name = "btnMoveTop"
        Me.btnMoveTop.UseVisualStyleBackColor = True
        '
        'lstDataSeries
        '
        resources.ApplyResources(Me.lstDataSeries, "lstDataSeries")
        Me.lstDataSeries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lstDataSeries.FullRowSelect = True
        Me.lstDataSeries.MultiSelect = False
        Me.lstDataSeries.Name = "lstDataSeries"
        Me.lstDataSeries.UseCompatibleStateImageBehavior = False
        Me.lstDataSeries.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'ColumnHeader5
        '
        resources.ApplyResources(Me.ColumnHeader5, "ColumnHeader5")
        '
        'ColumnHeader6
        '
        resources.ApplyResources(Me.ColumnHeader6, "ColumnHeader6")
        '
        'ColumnHeader7
        '
        resources.ApplyResources(Me.ColumnHeader7, "ColumnHeader7")
        '
        'ColumnHeader8
        '
        resources.ApplyResources(Me.ColumnHeader8, "ColumnHeader8")
        '
        'ColumnHeader9
        '
        resources.ApplyResources(Me.ColumnHeader9, "ColumnHeader9")
        '
        'ColumnHeader10
        '
        resources.ApplyResources(Me.ColumnHeader10, "ColumnHeader10")
        '
        'ColumnHeader11
        '
        resources.ApplyResources(Me.ColumnHeader11, "ColumnHeader11")
        '
        'ColumnHeader12
        '
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'ColumnHeader14
        '
        resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
        '
        'ColumnHeader16
        '
        resources.ApplyResources(Me.ColumnHeader16, "ColumnHeader16")
        '
        'ColumnHeader17
        '
        resources.ApplyResources(Me.ColumnHeader17, "ColumnHeader17")
        '
        'ColumnHeader18
        '
        resources.ApplyResources(Me.ColumnHeader18, "ColumnHeader18")
        '
        'ColumnHeader19
        '
        resources.ApplyResources(Me.ColumnHeader19, "ColumnHeader19")
        '
        'ColumnHeader20
        '
        resources.ApplyResources(Me.ColumnHeader20, "ColumnHeader20")
        '
        'btnDeleteField
        '
        resources.ApplyResources(Me.btnDeleteField, "btnDeleteField")
        Me.btnDeleteField.Name = "btnDeleteField"
        '
        'btnEditField
        '
        resources.ApplyResources(Me.btnEditField, "btnEditField")
        Me.btnEditField.Name = "btnEditField"
        '
        'btnAddNewField
        '
        resources.ApplyResources(Me.btnAddNewField, "btnAddNewField")
        Me.btnAddNewField.Name = "btnAddNewField"
        '
        'tabPageY
        '
        resources.ApplyResources(Me.tabPageY, "tabPageY")
        Me.tabPageY.Controls.Add(Me.GroupBox4)
        Me.tabPageY.Controls.Add(Me.GroupBox5)
        Me.tabPageY.Name = "tabPageY"
        Me.tabPageY.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.txtAxisYTickLineWidth)
        Me.GroupBox4.Controls.Add(Me.btnSelectAxisYFormat)
        Me.GroupBox4.Controls.Add(Me.lblAxisYMajorTickLabelFontColor)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtAxisYTickLabelFormat)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.lblAxisYTickLineColor)
        Me.GroupBox4.Controls.Add(Me.btnAxisYSetTickLineColor)
        Me.GroupBox4.Controls.Add(Me.btnAxisYSetMajorTickLabel)
        Me.GroupBox4.Controls.Add(Me.chkAxisYMajorTickLabel)
        Me.GroupBox4.Controls.Add(Me.lblAxisYMajorTickLabelAttr)
        Me.GroupBox4.Controls.Add(Me.chkIsAxisYLine)
        Me.GroupBox4.Controls.Add(Me.btnAxisYCalcTick)
        Me.GroupBox4.Controls.Add(Me.rdoAxisYUserDefine)
        Me.GroupBox4.Controls.Add(Me.rdoAxisYAutoScale)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'txtAxisYTickLineWidth
        '
        resources.ApplyResources(Me.txtAxisYTickLineWidth, "txtAxisYTickLineWidth")
        Me.txtAxisYTickLineWidth.Name = "txtAxisYTickLineWidth"
        '
        'btnSelectAxisYFormat
        '
        resources.ApplyResources(Me.btnSelectAxisYFormat, "btnSelectAxisYFormat")
        Me.btnSelectAxisYFormat.Name = "btnSelectAxisYFormat"
        Me.btnSelectAxisYFormat.UseVisualStyleBackColor = True
        '
        'lblAxisYMajorTickLabelFontColor
        '
        resources.ApplyResources(Me.lblAxisYMajorTickLabelFontColor, "lblAxisYMajorTickLabelFontColor")
        Me.lblAxisYMajorTickLabelFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisYMajorTickLabelFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYMajorTickLabelFontColor.Name = "lblAxisYMajorTickLabelFontColor"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtAxisYTickLabelFormat
        '
        resources.ApplyResources(Me.txtAxisYTickLabelFormat, "txtAxisYTickLabelFormat")
        Me.txtAxisYTickLabelFormat.Name = "txtAxisYTickLabelFormat"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblAxisYTickLineColor
        '
        resources.ApplyResources(Me.lblAxisYTickLineColor, "lblAxisYTickLineColor")
        Me.lblAxisYTickLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisYTickLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYTickLineColor.Name = "lblAxisYTickLineColor"
        '
        'btnAxisYSetTickLineColor
        '
        resources.ApplyResources(Me.btnAxisYSetTickLineColor, "btnAxisYSetTickLineColor")
        Me.btnAxisYSetTickLineColor.Name = "btnAxisYSetTickLineColor"
        '
        'btnAxisYSetMajorTickLabel
        '
        resources.ApplyResources(Me.btnAxisYSetMajorTickLabel, "btnAxisYSetMajorTickLabel")
        Me.btnAxisYSetMajorTickLabel.Name = "btnAxisYSetMajorTickLabel"
        '
        'chkAxisYMajorTickLabel
        '
        resources.ApplyResources(Me.chkAxisYMajorTickLabel, "chkAxisYMajorTickLabel")
        Me.chkAxisYMajorTickLabel.Name = "chkAxisYMajorTickLabel"
        '
        'lblAxisYMajorTickLabelAttr
        '
        resources.ApplyResources(Me.lblAxisYMajorTickLabelAttr, "lblAxisYMajorTickLabelAttr")
        Me.lblAxisYMajorTickLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYMajorTickLabelAttr.Name = "lblAxisYMajorTickLabelAttr"
        '
        'chkIsAxisYLine
        '
        resources.ApplyResources(Me.chkIsAxisYLine, "chkIsAxisYLine")
        Me.chkIsAxisYLine.Name = "chkIsAxisYLine"
        '
        'btnAxisYCalcTick
        '
        resources.ApplyResources(Me.btnAxisYCalcTick, "btnAxisYCalcTick")
        Me.btnAxisYCalcTick.Name = "btnAxisYCalcTick"
        '
        'rdoAxisYUserDefine
        '
        resources.ApplyResources(Me.rdoAxisYUserDefine, "rdoAxisYUserDefine")
        Me.rdoAxisYUserDefine.Name = "rdoAxisYUserDefine"
        '
        'rdoAxisYAutoScale
        '
        resources.ApplyResources(Me.rdoAxisYAutoScale, "rdoAxisYAutoScale")
        Me.rdoAxisYAutoScale.Name = "rdoAxisYAutoScale"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.lblAxisYTitleFontColor)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtAxisYLineWidth)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.lblAxisYLineColor)
        Me.GroupBox5.Controls.Add(Me.lblAxisYTitleAttr)
        Me.GroupBox5.Controls.Add(Me.btnAxisYSetLineColor)
        Me.GroupBox5.Controls.Add(Me.txtAxisYTitle)
        Me.GroupBox5.Controls.Add(Me.btnAxisYSetTitleAttr)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'lblAxisYTitleFontColor
        '
        resources.ApplyResources(Me.lblAxisYTitleFontColor, "lblAxisYTitleFontColor")
        Me.lblAxisYTitleFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisYTitleFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYTitleFontColor.Name = "lblAxisYTitleFontColor"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtAxisYLineWidth
        '
        resources.ApplyResources(Me.txtAxisYLineWidth, "txtAxisYLineWidth")
        Me.txtAxisYLineWidth.Name = "txtAxisYLineWidth"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'lblAxisYLineColor
        '
        resources.ApplyResources(Me.lblAxisYLineColor, "lblAxisYLineColor")
        Me.lblAxisYLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisYLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYLineColor.Name = "lblAxisYLineColor"
        '
        'lblAxisYTitleAttr
        '
        resources.ApplyResources(Me.lblAxisYTitleAttr, "lblAxisYTitleAttr")
        Me.lblAxisYTitleAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYTitleAttr.Name = "lblAxisYTitleAttr"
        '
        'btnAxisYSetLineColor
        '
        resources.ApplyResources(Me.btnAxisYSetLineColor, "btnAxisYSetLineColor")
        Me.btnAxisYSetLineColor.Name = "btnAxisYSetLineColor"
        '
        'txtAxisYTitle
        '
        resources.ApplyResources(Me.txtAxisYTitle, "txtAxisYTitle")
        Me.txtAxisYTitle.Name = "txtAxisYTitle"
        '
        'btnAxisYSetTitleAttr
        '
        resources.ApplyResources(Me.btnAxisYSetTitleAttr, "btnAxisYSetTitleAttr")
        Me.btnAxisYSetTitleAttr.Name = "btnAxisYSetTitleAttr"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'tabPageX
        '
        resources.ApplyResources(Me.tabPageX, "tabPageX")
        Me.tabPageX.Controls.Add(Me.GroupBox2)
        Me.tabPageX.Controls.Add(Me.GroupBox3)
        Me.tabPageX.Name = "tabPageX"
        Me.tabPageX.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.txtDataLabel)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.lblDataLabelAttrFontColor)
        Me.GroupBox2.Controls.Add(Me.lblDataLabelAttr)
        Me.GroupBox2.Controls.Add(Me.btnSetDataLabelAttr)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.chkDataLabel)
        Me.GroupBox2.Controls.Add(Me.lblAxisXMajorTickLabelFontColor)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtAxisXTickLineWidth)
        Me.GroupBox2.Controls.Add(Me.lblAxisXTickLineColor)
        Me.GroupBox2.Controls.Add(Me.btnAxisXSetTickLineColor)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnAxisXSetMajorTickLabel)
        Me.GroupBox2.Controls.Add(Me.chkAxisXMajorTickLabel)
        Me.GroupBox2.Controls.Add(Me.lblAxisXMajorTickLabelAttr)
        Me.GroupBox2.Controls.Add(Me.chkIsAxisXLine)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'txtDataLabel
        '
        resources.ApplyResources(Me.txtDataLabel, "txtDataLabel")
        Me.txtDataLabel.Name = "txtDataLabel"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'lblDataLabelAttrFontColor
        '
        resources.ApplyResources(Me.lblDataLabelAttrFontColor, "lblDataLabelAttrFontColor")
        Me.lblDataLabelAttrFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataLabelAttrFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataLabelAttrFontColor.Name = "lblDataLabelAttrFontColor"
        '
        'lblDataLabelAttr
        '
        resources.ApplyResources(Me.lblDataLabelAttr, "lblDataLabelAttr")
        Me.lblDataLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataLabelAttr.Name = "lblDataLabelAttr"
        '
        'btnSetDataLabelAttr
        '
        resources.ApplyResources(Me.btnSetDataLabelAttr, "btnSetDataLabelAttr")
        Me.btnSetDataLabelAttr.Name = "btnSetDataLabelAttr"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'chkDataLabel
        '
        resources.ApplyResources(Me.chkDataLabel, "chkDataLabel")
        Me.chkDataLabel.Name = "chkDataLabel"
        '
        'lblAxisXMajorTickLabelFontColor
        '
        resources.ApplyResources(Me.lblAxisXMajorTickLabelFontColor, "lblAxisXMajorTickLabelFontColor")
        Me.lblAxisXMajorTickLabelFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisXMajorTickLabelFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXMajorTickLabelFontColor.Name = "lblAxisXMajorTickLabelFontColor"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtAxisXTickLineWidth
        '
        resources.ApplyResources(Me.txtAxisXTickLineWidth, "txtAxisXTickLineWidth")
        Me.txtAxisXTickLineWidth.Name = "txtAxisXTickLineWidth"
        '
        'lblAxisXTickLineColor
        '
        resources.ApplyResources(Me.lblAxisXTickLineColor, "lblAxisXTickLineColor")
        Me.lblAxisXTickLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisXTickLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXTickLineColor.Name = "lblAxisXTickLineColor"
        '
        'btnAxisXSetTickLineColor
        '
        resources.ApplyResources(Me.btnAxisXSetTickLineColor, "btnAxisXSetTickLineColor")
        Me.btnAxisXSetTickLineColor.Name = "btnAxisXSetTickLineColor"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnAxisXSetMajorTickLabel
        '
        resources.ApplyResources(Me.btnAxisXSetMajorTickLabel, "btnAxisXSetMajorTickLabel")
        Me.btnAxisXSetMajorTickLabel.Name = "btnAxisXSetMajorTickLabel"
        '
        'chkAxisXMajorTickLabel
        '
        resources.ApplyResources(Me.chkAxisXMajorTickLabel, "chkAxisXMajorTickLabel")
        Me.chkAxisXMajorTickLabel.Name = "chkAxisXMajorTickLabel"
        '
        'lblAxisXMajorTickLabelAttr
        '
        resources.ApplyResources(Me.lblAxisXMajorTickLabelAttr, "lblAxisXMajorTickLabelAttr")
        Me.lblAxisXMajorTickLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXMajorTickLabelAttr.Name = "lblAxisXMajorTickLabelAttr"
        '
        'chkIsAxisXLine
        '
        resources.ApplyResources(Me.chkIsAxisXLine, "chkIsAxisXLine")
        Me.chkIsAxisXLine.Name = "chkIsAxisXLine"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.lblAxisXTitleFontColor)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtAxisXLineWidth)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lblAxisXLineColor)
        Me.GroupBox3.Controls.Add(Me.lblAxisXTitleAttr)
        Me.GroupBox3.Controls.Add(Me.btnAxisXSetLineColor)
        Me.GroupBox3.Controls.Add(Me.txtAxisXTitle)
        Me.GroupBox3.Controls.Add(Me.btnAxisXSetTitleAttr)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblAxisXTitleFontColor
        '
        resources.ApplyResources(Me.lblAxisXTitleFontColor, "lblAxisXTitleFontColor")
        Me.lblAxisXTitleFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisXTitleFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXTitleFontColor.Name = "lblAxisXTitleFontColor"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txtAxisXLineWidth
        '
        resources.ApplyResources(Me.txtAxisXLineWidth, "txtAxisXLineWidth")
        Me.txtAxisXLineWidth.Name = "txtAxisXLineWidth"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblAxisXLineColor
        '
        resources.ApplyResources(Me.lblAxisXLineColor, "lblAxisXLineColor")
        Me.lblAxisXLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAxisXLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXLineColor.Name = "lblAxisXLineColor"
        '
        'lblAxisXTitleAttr
        '
        resources.ApplyResources(Me.lblAxisXTitleAttr, "lblAxisXTitleAttr")
        Me.lblAxisXTitleAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXTitleAttr.Name = "lblAxisXTitleAttr"
        '
        'btnAxisXSetLineColor
        '
        resources.ApplyResources(Me.btnAxisXSetLineColor, "btnAxisXSetLineColor")
        Me.btnAxisXSetLineColor.Name = "btnAxisXSetLineColor"
        '
        'txtAxisXTitle
        '
        resources.ApplyResources(Me.txtAxisXTitle, "txtAxisXTitle")
        Me.txtAxisXTitle.Name = "txtAxisXTitle"
        '
        'btnAxisXSetTitleAttr
        '
        resources.ApplyResources(Me.btnAxisXSetTitleAttr, "btnAxisXSetTitleAttr")
        Me.btnAxisXSetTitleAttr.Name = "btnAxisXSetTitleAttr"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'tabPageLegend
        '
        resources.ApplyResources(Me.tabPageLegend, "tabPageLegend")
        Me.tabPageLegend.Controls.Add(Me.chkIsLegend)
        Me.tabPageLegend.Controls.Add(Me.GroupBox6)
        Me.tabPageLegend.Name = "tabPageLegend"
        Me.tabPageLegend.UseVisualStyleBackColor = True
        '
        'chkIsLegend
        '
        resources.ApplyResources(Me.chkIsLegend, "chkIsLegend")
        Me.chkIsLegend.Name = "chkIsLegend"
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.lblLegendFontColor)
        Me.GroupBox6.Controls.Add(Me.lblLegendTitleFontColor)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.lblLegendBorderColor)
        Me.GroupBox6.Controls.Add(Me.txtLegendBorderWidth)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.btnLegendSetBorderColor)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.txtIconWidth)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.lblLegendFontAttr)
        Me.GroupBox6.Controls.Add(Me.btnLegendSetFont)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.lblLegendTitleAttr)
        Me.GroupBox6.Controls.Add(Me.txtLegendText)
        Me.GroupBox6.Controls.Add(Me.btnLegendSetTitleAttr)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.chkIsLegendBorder)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'lblLegendFontColor
        '
        resources.ApplyResources(Me.lblLegendFontColor, "lblLegendFontColor")
        Me.lblLegendFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegendFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendFontColor.Name = "lblLegendFontColor"
        '
        'lblLegendTitleFontColor
        '
        resources.ApplyResources(Me.lblLegendTitleFontColor, "lblLegendTitleFontColor")
        Me.lblLegendTitleFontColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegendTitleFontColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendTitleFontColor.Name = "lblLegendTitleFontColor"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'lblLegendBorderColor
        '
        resources.ApplyResources(Me.lblLegendBorderColor, "lblLegendBorderColor")
        Me.lblLegendBorderColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegendBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendBorderColor.Name = "lblLegendBorderColor"
        '
        'txtLegendBorderWidth
        '
        resources.ApplyResources(Me.txtLegendBorderWidth, "txtLegendBorderWidth")
        Me.txtLegendBorderWidth.Name = "txtLegendBorderWidth"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'btnLegendSetBorderColor
        '
        resources.ApplyResources(Me.btnLegendSetBorderColor, "btnLegendSetBorderColor")
        Me.btnLegendSetBorderColor.Name = "btnLegendSetBorderColor"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'txtIconWidth
        '
        resources.ApplyResources(Me.txtIconWidth, "txtIconWidth")
        Me.txtIconWidth.Name = "txtIconWidth"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'lblLegendFontAttr
        '
        resources.ApplyResources(Me.lblLegendFontAttr, "lblLegendFontAttr")
        Me.lblLegendFontAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendFontAttr.Name = "lblLegendFontAttr"
        '
        'btnLegendSetFont
        '
        resources.ApplyResources(Me.btnLegendSetFont, "btnLegendSetFont")
        Me.btnLegendSetFont.Name = "btnLegendSetFont"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'lblLegendTitleAttr
        '
        resources.ApplyResources(Me.lblLegendTitleAttr, "lblLegendTitleAttr")
        Me.lblLegendTitleAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLegendTitleAttr.Name = "lblLegendTitleAttr"
        '
        'txtLegendText
        '
        resources.ApplyResources(Me.txtLegendText, "txtLegendText")
        Me.txtLegendText.Name = "txtLegendText"
        '
        'btnLegendSetTitleAttr
        '
        resources.ApplyResources(Me.btnLegendSetTitleAttr, "btnLegendSetTitleAttr")
        Me.btnLegendSetTitleAttr.Name = "btnLegendSetTitleAttr"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'chkIsLegendBorder
        '
        resources.ApplyResources(Me.chkIsLegendBorder, "chkIsLegendBorder")
        Me.chkIsLegendBorder.Name = "chkIsLegendBorder"
        '
        'tabPageOption
        '
        resources.ApplyResources(Me.tabPageOption, "tabPageOption")
        Me.tabPageOption.Controls.Add(Me.GroupBox7)
        Me.tabPageOption.Name = "tabPageOption"
        Me.tabPageOption.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.cmbDataTimeIntervalForContionousData)
        Me.GroupBox7.Controls.Add(Me.chkDataContinuityDefinition)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'cmbDataTimeIntervalForContionousData
        '
        resources.ApplyResources(Me.cmbDataTimeIntervalForContionousData, "cmbDataTimeIntervalForContionousData")
        Me.cmbDataTimeIntervalForContionousData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataTimeIntervalForContionousData.Items.AddRange(New Object() {resources.GetString("cmbDataTimeIntervalForContionousData.Items"), resources.GetString("cmbDataTimeIntervalForContionousData.Items1"), resources.GetString("cmbDataTimeIntervalForContionousData.Items2"), resources.GetString("cmbDataTimeIntervalForContionousData.Items3"), resources.GetString("cmbDataTimeIntervalForContionousData.Items4"), resources.GetString("cmbDataTimeIntervalForContionousData.Items5")})
        Me.cmbDataTimeIntervalForContionousData.Name = "cmbDataTimeIntervalForContionousData"
        '
        'chkDataContinuityDefinition
        '
        resources.ApplyResources(Me.chkDataContinuityDefinition, "chkDataContinuityDefinition")
        Me.chkDataContinuityDefinition.Name = "chkDataContinuityDefinition"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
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
        'tabPageAggregate
        '
        resources.ApplyResources(Me.tabPageAggregate, "tabPageAggregate")
        Me.tabPageAggregate.Controls.Add(Me.groupInterval)
        Me.tabPageAggregate.Controls.Add(Me.chkEnableAggregation)
        Me.tabPageAggregate.Name = "tabPageAggregate"
        Me.tabPageAggregate.UseVisualStyleBackColor = True
        '
        'groupInterval
        '
        resources.ApplyResources(Me.groupInterval, "groupInterval")
        Me.groupInterval.Controls.Add(Me.btnSetInterval)
        Me.groupInterval.Controls.Add(Me.cmbIntervalValue)
        Me.groupInterval.Controls.Add(Me.cmbIntervalUnit)
        Me.groupInterval.Controls.Add(Me.Label25)
        Me.groupInterval.Controls.Add(Me.Label26)
        Me.groupInterval.Name = "groupInterval"
        Me.groupInterval.TabStop = False
        '
        'btnSetInterval
        '
        resources.ApplyResources(Me.btnSetInterval, "btnSetInterval")
        Me.btnSetInterval.Name = "btnSetInterval"
        Me.btnSetInterval.UseVisualStyleBackColor = True
        '
        'cmbIntervalValue
        '
        resources.ApplyResources(Me.cmbIntervalValue, "cmbIntervalValue")
        Me.cmbIntervalValue.FormattingEnabled = True
        Me.cmbIntervalValue.Items.AddRange(New Object() {resources.GetString("cmbIntervalValue.Items"), resources.GetString("cmbIntervalValue.Items1"), resources.GetString("cmbIntervalValue.Items2"), resources.GetString("cmbIntervalValue.Items3"), resources.GetString("cmbIntervalValue.Items4"), resources.GetString("cmbIntervalValue.Items5"), resources.GetString("cmbIntervalValue.Items6"), resources.GetString("cmbIntervalValue.Items7"), resources.GetString("cmbIntervalValue.Items8"), resources.GetString("cmbIntervalValue.Items9"), resources.GetString("cmbIntervalValue.Items10")})
        Me.cmbIntervalValue.Name = "cmbIntervalValue"
        '
        'cmbIntervalUnit
        '
        resources.ApplyResources(Me.cmbIntervalUnit, "cmbIntervalUnit")
        Me.cmbIntervalUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervalUnit.FormattingEnabled = True
        Me.cmbIntervalUnit.Items.AddRange(New Object() {resources.GetString("cmbIntervalUnit.Items"), resources.GetString("cmbIntervalUnit.Items1"), resources.GetString("cmbIntervalUnit.Items2"), resources.GetString("cmbIntervalUnit.Items3"), resources.GetString("cmbIntervalUnit.Items4"), resources.GetString("cmbIntervalUnit.Items5")})
        Me.cmbIntervalUnit.Name = "cmbIntervalUnit"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'chkEnableAggregation
        '
        resources.ApplyResources(Me.chkEnableAggregation, "chkEnableAggregation")
        Me.chkEnableAggregation.Name = "chkEnableAggregation"
        Me.chkEnableAggregation.UseVisualStyleBackColor = True
        '
        'frmConfigGcf
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigGcf"
        Me.TabControl1.ResumeLayout(False)
        Me.tabPageDataSeries.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabPageY.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tabPageX.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabPageLegend.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tabPageOption.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.tabPageAggregate.ResumeLayout(False)
        Me.tabPageAggregate.PerformLayout()
        Me.groupInterval.ResumeLayout(False)
        Me.groupInterval.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
