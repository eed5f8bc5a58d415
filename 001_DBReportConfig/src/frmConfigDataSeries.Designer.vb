Partial Class frmConfigDataSeries
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFieldName = New System.Windows.Forms.ComboBox()
        Me.btnSelectField = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLegendText = New System.Windows.Forms.TextBox()
        Me.GroupBoxLine = New System.Windows.Forms.GroupBox()
        Me.chkIsLine = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLineWidth = New System.Windows.Forms.TextBox()
        Me.lblLineBolor = New System.Windows.Forms.Label()
        Me.btnLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxSymbol = New System.Windows.Forms.GroupBox()
        Me.rdoSymbol0 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol1 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol2 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol3 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol4 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol5 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol6 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol7 = New System.Windows.Forms.RadioButton()
        Me.rdoSymbol8 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSymbolSize = New System.Windows.Forms.TextBox()
        Me.chkFillColor = New System.Windows.Forms.CheckBox()
        Me.lblFillColor = New System.Windows.Forms.Label()
        Me.btnFillColor = New System.Windows.Forms.Button()
        Me.chkBorder = New System.Windows.Forms.CheckBox()
        Me.lblSymbolBoderColor = New System.Windows.Forms.Label()
        Me.btnBorderColor = New System.Windows.Forms.Button()
        Me.GroupBoxDataLabel = New System.Windows.Forms.GroupBox()
        Me.chkDataLabel = New System.Windows.Forms.CheckBox()
        Me.lblDataLabelAttr = New System.Windows.Forms.Label()
        Me.lblDataLabelColor = New System.Windows.Forms.Label()
        Me.btnDataLabelAttr = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDataLabelFormat = New System.Windows.Forms.Label()
        Me.btnDataLabelFormat = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBoxAggregation = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbFieldCalMethod = New System.Windows.Forms.ComboBox()
        Me.chkIgnoreNoData = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreNotAvailableData = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNotAvailableData = New System.Windows.Forms.TextBox()
        Me.GroupBoxRegression = New System.Windows.Forms.GroupBox()
        Me.chkEnabledRegression = New System.Windows.Forms.CheckBox()
        Me.chkRegressNoRecord = New System.Windows.Forms.CheckBox()
        Me.chkRegressNoData = New System.Windows.Forms.CheckBox()
        Me.chkRegressNotAvailableData = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TabControlMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBoxLine.SuspendLayout()
        Me.GroupBoxSymbol.SuspendLayout()
        Me.GroupBoxDataLabel.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBoxAggregation.SuspendLayout()
        Me.GroupBoxRegression.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPage1)
        Me.TabControlMain.Controls.Add(Me.TabPage2)
        Me.TabControlMain.Location = New System.Drawing.Point(6, 6)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.Size = New System.Drawing.Size(440, 400)
        Me.TabControlMain.TabIndex = 0
        Me.TabControlMain.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmbFieldName)
        Me.TabPage1.Controls.Add(Me.btnSelectField)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtLegendText)
        Me.TabPage1.Controls.Add(Me.GroupBoxLine)
        Me.TabPage1.Controls.Add(Me.GroupBoxSymbol)
        Me.TabPage1.Controls.Add(Me.GroupBoxDataLabel)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Size = New System.Drawing.Size(432, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Series"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data column"
        '
        'cmbFieldName
        '
        Me.cmbFieldName.Location = New System.Drawing.Point(110, 10)
        Me.cmbFieldName.Name = "cmbFieldName"
        Me.cmbFieldName.Size = New System.Drawing.Size(220, 21)
        Me.cmbFieldName.TabIndex = 1
        '
        'btnSelectField
        '
        Me.btnSelectField.Location = New System.Drawing.Point(336, 9)
        Me.btnSelectField.Name = "btnSelectField"
        Me.btnSelectField.Size = New System.Drawing.Size(80, 23)
        Me.btnSelectField.TabIndex = 2
        Me.btnSelectField.Text = "Fields"
        Me.btnSelectField.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Legend text"
        '
        'txtLegendText
        '
        Me.txtLegendText.Location = New System.Drawing.Point(110, 40)
        Me.txtLegendText.Name = "txtLegendText"
        Me.txtLegendText.Size = New System.Drawing.Size(306, 20)
        Me.txtLegendText.TabIndex = 4
        '
        'GroupBoxLine
        '
        Me.GroupBoxLine.Controls.Add(Me.chkIsLine)
        Me.GroupBoxLine.Controls.Add(Me.Label3)
        Me.GroupBoxLine.Controls.Add(Me.txtLineWidth)
        Me.GroupBoxLine.Controls.Add(Me.lblLineBolor)
        Me.GroupBoxLine.Controls.Add(Me.btnLineColor)
        Me.GroupBoxLine.Location = New System.Drawing.Point(8, 68)
        Me.GroupBoxLine.Name = "GroupBoxLine"
        Me.GroupBoxLine.Size = New System.Drawing.Size(416, 52)
        Me.GroupBoxLine.TabIndex = 5
        Me.GroupBoxLine.Text = "Line"
        '
        'chkIsLine
        '
        Me.chkIsLine.AutoSize = True
        Me.chkIsLine.Location = New System.Drawing.Point(10, 21)
        Me.chkIsLine.Name = "chkIsLine"
        Me.chkIsLine.Size = New System.Drawing.Size(87, 17)
        Me.chkIsLine.TabIndex = 0
        Me.chkIsLine.Text = "Draw line"
        Me.chkIsLine.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Width"
        '
        'txtLineWidth
        '
        Me.txtLineWidth.Location = New System.Drawing.Point(165, 20)
        Me.txtLineWidth.Name = "txtLineWidth"
        Me.txtLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtLineWidth.TabIndex = 2
        '
        'lblLineBolor
        '
        Me.lblLineBolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineBolor.Location = New System.Drawing.Point(220, 20)
        Me.lblLineBolor.Name = "lblLineBolor"
        Me.lblLineBolor.Size = New System.Drawing.Size(40, 20)
        Me.lblLineBolor.TabIndex = 3
        '
        'btnLineColor
        '
        Me.btnLineColor.Location = New System.Drawing.Point(270, 18)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(80, 23)
        Me.btnLineColor.TabIndex = 4
        Me.btnLineColor.Text = "Color..."
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxSymbol
        '
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol0)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol1)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol2)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol3)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol4)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol5)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol6)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol7)
        Me.GroupBoxSymbol.Controls.Add(Me.rdoSymbol8)
        Me.GroupBoxSymbol.Controls.Add(Me.Label4)
        Me.GroupBoxSymbol.Controls.Add(Me.txtSymbolSize)
        Me.GroupBoxSymbol.Controls.Add(Me.chkFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.lblFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.btnFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.chkBorder)
        Me.GroupBoxSymbol.Controls.Add(Me.lblSymbolBoderColor)
        Me.GroupBoxSymbol.Controls.Add(Me.btnBorderColor)
        Me.GroupBoxSymbol.Location = New System.Drawing.Point(8, 126)
        Me.GroupBoxSymbol.Name = "GroupBoxSymbol"
        Me.GroupBoxSymbol.Size = New System.Drawing.Size(416, 152)
        Me.GroupBoxSymbol.TabIndex = 6
        Me.GroupBoxSymbol.Text = "Symbol"
        '
        'rdoSymbol0
        '
        Me.rdoSymbol0.AutoSize = True
        Me.rdoSymbol0.Location = New System.Drawing.Point(10, 19)
        Me.rdoSymbol0.Name = "rdoSymbol0"
        Me.rdoSymbol0.Size = New System.Drawing.Size(52, 17)
        Me.rdoSymbol0.TabIndex = 0
        Me.rdoSymbol0.Text = "None"
        Me.rdoSymbol0.UseVisualStyleBackColor = True
        '
        'rdoSymbol1
        '
        Me.rdoSymbol1.AutoSize = True
        Me.rdoSymbol1.Location = New System.Drawing.Point(140, 19)
        Me.rdoSymbol1.Name = "rdoSymbol1"
        Me.rdoSymbol1.Size = New System.Drawing.Size(66, 17)
        Me.rdoSymbol1.TabIndex = 1
        Me.rdoSymbol1.Text = "Circle"
        Me.rdoSymbol1.UseVisualStyleBackColor = True
        '
        'rdoSymbol2
        '
        Me.rdoSymbol2.AutoSize = True
        Me.rdoSymbol2.Location = New System.Drawing.Point(270, 19)
        Me.rdoSymbol2.Name = "rdoSymbol2"
        Me.rdoSymbol2.Size = New System.Drawing.Size(66, 17)
        Me.rdoSymbol2.TabIndex = 2
        Me.rdoSymbol2.Text = "Square"
        Me.rdoSymbol2.UseVisualStyleBackColor = True
        '
        'rdoSymbol3
        '
        Me.rdoSymbol3.AutoSize = True
        Me.rdoSymbol3.Location = New System.Drawing.Point(10, 41)
        Me.rdoSymbol3.Name = "rdoSymbol3"
        Me.rdoSymbol3.Size = New System.Drawing.Size(80, 17)
        Me.rdoSymbol3.TabIndex = 3
        Me.rdoSymbol3.Text = "Triangle"
        Me.rdoSymbol3.UseVisualStyleBackColor = True
        '
        'rdoSymbol4
        '
        Me.rdoSymbol4.AutoSize = True
        Me.rdoSymbol4.Location = New System.Drawing.Point(140, 41)
        Me.rdoSymbol4.Name = "rdoSymbol4"
        Me.rdoSymbol4.Size = New System.Drawing.Size(73, 17)
        Me.rdoSymbol4.TabIndex = 4
        Me.rdoSymbol4.Text = "Diamond"
        Me.rdoSymbol4.UseVisualStyleBackColor = True
        '
        'rdoSymbol5
        '
        Me.rdoSymbol5.AutoSize = True
        Me.rdoSymbol5.Location = New System.Drawing.Point(270, 41)
        Me.rdoSymbol5.Name = "rdoSymbol5"
        Me.rdoSymbol5.Size = New System.Drawing.Size(136, 17)
        Me.rdoSymbol5.TabIndex = 5
        Me.rdoSymbol5.Text = "Circle and cross"
        Me.rdoSymbol5.UseVisualStyleBackColor = True
        '
        'rdoSymbol6
        '
        Me.rdoSymbol6.AutoSize = True
        Me.rdoSymbol6.Location = New System.Drawing.Point(10, 63)
        Me.rdoSymbol6.Name = "rdoSymbol6"
        Me.rdoSymbol6.Size = New System.Drawing.Size(136, 17)
        Me.rdoSymbol6.TabIndex = 6
        Me.rdoSymbol6.Text = "Square and cross"
        Me.rdoSymbol6.UseVisualStyleBackColor = True
        '
        'rdoSymbol7
        '
        Me.rdoSymbol7.AutoSize = True
        Me.rdoSymbol7.Location = New System.Drawing.Point(140, 63)
        Me.rdoSymbol7.Name = "rdoSymbol7"
        Me.rdoSymbol7.Size = New System.Drawing.Size(73, 17)
        Me.rdoSymbol7.TabIndex = 7
        Me.rdoSymbol7.Text = "Hexagon"
        Me.rdoSymbol7.UseVisualStyleBackColor = True
        '
        'rdoSymbol8
        '
        Me.rdoSymbol8.AutoSize = True
        Me.rdoSymbol8.Location = New System.Drawing.Point(270, 63)
        Me.rdoSymbol8.Name = "rdoSymbol8"
        Me.rdoSymbol8.Size = New System.Drawing.Size(59, 17)
        Me.rdoSymbol8.TabIndex = 8
        Me.rdoSymbol8.Text = "Cross"
        Me.rdoSymbol8.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Size"
        '
        'txtSymbolSize
        '
        Me.txtSymbolSize.Location = New System.Drawing.Point(60, 94)
        Me.txtSymbolSize.Name = "txtSymbolSize"
        Me.txtSymbolSize.Size = New System.Drawing.Size(50, 20)
        Me.txtSymbolSize.TabIndex = 10
        '
        'chkFillColor
        '
        Me.chkFillColor.AutoSize = True
        Me.chkFillColor.Location = New System.Drawing.Point(10, 124)
        Me.chkFillColor.Name = "chkFillColor"
        Me.chkFillColor.Size = New System.Drawing.Size(52, 17)
        Me.chkFillColor.TabIndex = 11
        Me.chkFillColor.Text = "Fill"
        Me.chkFillColor.UseVisualStyleBackColor = True
        '
        'lblFillColor
        '
        Me.lblFillColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFillColor.Location = New System.Drawing.Point(70, 123)
        Me.lblFillColor.Name = "lblFillColor"
        Me.lblFillColor.Size = New System.Drawing.Size(40, 20)
        Me.lblFillColor.TabIndex = 12
        '
        'btnFillColor
        '
        Me.btnFillColor.Location = New System.Drawing.Point(115, 121)
        Me.btnFillColor.Name = "btnFillColor"
        Me.btnFillColor.Size = New System.Drawing.Size(75, 23)
        Me.btnFillColor.TabIndex = 13
        Me.btnFillColor.Text = "Color..."
        Me.btnFillColor.UseVisualStyleBackColor = True
        '
        'chkBorder
        '
        Me.chkBorder.AutoSize = True
        Me.chkBorder.Location = New System.Drawing.Point(210, 124)
        Me.chkBorder.Name = "chkBorder"
        Me.chkBorder.Size = New System.Drawing.Size(66, 17)
        Me.chkBorder.TabIndex = 14
        Me.chkBorder.Text = "Border"
        Me.chkBorder.UseVisualStyleBackColor = True
        '
        'lblSymbolBoderColor
        '
        Me.lblSymbolBoderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSymbolBoderColor.Location = New System.Drawing.Point(280, 123)
        Me.lblSymbolBoderColor.Name = "lblSymbolBoderColor"
        Me.lblSymbolBoderColor.Size = New System.Drawing.Size(40, 20)
        Me.lblSymbolBoderColor.TabIndex = 15
        '
        'btnBorderColor
        '
        Me.btnBorderColor.Location = New System.Drawing.Point(325, 121)
        Me.btnBorderColor.Name = "btnBorderColor"
        Me.btnBorderColor.Size = New System.Drawing.Size(75, 23)
        Me.btnBorderColor.TabIndex = 16
        Me.btnBorderColor.Text = "Color..."
        Me.btnBorderColor.UseVisualStyleBackColor = True
        '
        'GroupBoxDataLabel
        '
        Me.GroupBoxDataLabel.Controls.Add(Me.chkDataLabel)
        Me.GroupBoxDataLabel.Controls.Add(Me.lblDataLabelAttr)
        Me.GroupBoxDataLabel.Controls.Add(Me.lblDataLabelColor)
        Me.GroupBoxDataLabel.Controls.Add(Me.btnDataLabelAttr)
        Me.GroupBoxDataLabel.Controls.Add(Me.Label5)
        Me.GroupBoxDataLabel.Controls.Add(Me.lblDataLabelFormat)
        Me.GroupBoxDataLabel.Controls.Add(Me.btnDataLabelFormat)
        Me.GroupBoxDataLabel.Location = New System.Drawing.Point(8, 284)
        Me.GroupBoxDataLabel.Name = "GroupBoxDataLabel"
        Me.GroupBoxDataLabel.Size = New System.Drawing.Size(416, 84)
        Me.GroupBoxDataLabel.TabIndex = 7
        Me.GroupBoxDataLabel.Text = "Data label"
        '
        'chkDataLabel
        '
        Me.chkDataLabel.AutoSize = True
        Me.chkDataLabel.Location = New System.Drawing.Point(10, 22)
        Me.chkDataLabel.Name = "chkDataLabel"
        Me.chkDataLabel.Size = New System.Drawing.Size(129, 17)
        Me.chkDataLabel.TabIndex = 0
        Me.chkDataLabel.Text = "Show data label"
        Me.chkDataLabel.UseVisualStyleBackColor = True
        '
        'lblDataLabelAttr
        '
        Me.lblDataLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataLabelAttr.Location = New System.Drawing.Point(130, 20)
        Me.lblDataLabelAttr.Name = "lblDataLabelAttr"
        Me.lblDataLabelAttr.Size = New System.Drawing.Size(160, 20)
        Me.lblDataLabelAttr.TabIndex = 1
        '
        'lblDataLabelColor
        '
        Me.lblDataLabelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDataLabelColor.Location = New System.Drawing.Point(295, 20)
        Me.lblDataLabelColor.Name = "lblDataLabelColor"
        Me.lblDataLabelColor.Size = New System.Drawing.Size(25, 20)
        Me.lblDataLabelColor.TabIndex = 2
        '
        'btnDataLabelAttr
        '
        Me.btnDataLabelAttr.Location = New System.Drawing.Point(325, 18)
        Me.btnDataLabelAttr.Name = "btnDataLabelAttr"
        Me.btnDataLabelAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnDataLabelAttr.TabIndex = 3
        Me.btnDataLabelAttr.Text = "Font..."
        Me.btnDataLabelAttr.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Format"
        '
        'lblDataLabelFormat
        '
        Me.lblDataLabelFormat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataLabelFormat.Location = New System.Drawing.Point(130, 50)
        Me.lblDataLabelFormat.Name = "lblDataLabelFormat"
        Me.lblDataLabelFormat.Size = New System.Drawing.Size(190, 20)
        Me.lblDataLabelFormat.TabIndex = 5
        '
        'btnDataLabelFormat
        '
        Me.btnDataLabelFormat.Location = New System.Drawing.Point(325, 48)
        Me.btnDataLabelFormat.Name = "btnDataLabelFormat"
        Me.btnDataLabelFormat.Size = New System.Drawing.Size(80, 23)
        Me.btnDataLabelFormat.TabIndex = 6
        Me.btnDataLabelFormat.Text = "Format..."
        Me.btnDataLabelFormat.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBoxAggregation)
        Me.TabPage2.Controls.Add(Me.GroupBoxRegression)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Size = New System.Drawing.Size(432, 374)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Aggregation"
        '
        'GroupBoxAggregation
        '
        Me.GroupBoxAggregation.Controls.Add(Me.Label6)
        Me.GroupBoxAggregation.Controls.Add(Me.cmbFieldCalMethod)
        Me.GroupBoxAggregation.Controls.Add(Me.chkIgnoreNoData)
        Me.GroupBoxAggregation.Controls.Add(Me.chkIgnoreNotAvailableData)
        Me.GroupBoxAggregation.Controls.Add(Me.Label7)
        Me.GroupBoxAggregation.Controls.Add(Me.txtNotAvailableData)
        Me.GroupBoxAggregation.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxAggregation.Name = "GroupBoxAggregation"
        Me.GroupBoxAggregation.Size = New System.Drawing.Size(416, 110)
        Me.GroupBoxAggregation.TabIndex = 0
        Me.GroupBoxAggregation.Text = "Aggregation"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Method"
        '
        'cmbFieldCalMethod
        '
        Me.cmbFieldCalMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFieldCalMethod.Location = New System.Drawing.Point(150, 20)
        Me.cmbFieldCalMethod.Name = "cmbFieldCalMethod"
        Me.cmbFieldCalMethod.Size = New System.Drawing.Size(160, 21)
        Me.cmbFieldCalMethod.TabIndex = 1
        '
        'chkIgnoreNoData
        '
        Me.chkIgnoreNoData.AutoSize = True
        Me.chkIgnoreNoData.Location = New System.Drawing.Point(10, 52)
        Me.chkIgnoreNoData.Name = "chkIgnoreNoData"
        Me.chkIgnoreNoData.Size = New System.Drawing.Size(122, 17)
        Me.chkIgnoreNoData.TabIndex = 2
        Me.chkIgnoreNoData.Text = "Ignore no data"
        Me.chkIgnoreNoData.UseVisualStyleBackColor = True
        '
        'chkIgnoreNotAvailableData
        '
        Me.chkIgnoreNotAvailableData.AutoSize = True
        Me.chkIgnoreNotAvailableData.Location = New System.Drawing.Point(180, 52)
        Me.chkIgnoreNotAvailableData.Name = "chkIgnoreNotAvailableData"
        Me.chkIgnoreNotAvailableData.Size = New System.Drawing.Size(199, 17)
        Me.chkIgnoreNotAvailableData.TabIndex = 3
        Me.chkIgnoreNotAvailableData.Text = "Ignore not-available data"
        Me.chkIgnoreNotAvailableData.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Not-available values"
        '
        'txtNotAvailableData
        '
        Me.txtNotAvailableData.Location = New System.Drawing.Point(150, 79)
        Me.txtNotAvailableData.Name = "txtNotAvailableData"
        Me.txtNotAvailableData.Size = New System.Drawing.Size(256, 20)
        Me.txtNotAvailableData.TabIndex = 5
        '
        'GroupBoxRegression
        '
        Me.GroupBoxRegression.Controls.Add(Me.chkEnabledRegression)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNoRecord)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNoData)
        Me.GroupBoxRegression.Controls.Add(Me.chkRegressNotAvailableData)
        Me.GroupBoxRegression.Location = New System.Drawing.Point(8, 124)
        Me.GroupBoxRegression.Name = "GroupBoxRegression"
        Me.GroupBoxRegression.Size = New System.Drawing.Size(416, 110)
        Me.GroupBoxRegression.TabIndex = 1
        Me.GroupBoxRegression.Text = "Regression"
        '
        'chkEnabledRegression
        '
        Me.chkEnabledRegression.AutoSize = True
        Me.chkEnabledRegression.Location = New System.Drawing.Point(10, 20)
        Me.chkEnabledRegression.Name = "chkEnabledRegression"
        Me.chkEnabledRegression.Size = New System.Drawing.Size(143, 17)
        Me.chkEnabledRegression.TabIndex = 0
        Me.chkEnabledRegression.Text = "Linear regression"
        Me.chkEnabledRegression.UseVisualStyleBackColor = True
        '
        'chkRegressNoRecord
        '
        Me.chkRegressNoRecord.AutoSize = True
        Me.chkRegressNoRecord.Location = New System.Drawing.Point(30, 44)
        Me.chkRegressNoRecord.Name = "chkRegressNoRecord"
        Me.chkRegressNoRecord.Size = New System.Drawing.Size(192, 17)
        Me.chkRegressNoRecord.TabIndex = 1
        Me.chkRegressNoRecord.Text = "Fill gaps with no record"
        Me.chkRegressNoRecord.UseVisualStyleBackColor = True
        '
        'chkRegressNoData
        '
        Me.chkRegressNoData.AutoSize = True
        Me.chkRegressNoData.Location = New System.Drawing.Point(30, 64)
        Me.chkRegressNoData.Name = "chkRegressNoData"
        Me.chkRegressNoData.Size = New System.Drawing.Size(178, 17)
        Me.chkRegressNoData.TabIndex = 2
        Me.chkRegressNoData.Text = "Fill gaps with no data"
        Me.chkRegressNoData.UseVisualStyleBackColor = True
        '
        'chkRegressNotAvailableData
        '
        Me.chkRegressNotAvailableData.AutoSize = True
        Me.chkRegressNotAvailableData.Location = New System.Drawing.Point(30, 84)
        Me.chkRegressNotAvailableData.Name = "chkRegressNotAvailableData"
        Me.chkRegressNotAvailableData.Size = New System.Drawing.Size(185, 17)
        Me.chkRegressNotAvailableData.TabIndex = 3
        Me.chkRegressNotAvailableData.Text = "Fill not-available data"
        Me.chkRegressNotAvailableData.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(284, 414)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(367, 414)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigDataSeries
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(450, 448)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigDataSeries"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Series"
        Me.GroupBoxRegression.ResumeLayout(False)
        Me.GroupBoxRegression.PerformLayout()
        Me.GroupBoxAggregation.ResumeLayout(False)
        Me.GroupBoxAggregation.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBoxDataLabel.ResumeLayout(False)
        Me.GroupBoxDataLabel.PerformLayout()
        Me.GroupBoxSymbol.ResumeLayout(False)
        Me.GroupBoxSymbol.PerformLayout()
        Me.GroupBoxLine.ResumeLayout(False)
        Me.GroupBoxLine.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectField As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLegendText As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxLine As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblLineBolor As System.Windows.Forms.Label
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSymbol As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSymbol0 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol6 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol7 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSymbol8 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSymbolSize As System.Windows.Forms.TextBox
    Friend WithEvents chkFillColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblFillColor As System.Windows.Forms.Label
    Friend WithEvents btnFillColor As System.Windows.Forms.Button
    Friend WithEvents chkBorder As System.Windows.Forms.CheckBox
    Friend WithEvents lblSymbolBoderColor As System.Windows.Forms.Label
    Friend WithEvents btnBorderColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDataLabel As System.Windows.Forms.GroupBox
    Friend WithEvents chkDataLabel As System.Windows.Forms.CheckBox
    Friend WithEvents lblDataLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblDataLabelColor As System.Windows.Forms.Label
    Friend WithEvents btnDataLabelAttr As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDataLabelFormat As System.Windows.Forms.Label
    Friend WithEvents btnDataLabelFormat As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxAggregation As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbFieldCalMethod As System.Windows.Forms.ComboBox
    Friend WithEvents chkIgnoreNoData As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreNotAvailableData As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNotAvailableData As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxRegression As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnabledRegression As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegressNoRecord As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegressNoData As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegressNotAvailableData As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
