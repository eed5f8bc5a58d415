Partial Class frmConfigGcf_XY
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
        Me.tabPageDataSeries = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbXFieldName = New System.Windows.Forms.ComboBox()
        Me.btnSelectField = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbYFieldName = New System.Windows.Forms.ComboBox()
        Me.GroupBoxSymbol = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSymbolShape = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSymbolSize = New System.Windows.Forms.TextBox()
        Me.chkFillColor = New System.Windows.Forms.CheckBox()
        Me.lblFillColor = New System.Windows.Forms.Label()
        Me.btnFillColor = New System.Windows.Forms.Button()
        Me.chkBorder = New System.Windows.Forms.CheckBox()
        Me.lblBorderColor = New System.Windows.Forms.Label()
        Me.btnBorderColor = New System.Windows.Forms.Button()
        Me.GroupBoxLine = New System.Windows.Forms.GroupBox()
        Me.chkIsLine = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLineWidth = New System.Windows.Forms.TextBox()
        Me.lblLineColor = New System.Windows.Forms.Label()
        Me.btnLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxDataLabel = New System.Windows.Forms.GroupBox()
        Me.chkDataLabel = New System.Windows.Forms.CheckBox()
        Me.lblDataLabelAttr = New System.Windows.Forms.Label()
        Me.lblDataLabelColor = New System.Windows.Forms.Label()
        Me.btnDataLabelAttr = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDataLabelFormat = New System.Windows.Forms.TextBox()
        Me.btnDataLabelFormat = New System.Windows.Forms.Button()
        Me.tabPageAxisY = New System.Windows.Forms.TabPage()
        Me.GroupBoxAxisYTitle = New System.Windows.Forms.GroupBox()
        Me.txtAxisYTitle = New System.Windows.Forms.TextBox()
        Me.lblAxisYTitleAttr = New System.Windows.Forms.Label()
        Me.lblAxisYTitleColor = New System.Windows.Forms.Label()
        Me.btnAxisYTitleAttr = New System.Windows.Forms.Button()
        Me.GroupBoxAxisYLine = New System.Windows.Forms.GroupBox()
        Me.LabelAxisY1 = New System.Windows.Forms.Label()
        Me.txtAxisYLineWidth = New System.Windows.Forms.TextBox()
        Me.lblAxisYLineColor = New System.Windows.Forms.Label()
        Me.btnAxisYLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxAxisYScale = New System.Windows.Forms.GroupBox()
        Me.rdoAxisYAutoScale = New System.Windows.Forms.RadioButton()
        Me.rdoAxisYUserDefine = New System.Windows.Forms.RadioButton()
        Me.btnAxisYCalcTick = New System.Windows.Forms.Button()
        Me.GroupBoxAxisYGrid = New System.Windows.Forms.GroupBox()
        Me.chkAxisYGridLine = New System.Windows.Forms.CheckBox()
        Me.LabelAxisY2 = New System.Windows.Forms.Label()
        Me.txtAxisYGridLineWidth = New System.Windows.Forms.TextBox()
        Me.lblAxisYGridLineColor = New System.Windows.Forms.Label()
        Me.btnAxisYGridLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxAxisYTickLabel = New System.Windows.Forms.GroupBox()
        Me.chkAxisYTickLabel = New System.Windows.Forms.CheckBox()
        Me.LabelAxisY3 = New System.Windows.Forms.Label()
        Me.txtAxisYTickLabelFormat = New System.Windows.Forms.TextBox()
        Me.btnAxisYTickLabelFormat = New System.Windows.Forms.Button()
        Me.lblAxisYTickLabelAttr = New System.Windows.Forms.Label()
        Me.lblAxisYTickLabelColor = New System.Windows.Forms.Label()
        Me.btnAxisYTickLabelAttr = New System.Windows.Forms.Button()
        Me.tabPageAxisX = New System.Windows.Forms.TabPage()
        Me.GroupBoxAxisXTitle = New System.Windows.Forms.GroupBox()
        Me.txtAxisXTitle = New System.Windows.Forms.TextBox()
        Me.lblAxisXTitleAttr = New System.Windows.Forms.Label()
        Me.lblAxisXTitleColor = New System.Windows.Forms.Label()
        Me.btnAxisXTitleAttr = New System.Windows.Forms.Button()
        Me.GroupBoxAxisXLine = New System.Windows.Forms.GroupBox()
        Me.LabelAxisX1 = New System.Windows.Forms.Label()
        Me.txtAxisXLineWidth = New System.Windows.Forms.TextBox()
        Me.lblAxisXLineColor = New System.Windows.Forms.Label()
        Me.btnAxisXLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxAxisXScale = New System.Windows.Forms.GroupBox()
        Me.rdoAxisXAutoScale = New System.Windows.Forms.RadioButton()
        Me.rdoAxisXUserDefine = New System.Windows.Forms.RadioButton()
        Me.btnAxisXCalcTick = New System.Windows.Forms.Button()
        Me.GroupBoxAxisXGrid = New System.Windows.Forms.GroupBox()
        Me.chkAxisXGridLine = New System.Windows.Forms.CheckBox()
        Me.LabelAxisX2 = New System.Windows.Forms.Label()
        Me.txtAxisXGridLineWidth = New System.Windows.Forms.TextBox()
        Me.lblAxisXGridLineColor = New System.Windows.Forms.Label()
        Me.btnAxisXGridLineColor = New System.Windows.Forms.Button()
        Me.GroupBoxAxisXTickLabel = New System.Windows.Forms.GroupBox()
        Me.chkAxisXTickLabel = New System.Windows.Forms.CheckBox()
        Me.LabelAxisX3 = New System.Windows.Forms.Label()
        Me.txtAxisXTickLabelFormat = New System.Windows.Forms.TextBox()
        Me.btnAxisXTickLabelFormat = New System.Windows.Forms.Button()
        Me.lblAxisXTickLabelAttr = New System.Windows.Forms.Label()
        Me.lblAxisXTickLabelColor = New System.Windows.Forms.Label()
        Me.btnAxisXTickLabelAttr = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TabControlMain.SuspendLayout()
        Me.tabPageDataSeries.SuspendLayout()
        Me.GroupBoxSymbol.SuspendLayout()
        Me.GroupBoxLine.SuspendLayout()
        Me.GroupBoxDataLabel.SuspendLayout()
        Me.tabPageAxisY.SuspendLayout()
        Me.GroupBoxAxisYTitle.SuspendLayout()
        Me.GroupBoxAxisYLine.SuspendLayout()
        Me.GroupBoxAxisYScale.SuspendLayout()
        Me.GroupBoxAxisYGrid.SuspendLayout()
        Me.GroupBoxAxisYTickLabel.SuspendLayout()
        Me.tabPageAxisX.SuspendLayout()
        Me.GroupBoxAxisXTitle.SuspendLayout()
        Me.GroupBoxAxisXLine.SuspendLayout()
        Me.GroupBoxAxisXScale.SuspendLayout()
        Me.GroupBoxAxisXGrid.SuspendLayout()
        Me.GroupBoxAxisXTickLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.tabPageDataSeries)
        Me.TabControlMain.Controls.Add(Me.tabPageAxisY)
        Me.TabControlMain.Controls.Add(Me.tabPageAxisX)
        Me.TabControlMain.Location = New System.Drawing.Point(6, 6)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.Size = New System.Drawing.Size(460, 396)
        Me.TabControlMain.TabIndex = 0
        Me.TabControlMain.SelectedIndex = 0
        '
        'tabPageDataSeries
        '
        Me.tabPageDataSeries.Controls.Add(Me.Label1)
        Me.tabPageDataSeries.Controls.Add(Me.cmbXFieldName)
        Me.tabPageDataSeries.Controls.Add(Me.btnSelectField)
        Me.tabPageDataSeries.Controls.Add(Me.Label2)
        Me.tabPageDataSeries.Controls.Add(Me.cmbYFieldName)
        Me.tabPageDataSeries.Controls.Add(Me.GroupBoxSymbol)
        Me.tabPageDataSeries.Controls.Add(Me.GroupBoxLine)
        Me.tabPageDataSeries.Controls.Add(Me.GroupBoxDataLabel)
        Me.tabPageDataSeries.Name = "tabPageDataSeries"
        Me.tabPageDataSeries.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageDataSeries.UseVisualStyleBackColor = True
        Me.tabPageDataSeries.Location = New System.Drawing.Point(4, 22)
        Me.tabPageDataSeries.Size = New System.Drawing.Size(452, 370)
        Me.tabPageDataSeries.TabIndex = 0
        Me.tabPageDataSeries.Text = "Data series"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X column"
        '
        'cmbXFieldName
        '
        Me.cmbXFieldName.Location = New System.Drawing.Point(110, 10)
        Me.cmbXFieldName.Name = "cmbXFieldName"
        Me.cmbXFieldName.Size = New System.Drawing.Size(200, 21)
        Me.cmbXFieldName.TabIndex = 1
        '
        'btnSelectField
        '
        Me.btnSelectField.Location = New System.Drawing.Point(320, 9)
        Me.btnSelectField.Name = "btnSelectField"
        Me.btnSelectField.Size = New System.Drawing.Size(80, 23)
        Me.btnSelectField.TabIndex = 2
        Me.btnSelectField.Text = "Fields"
        Me.btnSelectField.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Y column"
        '
        'cmbYFieldName
        '
        Me.cmbYFieldName.Location = New System.Drawing.Point(110, 39)
        Me.cmbYFieldName.Name = "cmbYFieldName"
        Me.cmbYFieldName.Size = New System.Drawing.Size(200, 21)
        Me.cmbYFieldName.TabIndex = 4
        '
        'GroupBoxSymbol
        '
        Me.GroupBoxSymbol.Controls.Add(Me.Label3)
        Me.GroupBoxSymbol.Controls.Add(Me.cmbSymbolShape)
        Me.GroupBoxSymbol.Controls.Add(Me.Label4)
        Me.GroupBoxSymbol.Controls.Add(Me.txtSymbolSize)
        Me.GroupBoxSymbol.Controls.Add(Me.chkFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.lblFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.btnFillColor)
        Me.GroupBoxSymbol.Controls.Add(Me.chkBorder)
        Me.GroupBoxSymbol.Controls.Add(Me.lblBorderColor)
        Me.GroupBoxSymbol.Controls.Add(Me.btnBorderColor)
        Me.GroupBoxSymbol.Location = New System.Drawing.Point(8, 70)
        Me.GroupBoxSymbol.Name = "GroupBoxSymbol"
        Me.GroupBoxSymbol.Size = New System.Drawing.Size(436, 80)
        Me.GroupBoxSymbol.TabIndex = 5
        Me.GroupBoxSymbol.Text = "Symbol"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Shape"
        '
        'cmbSymbolShape
        '
        Me.cmbSymbolShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSymbolShape.Items.AddRange(New Object() {"None", "Circle", "Square", "Triangle", "Diamond", "Circle and cross", "Square and cross", "Hexagon", "Cross"})
        Me.cmbSymbolShape.Location = New System.Drawing.Point(60, 20)
        Me.cmbSymbolShape.Name = "cmbSymbolShape"
        Me.cmbSymbolShape.Size = New System.Drawing.Size(150, 21)
        Me.cmbSymbolShape.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(230, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Size"
        '
        'txtSymbolSize
        '
        Me.txtSymbolSize.Location = New System.Drawing.Point(270, 21)
        Me.txtSymbolSize.Name = "txtSymbolSize"
        Me.txtSymbolSize.Size = New System.Drawing.Size(50, 20)
        Me.txtSymbolSize.TabIndex = 3
        '
        'chkFillColor
        '
        Me.chkFillColor.AutoSize = True
        Me.chkFillColor.Location = New System.Drawing.Point(10, 52)
        Me.chkFillColor.Name = "chkFillColor"
        Me.chkFillColor.Size = New System.Drawing.Size(52, 17)
        Me.chkFillColor.TabIndex = 4
        Me.chkFillColor.Text = "Fill"
        Me.chkFillColor.UseVisualStyleBackColor = True
        '
        'lblFillColor
        '
        Me.lblFillColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFillColor.Location = New System.Drawing.Point(70, 50)
        Me.lblFillColor.Name = "lblFillColor"
        Me.lblFillColor.Size = New System.Drawing.Size(40, 20)
        Me.lblFillColor.TabIndex = 5
        '
        'btnFillColor
        '
        Me.btnFillColor.Location = New System.Drawing.Point(115, 48)
        Me.btnFillColor.Name = "btnFillColor"
        Me.btnFillColor.Size = New System.Drawing.Size(75, 23)
        Me.btnFillColor.TabIndex = 6
        Me.btnFillColor.Text = "Color..."
        Me.btnFillColor.UseVisualStyleBackColor = True
        '
        'chkBorder
        '
        Me.chkBorder.AutoSize = True
        Me.chkBorder.Location = New System.Drawing.Point(210, 52)
        Me.chkBorder.Name = "chkBorder"
        Me.chkBorder.Size = New System.Drawing.Size(66, 17)
        Me.chkBorder.TabIndex = 7
        Me.chkBorder.Text = "Border"
        Me.chkBorder.UseVisualStyleBackColor = True
        '
        'lblBorderColor
        '
        Me.lblBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBorderColor.Location = New System.Drawing.Point(280, 50)
        Me.lblBorderColor.Name = "lblBorderColor"
        Me.lblBorderColor.Size = New System.Drawing.Size(40, 20)
        Me.lblBorderColor.TabIndex = 8
        '
        'btnBorderColor
        '
        Me.btnBorderColor.Location = New System.Drawing.Point(325, 48)
        Me.btnBorderColor.Name = "btnBorderColor"
        Me.btnBorderColor.Size = New System.Drawing.Size(75, 23)
        Me.btnBorderColor.TabIndex = 9
        Me.btnBorderColor.Text = "Color..."
        Me.btnBorderColor.UseVisualStyleBackColor = True
        '
        'GroupBoxLine
        '
        Me.GroupBoxLine.Controls.Add(Me.chkIsLine)
        Me.GroupBoxLine.Controls.Add(Me.Label5)
        Me.GroupBoxLine.Controls.Add(Me.txtLineWidth)
        Me.GroupBoxLine.Controls.Add(Me.lblLineColor)
        Me.GroupBoxLine.Controls.Add(Me.btnLineColor)
        Me.GroupBoxLine.Location = New System.Drawing.Point(8, 156)
        Me.GroupBoxLine.Name = "GroupBoxLine"
        Me.GroupBoxLine.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxLine.TabIndex = 6
        Me.GroupBoxLine.Text = "Line"
        '
        'chkIsLine
        '
        Me.chkIsLine.AutoSize = True
        Me.chkIsLine.Location = New System.Drawing.Point(10, 22)
        Me.chkIsLine.Name = "chkIsLine"
        Me.chkIsLine.Size = New System.Drawing.Size(87, 17)
        Me.chkIsLine.TabIndex = 0
        Me.chkIsLine.Text = "Draw line"
        Me.chkIsLine.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Width"
        '
        'txtLineWidth
        '
        Me.txtLineWidth.Location = New System.Drawing.Point(165, 21)
        Me.txtLineWidth.Name = "txtLineWidth"
        Me.txtLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtLineWidth.TabIndex = 2
        '
        'lblLineColor
        '
        Me.lblLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineColor.Location = New System.Drawing.Point(220, 21)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.Size = New System.Drawing.Size(40, 20)
        Me.lblLineColor.TabIndex = 3
        '
        'btnLineColor
        '
        Me.btnLineColor.Location = New System.Drawing.Point(270, 19)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(75, 23)
        Me.btnLineColor.TabIndex = 4
        Me.btnLineColor.Text = "Color..."
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxDataLabel
        '
        Me.GroupBoxDataLabel.Controls.Add(Me.chkDataLabel)
        Me.GroupBoxDataLabel.Controls.Add(Me.lblDataLabelAttr)
        Me.GroupBoxDataLabel.Controls.Add(Me.lblDataLabelColor)
        Me.GroupBoxDataLabel.Controls.Add(Me.btnDataLabelAttr)
        Me.GroupBoxDataLabel.Controls.Add(Me.Label6)
        Me.GroupBoxDataLabel.Controls.Add(Me.txtDataLabelFormat)
        Me.GroupBoxDataLabel.Controls.Add(Me.btnDataLabelFormat)
        Me.GroupBoxDataLabel.Location = New System.Drawing.Point(8, 214)
        Me.GroupBoxDataLabel.Name = "GroupBoxDataLabel"
        Me.GroupBoxDataLabel.Size = New System.Drawing.Size(436, 84)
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
        Me.lblDataLabelAttr.Size = New System.Drawing.Size(180, 20)
        Me.lblDataLabelAttr.TabIndex = 1
        '
        'lblDataLabelColor
        '
        Me.lblDataLabelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDataLabelColor.Location = New System.Drawing.Point(315, 20)
        Me.lblDataLabelColor.Name = "lblDataLabelColor"
        Me.lblDataLabelColor.Size = New System.Drawing.Size(25, 20)
        Me.lblDataLabelColor.TabIndex = 2
        '
        'btnDataLabelAttr
        '
        Me.btnDataLabelAttr.Location = New System.Drawing.Point(345, 18)
        Me.btnDataLabelAttr.Name = "btnDataLabelAttr"
        Me.btnDataLabelAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnDataLabelAttr.TabIndex = 3
        Me.btnDataLabelAttr.Text = "Font..."
        Me.btnDataLabelAttr.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Format"
        '
        'txtDataLabelFormat
        '
        Me.txtDataLabelFormat.Location = New System.Drawing.Point(130, 50)
        Me.txtDataLabelFormat.Name = "txtDataLabelFormat"
        Me.txtDataLabelFormat.Size = New System.Drawing.Size(210, 20)
        Me.txtDataLabelFormat.TabIndex = 5
        '
        'btnDataLabelFormat
        '
        Me.btnDataLabelFormat.Location = New System.Drawing.Point(345, 48)
        Me.btnDataLabelFormat.Name = "btnDataLabelFormat"
        Me.btnDataLabelFormat.Size = New System.Drawing.Size(80, 23)
        Me.btnDataLabelFormat.TabIndex = 6
        Me.btnDataLabelFormat.Text = "Format..."
        Me.btnDataLabelFormat.UseVisualStyleBackColor = True
        '
        'tabPageAxisY
        '
        Me.tabPageAxisY.Controls.Add(Me.GroupBoxAxisYTitle)
        Me.tabPageAxisY.Controls.Add(Me.GroupBoxAxisYLine)
        Me.tabPageAxisY.Controls.Add(Me.GroupBoxAxisYScale)
        Me.tabPageAxisY.Controls.Add(Me.GroupBoxAxisYGrid)
        Me.tabPageAxisY.Controls.Add(Me.GroupBoxAxisYTickLabel)
        Me.tabPageAxisY.Name = "tabPageAxisY"
        Me.tabPageAxisY.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAxisY.UseVisualStyleBackColor = True
        Me.tabPageAxisY.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAxisY.Size = New System.Drawing.Size(452, 370)
        Me.tabPageAxisY.TabIndex = 1
        Me.tabPageAxisY.Text = "Y axis"
        '
        'GroupBoxAxisYTitle
        '
        Me.GroupBoxAxisYTitle.Controls.Add(Me.txtAxisYTitle)
        Me.GroupBoxAxisYTitle.Controls.Add(Me.lblAxisYTitleAttr)
        Me.GroupBoxAxisYTitle.Controls.Add(Me.lblAxisYTitleColor)
        Me.GroupBoxAxisYTitle.Controls.Add(Me.btnAxisYTitleAttr)
        Me.GroupBoxAxisYTitle.Location = New System.Drawing.Point(8, 6)
        Me.GroupBoxAxisYTitle.Name = "GroupBoxAxisYTitle"
        Me.GroupBoxAxisYTitle.Size = New System.Drawing.Size(436, 76)
        Me.GroupBoxAxisYTitle.TabIndex = 0
        Me.GroupBoxAxisYTitle.Text = "Title"
        '
        'txtAxisYTitle
        '
        Me.txtAxisYTitle.Location = New System.Drawing.Point(10, 20)
        Me.txtAxisYTitle.Name = "txtAxisYTitle"
        Me.txtAxisYTitle.Size = New System.Drawing.Size(415, 20)
        Me.txtAxisYTitle.TabIndex = 0
        '
        'lblAxisYTitleAttr
        '
        Me.lblAxisYTitleAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYTitleAttr.Location = New System.Drawing.Point(10, 48)
        Me.lblAxisYTitleAttr.Name = "lblAxisYTitleAttr"
        Me.lblAxisYTitleAttr.Size = New System.Drawing.Size(290, 20)
        Me.lblAxisYTitleAttr.TabIndex = 1
        '
        'lblAxisYTitleColor
        '
        Me.lblAxisYTitleColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisYTitleColor.Location = New System.Drawing.Point(305, 48)
        Me.lblAxisYTitleColor.Name = "lblAxisYTitleColor"
        Me.lblAxisYTitleColor.Size = New System.Drawing.Size(25, 20)
        Me.lblAxisYTitleColor.TabIndex = 2
        '
        'btnAxisYTitleAttr
        '
        Me.btnAxisYTitleAttr.Location = New System.Drawing.Point(345, 46)
        Me.btnAxisYTitleAttr.Name = "btnAxisYTitleAttr"
        Me.btnAxisYTitleAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisYTitleAttr.TabIndex = 3
        Me.btnAxisYTitleAttr.Text = "Font..."
        Me.btnAxisYTitleAttr.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisYLine
        '
        Me.GroupBoxAxisYLine.Controls.Add(Me.LabelAxisY1)
        Me.GroupBoxAxisYLine.Controls.Add(Me.txtAxisYLineWidth)
        Me.GroupBoxAxisYLine.Controls.Add(Me.lblAxisYLineColor)
        Me.GroupBoxAxisYLine.Controls.Add(Me.btnAxisYLineColor)
        Me.GroupBoxAxisYLine.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxAxisYLine.Name = "GroupBoxAxisYLine"
        Me.GroupBoxAxisYLine.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisYLine.TabIndex = 1
        Me.GroupBoxAxisYLine.Text = "Axis line"
        '
        'LabelAxisY1
        '
        Me.LabelAxisY1.AutoSize = True
        Me.LabelAxisY1.Location = New System.Drawing.Point(10, 24)
        Me.LabelAxisY1.Name = "LabelAxisY1"
        Me.LabelAxisY1.TabIndex = 0
        Me.LabelAxisY1.Text = "Width"
        '
        'txtAxisYLineWidth
        '
        Me.txtAxisYLineWidth.Location = New System.Drawing.Point(55, 21)
        Me.txtAxisYLineWidth.Name = "txtAxisYLineWidth"
        Me.txtAxisYLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtAxisYLineWidth.TabIndex = 1
        '
        'lblAxisYLineColor
        '
        Me.lblAxisYLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisYLineColor.Location = New System.Drawing.Point(110, 21)
        Me.lblAxisYLineColor.Name = "lblAxisYLineColor"
        Me.lblAxisYLineColor.Size = New System.Drawing.Size(40, 20)
        Me.lblAxisYLineColor.TabIndex = 2
        '
        'btnAxisYLineColor
        '
        Me.btnAxisYLineColor.Location = New System.Drawing.Point(160, 19)
        Me.btnAxisYLineColor.Name = "btnAxisYLineColor"
        Me.btnAxisYLineColor.Size = New System.Drawing.Size(75, 23)
        Me.btnAxisYLineColor.TabIndex = 3
        Me.btnAxisYLineColor.Text = "Color..."
        Me.btnAxisYLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisYScale
        '
        Me.GroupBoxAxisYScale.Controls.Add(Me.rdoAxisYAutoScale)
        Me.GroupBoxAxisYScale.Controls.Add(Me.rdoAxisYUserDefine)
        Me.GroupBoxAxisYScale.Controls.Add(Me.btnAxisYCalcTick)
        Me.GroupBoxAxisYScale.Location = New System.Drawing.Point(8, 146)
        Me.GroupBoxAxisYScale.Name = "GroupBoxAxisYScale"
        Me.GroupBoxAxisYScale.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisYScale.TabIndex = 2
        Me.GroupBoxAxisYScale.Text = "Scale"
        '
        'rdoAxisYAutoScale
        '
        Me.rdoAxisYAutoScale.AutoSize = True
        Me.rdoAxisYAutoScale.Location = New System.Drawing.Point(10, 22)
        Me.rdoAxisYAutoScale.Name = "rdoAxisYAutoScale"
        Me.rdoAxisYAutoScale.Size = New System.Drawing.Size(87, 17)
        Me.rdoAxisYAutoScale.TabIndex = 0
        Me.rdoAxisYAutoScale.Text = "Automatic"
        Me.rdoAxisYAutoScale.UseVisualStyleBackColor = True
        '
        'rdoAxisYUserDefine
        '
        Me.rdoAxisYUserDefine.AutoSize = True
        Me.rdoAxisYUserDefine.Location = New System.Drawing.Point(130, 22)
        Me.rdoAxisYUserDefine.Name = "rdoAxisYUserDefine"
        Me.rdoAxisYUserDefine.Size = New System.Drawing.Size(108, 17)
        Me.rdoAxisYUserDefine.TabIndex = 1
        Me.rdoAxisYUserDefine.Text = "User defined"
        Me.rdoAxisYUserDefine.UseVisualStyleBackColor = True
        '
        'btnAxisYCalcTick
        '
        Me.btnAxisYCalcTick.Location = New System.Drawing.Point(260, 19)
        Me.btnAxisYCalcTick.Name = "btnAxisYCalcTick"
        Me.btnAxisYCalcTick.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisYCalcTick.TabIndex = 2
        Me.btnAxisYCalcTick.Text = "Ticks..."
        Me.btnAxisYCalcTick.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisYGrid
        '
        Me.GroupBoxAxisYGrid.Controls.Add(Me.chkAxisYGridLine)
        Me.GroupBoxAxisYGrid.Controls.Add(Me.LabelAxisY2)
        Me.GroupBoxAxisYGrid.Controls.Add(Me.txtAxisYGridLineWidth)
        Me.GroupBoxAxisYGrid.Controls.Add(Me.lblAxisYGridLineColor)
        Me.GroupBoxAxisYGrid.Controls.Add(Me.btnAxisYGridLineColor)
        Me.GroupBoxAxisYGrid.Location = New System.Drawing.Point(8, 204)
        Me.GroupBoxAxisYGrid.Name = "GroupBoxAxisYGrid"
        Me.GroupBoxAxisYGrid.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisYGrid.TabIndex = 3
        Me.GroupBoxAxisYGrid.Text = "Grid line"
        '
        'chkAxisYGridLine
        '
        Me.chkAxisYGridLine.AutoSize = True
        Me.chkAxisYGridLine.Location = New System.Drawing.Point(10, 22)
        Me.chkAxisYGridLine.Name = "chkAxisYGridLine"
        Me.chkAxisYGridLine.Size = New System.Drawing.Size(52, 17)
        Me.chkAxisYGridLine.TabIndex = 0
        Me.chkAxisYGridLine.Text = "Show"
        Me.chkAxisYGridLine.UseVisualStyleBackColor = True
        '
        'LabelAxisY2
        '
        Me.LabelAxisY2.AutoSize = True
        Me.LabelAxisY2.Location = New System.Drawing.Point(120, 24)
        Me.LabelAxisY2.Name = "LabelAxisY2"
        Me.LabelAxisY2.TabIndex = 1
        Me.LabelAxisY2.Text = "Width"
        '
        'txtAxisYGridLineWidth
        '
        Me.txtAxisYGridLineWidth.Location = New System.Drawing.Point(165, 21)
        Me.txtAxisYGridLineWidth.Name = "txtAxisYGridLineWidth"
        Me.txtAxisYGridLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtAxisYGridLineWidth.TabIndex = 2
        '
        'lblAxisYGridLineColor
        '
        Me.lblAxisYGridLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisYGridLineColor.Location = New System.Drawing.Point(220, 21)
        Me.lblAxisYGridLineColor.Name = "lblAxisYGridLineColor"
        Me.lblAxisYGridLineColor.Size = New System.Drawing.Size(40, 20)
        Me.lblAxisYGridLineColor.TabIndex = 3
        '
        'btnAxisYGridLineColor
        '
        Me.btnAxisYGridLineColor.Location = New System.Drawing.Point(270, 19)
        Me.btnAxisYGridLineColor.Name = "btnAxisYGridLineColor"
        Me.btnAxisYGridLineColor.Size = New System.Drawing.Size(75, 23)
        Me.btnAxisYGridLineColor.TabIndex = 4
        Me.btnAxisYGridLineColor.Text = "Color..."
        Me.btnAxisYGridLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisYTickLabel
        '
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.chkAxisYTickLabel)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.LabelAxisY3)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.txtAxisYTickLabelFormat)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.btnAxisYTickLabelFormat)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.lblAxisYTickLabelAttr)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.lblAxisYTickLabelColor)
        Me.GroupBoxAxisYTickLabel.Controls.Add(Me.btnAxisYTickLabelAttr)
        Me.GroupBoxAxisYTickLabel.Location = New System.Drawing.Point(8, 262)
        Me.GroupBoxAxisYTickLabel.Name = "GroupBoxAxisYTickLabel"
        Me.GroupBoxAxisYTickLabel.Size = New System.Drawing.Size(436, 84)
        Me.GroupBoxAxisYTickLabel.TabIndex = 4
        Me.GroupBoxAxisYTickLabel.Text = "Tick label"
        '
        'chkAxisYTickLabel
        '
        Me.chkAxisYTickLabel.AutoSize = True
        Me.chkAxisYTickLabel.Location = New System.Drawing.Point(10, 22)
        Me.chkAxisYTickLabel.Name = "chkAxisYTickLabel"
        Me.chkAxisYTickLabel.Size = New System.Drawing.Size(52, 17)
        Me.chkAxisYTickLabel.TabIndex = 0
        Me.chkAxisYTickLabel.Text = "Show"
        Me.chkAxisYTickLabel.UseVisualStyleBackColor = True
        '
        'LabelAxisY3
        '
        Me.LabelAxisY3.AutoSize = True
        Me.LabelAxisY3.Location = New System.Drawing.Point(120, 24)
        Me.LabelAxisY3.Name = "LabelAxisY3"
        Me.LabelAxisY3.TabIndex = 1
        Me.LabelAxisY3.Text = "Format"
        '
        'txtAxisYTickLabelFormat
        '
        Me.txtAxisYTickLabelFormat.Location = New System.Drawing.Point(165, 21)
        Me.txtAxisYTickLabelFormat.Name = "txtAxisYTickLabelFormat"
        Me.txtAxisYTickLabelFormat.Size = New System.Drawing.Size(170, 20)
        Me.txtAxisYTickLabelFormat.TabIndex = 2
        '
        'btnAxisYTickLabelFormat
        '
        Me.btnAxisYTickLabelFormat.Location = New System.Drawing.Point(345, 19)
        Me.btnAxisYTickLabelFormat.Name = "btnAxisYTickLabelFormat"
        Me.btnAxisYTickLabelFormat.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisYTickLabelFormat.TabIndex = 3
        Me.btnAxisYTickLabelFormat.Text = "Format..."
        Me.btnAxisYTickLabelFormat.UseVisualStyleBackColor = True
        '
        'lblAxisYTickLabelAttr
        '
        Me.lblAxisYTickLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisYTickLabelAttr.Location = New System.Drawing.Point(10, 53)
        Me.lblAxisYTickLabelAttr.Name = "lblAxisYTickLabelAttr"
        Me.lblAxisYTickLabelAttr.Size = New System.Drawing.Size(290, 20)
        Me.lblAxisYTickLabelAttr.TabIndex = 4
        '
        'lblAxisYTickLabelColor
        '
        Me.lblAxisYTickLabelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisYTickLabelColor.Location = New System.Drawing.Point(305, 53)
        Me.lblAxisYTickLabelColor.Name = "lblAxisYTickLabelColor"
        Me.lblAxisYTickLabelColor.Size = New System.Drawing.Size(25, 20)
        Me.lblAxisYTickLabelColor.TabIndex = 5
        '
        'btnAxisYTickLabelAttr
        '
        Me.btnAxisYTickLabelAttr.Location = New System.Drawing.Point(345, 51)
        Me.btnAxisYTickLabelAttr.Name = "btnAxisYTickLabelAttr"
        Me.btnAxisYTickLabelAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisYTickLabelAttr.TabIndex = 6
        Me.btnAxisYTickLabelAttr.Text = "Font..."
        Me.btnAxisYTickLabelAttr.UseVisualStyleBackColor = True
        '
        'tabPageAxisX
        '
        Me.tabPageAxisX.Controls.Add(Me.GroupBoxAxisXTitle)
        Me.tabPageAxisX.Controls.Add(Me.GroupBoxAxisXLine)
        Me.tabPageAxisX.Controls.Add(Me.GroupBoxAxisXScale)
        Me.tabPageAxisX.Controls.Add(Me.GroupBoxAxisXGrid)
        Me.tabPageAxisX.Controls.Add(Me.GroupBoxAxisXTickLabel)
        Me.tabPageAxisX.Name = "tabPageAxisX"
        Me.tabPageAxisX.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAxisX.UseVisualStyleBackColor = True
        Me.tabPageAxisX.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAxisX.Size = New System.Drawing.Size(452, 370)
        Me.tabPageAxisX.TabIndex = 2
        Me.tabPageAxisX.Text = "X axis"
        '
        'GroupBoxAxisXTitle
        '
        Me.GroupBoxAxisXTitle.Controls.Add(Me.txtAxisXTitle)
        Me.GroupBoxAxisXTitle.Controls.Add(Me.lblAxisXTitleAttr)
        Me.GroupBoxAxisXTitle.Controls.Add(Me.lblAxisXTitleColor)
        Me.GroupBoxAxisXTitle.Controls.Add(Me.btnAxisXTitleAttr)
        Me.GroupBoxAxisXTitle.Location = New System.Drawing.Point(8, 6)
        Me.GroupBoxAxisXTitle.Name = "GroupBoxAxisXTitle"
        Me.GroupBoxAxisXTitle.Size = New System.Drawing.Size(436, 76)
        Me.GroupBoxAxisXTitle.TabIndex = 0
        Me.GroupBoxAxisXTitle.Text = "Title"
        '
        'txtAxisXTitle
        '
        Me.txtAxisXTitle.Location = New System.Drawing.Point(10, 20)
        Me.txtAxisXTitle.Name = "txtAxisXTitle"
        Me.txtAxisXTitle.Size = New System.Drawing.Size(415, 20)
        Me.txtAxisXTitle.TabIndex = 0
        '
        'lblAxisXTitleAttr
        '
        Me.lblAxisXTitleAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXTitleAttr.Location = New System.Drawing.Point(10, 48)
        Me.lblAxisXTitleAttr.Name = "lblAxisXTitleAttr"
        Me.lblAxisXTitleAttr.Size = New System.Drawing.Size(290, 20)
        Me.lblAxisXTitleAttr.TabIndex = 1
        '
        'lblAxisXTitleColor
        '
        Me.lblAxisXTitleColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisXTitleColor.Location = New System.Drawing.Point(305, 48)
        Me.lblAxisXTitleColor.Name = "lblAxisXTitleColor"
        Me.lblAxisXTitleColor.Size = New System.Drawing.Size(25, 20)
        Me.lblAxisXTitleColor.TabIndex = 2
        '
        'btnAxisXTitleAttr
        '
        Me.btnAxisXTitleAttr.Location = New System.Drawing.Point(345, 46)
        Me.btnAxisXTitleAttr.Name = "btnAxisXTitleAttr"
        Me.btnAxisXTitleAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisXTitleAttr.TabIndex = 3
        Me.btnAxisXTitleAttr.Text = "Font..."
        Me.btnAxisXTitleAttr.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisXLine
        '
        Me.GroupBoxAxisXLine.Controls.Add(Me.LabelAxisX1)
        Me.GroupBoxAxisXLine.Controls.Add(Me.txtAxisXLineWidth)
        Me.GroupBoxAxisXLine.Controls.Add(Me.lblAxisXLineColor)
        Me.GroupBoxAxisXLine.Controls.Add(Me.btnAxisXLineColor)
        Me.GroupBoxAxisXLine.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxAxisXLine.Name = "GroupBoxAxisXLine"
        Me.GroupBoxAxisXLine.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisXLine.TabIndex = 1
        Me.GroupBoxAxisXLine.Text = "Axis line"
        '
        'LabelAxisX1
        '
        Me.LabelAxisX1.AutoSize = True
        Me.LabelAxisX1.Location = New System.Drawing.Point(10, 24)
        Me.LabelAxisX1.Name = "LabelAxisX1"
        Me.LabelAxisX1.TabIndex = 0
        Me.LabelAxisX1.Text = "Width"
        '
        'txtAxisXLineWidth
        '
        Me.txtAxisXLineWidth.Location = New System.Drawing.Point(55, 21)
        Me.txtAxisXLineWidth.Name = "txtAxisXLineWidth"
        Me.txtAxisXLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtAxisXLineWidth.TabIndex = 1
        '
        'lblAxisXLineColor
        '
        Me.lblAxisXLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisXLineColor.Location = New System.Drawing.Point(110, 21)
        Me.lblAxisXLineColor.Name = "lblAxisXLineColor"
        Me.lblAxisXLineColor.Size = New System.Drawing.Size(40, 20)
        Me.lblAxisXLineColor.TabIndex = 2
        '
        'btnAxisXLineColor
        '
        Me.btnAxisXLineColor.Location = New System.Drawing.Point(160, 19)
        Me.btnAxisXLineColor.Name = "btnAxisXLineColor"
        Me.btnAxisXLineColor.Size = New System.Drawing.Size(75, 23)
        Me.btnAxisXLineColor.TabIndex = 3
        Me.btnAxisXLineColor.Text = "Color..."
        Me.btnAxisXLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisXScale
        '
        Me.GroupBoxAxisXScale.Controls.Add(Me.rdoAxisXAutoScale)
        Me.GroupBoxAxisXScale.Controls.Add(Me.rdoAxisXUserDefine)
        Me.GroupBoxAxisXScale.Controls.Add(Me.btnAxisXCalcTick)
        Me.GroupBoxAxisXScale.Location = New System.Drawing.Point(8, 146)
        Me.GroupBoxAxisXScale.Name = "GroupBoxAxisXScale"
        Me.GroupBoxAxisXScale.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisXScale.TabIndex = 2
        Me.GroupBoxAxisXScale.Text = "Scale"
        '
        'rdoAxisXAutoScale
        '
        Me.rdoAxisXAutoScale.AutoSize = True
        Me.rdoAxisXAutoScale.Location = New System.Drawing.Point(10, 22)
        Me.rdoAxisXAutoScale.Name = "rdoAxisXAutoScale"
        Me.rdoAxisXAutoScale.Size = New System.Drawing.Size(87, 17)
        Me.rdoAxisXAutoScale.TabIndex = 0
        Me.rdoAxisXAutoScale.Text = "Automatic"
        Me.rdoAxisXAutoScale.UseVisualStyleBackColor = True
        '
        'rdoAxisXUserDefine
        '
        Me.rdoAxisXUserDefine.AutoSize = True
        Me.rdoAxisXUserDefine.Location = New System.Drawing.Point(130, 22)
        Me.rdoAxisXUserDefine.Name = "rdoAxisXUserDefine"
        Me.rdoAxisXUserDefine.Size = New System.Drawing.Size(108, 17)
        Me.rdoAxisXUserDefine.TabIndex = 1
        Me.rdoAxisXUserDefine.Text = "User defined"
        Me.rdoAxisXUserDefine.UseVisualStyleBackColor = True
        '
        'btnAxisXCalcTick
        '
        Me.btnAxisXCalcTick.Location = New System.Drawing.Point(260, 19)
        Me.btnAxisXCalcTick.Name = "btnAxisXCalcTick"
        Me.btnAxisXCalcTick.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisXCalcTick.TabIndex = 2
        Me.btnAxisXCalcTick.Text = "Ticks..."
        Me.btnAxisXCalcTick.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisXGrid
        '
        Me.GroupBoxAxisXGrid.Controls.Add(Me.chkAxisXGridLine)
        Me.GroupBoxAxisXGrid.Controls.Add(Me.LabelAxisX2)
        Me.GroupBoxAxisXGrid.Controls.Add(Me.txtAxisXGridLineWidth)
        Me.GroupBoxAxisXGrid.Controls.Add(Me.lblAxisXGridLineColor)
        Me.GroupBoxAxisXGrid.Controls.Add(Me.btnAxisXGridLineColor)
        Me.GroupBoxAxisXGrid.Location = New System.Drawing.Point(8, 204)
        Me.GroupBoxAxisXGrid.Name = "GroupBoxAxisXGrid"
        Me.GroupBoxAxisXGrid.Size = New System.Drawing.Size(436, 52)
        Me.GroupBoxAxisXGrid.TabIndex = 3
        Me.GroupBoxAxisXGrid.Text = "Grid line"
        '
        'chkAxisXGridLine
        '
        Me.chkAxisXGridLine.AutoSize = True
        Me.chkAxisXGridLine.Location = New System.Drawing.Point(10, 22)
        Me.chkAxisXGridLine.Name = "chkAxisXGridLine"
        Me.chkAxisXGridLine.Size = New System.Drawing.Size(52, 17)
        Me.chkAxisXGridLine.TabIndex = 0
        Me.chkAxisXGridLine.Text = "Show"
        Me.chkAxisXGridLine.UseVisualStyleBackColor = True
        '
        'LabelAxisX2
        '
        Me.LabelAxisX2.AutoSize = True
        Me.LabelAxisX2.Location = New System.Drawing.Point(120, 24)
        Me.LabelAxisX2.Name = "LabelAxisX2"
        Me.LabelAxisX2.TabIndex = 1
        Me.LabelAxisX2.Text = "Width"
        '
        'txtAxisXGridLineWidth
        '
        Me.txtAxisXGridLineWidth.Location = New System.Drawing.Point(165, 21)
        Me.txtAxisXGridLineWidth.Name = "txtAxisXGridLineWidth"
        Me.txtAxisXGridLineWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtAxisXGridLineWidth.TabIndex = 2
        '
        'lblAxisXGridLineColor
        '
        Me.lblAxisXGridLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisXGridLineColor.Location = New System.Drawing.Point(220, 21)
        Me.lblAxisXGridLineColor.Name = "lblAxisXGridLineColor"
        Me.lblAxisXGridLineColor.Size = New System.Drawing.Size(40, 20)
        Me.lblAxisXGridLineColor.TabIndex = 3
        '
        'btnAxisXGridLineColor
        '
        Me.btnAxisXGridLineColor.Location = New System.Drawing.Point(270, 19)
        Me.btnAxisXGridLineColor.Name = "btnAxisXGridLineColor"
        Me.btnAxisXGridLineColor.Size = New System.Drawing.Size(75, 23)
        Me.btnAxisXGridLineColor.TabIndex = 4
        Me.btnAxisXGridLineColor.Text = "Color..."
        Me.btnAxisXGridLineColor.UseVisualStyleBackColor = True
        '
        'GroupBoxAxisXTickLabel
        '
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.chkAxisXTickLabel)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.LabelAxisX3)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.txtAxisXTickLabelFormat)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.btnAxisXTickLabelFormat)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.lblAxisXTickLabelAttr)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.lblAxisXTickLabelColor)
        Me.GroupBoxAxisXTickLabel.Controls.Add(Me.btnAxisXTickLabelAttr)
        Me.GroupBoxAxisXTickLabel.Location = New System.Drawing.Point(8, 262)
        Me.GroupBoxAxisXTickLabel.Name = "GroupBoxAxisXTickLabel"
        Me.GroupBoxAxisXTickLabel.Size = New System.Drawing.Size(436, 84)
        Me.GroupBoxAxisXTickLabel.TabIndex = 4
        Me.GroupBoxAxisXTickLabel.Text = "Tick label"
        '
        'chkAxisXTickLabel
        '
        Me.chkAxisXTickLabel.AutoSize = True
        Me.chkAxisXTickLabel.Location = New System.Drawing.Point(10, 22)
        Me.chkAxisXTickLabel.Name = "chkAxisXTickLabel"
        Me.chkAxisXTickLabel.Size = New System.Drawing.Size(52, 17)
        Me.chkAxisXTickLabel.TabIndex = 0
        Me.chkAxisXTickLabel.Text = "Show"
        Me.chkAxisXTickLabel.UseVisualStyleBackColor = True
        '
        'LabelAxisX3
        '
        Me.LabelAxisX3.AutoSize = True
        Me.LabelAxisX3.Location = New System.Drawing.Point(120, 24)
        Me.LabelAxisX3.Name = "LabelAxisX3"
        Me.LabelAxisX3.TabIndex = 1
        Me.LabelAxisX3.Text = "Format"
        '
        'txtAxisXTickLabelFormat
        '
        Me.txtAxisXTickLabelFormat.Location = New System.Drawing.Point(165, 21)
        Me.txtAxisXTickLabelFormat.Name = "txtAxisXTickLabelFormat"
        Me.txtAxisXTickLabelFormat.Size = New System.Drawing.Size(170, 20)
        Me.txtAxisXTickLabelFormat.TabIndex = 2
        '
        'btnAxisXTickLabelFormat
        '
        Me.btnAxisXTickLabelFormat.Location = New System.Drawing.Point(345, 19)
        Me.btnAxisXTickLabelFormat.Name = "btnAxisXTickLabelFormat"
        Me.btnAxisXTickLabelFormat.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisXTickLabelFormat.TabIndex = 3
        Me.btnAxisXTickLabelFormat.Text = "Format..."
        Me.btnAxisXTickLabelFormat.UseVisualStyleBackColor = True
        '
        'lblAxisXTickLabelAttr
        '
        Me.lblAxisXTickLabelAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAxisXTickLabelAttr.Location = New System.Drawing.Point(10, 53)
        Me.lblAxisXTickLabelAttr.Name = "lblAxisXTickLabelAttr"
        Me.lblAxisXTickLabelAttr.Size = New System.Drawing.Size(290, 20)
        Me.lblAxisXTickLabelAttr.TabIndex = 4
        '
        'lblAxisXTickLabelColor
        '
        Me.lblAxisXTickLabelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAxisXTickLabelColor.Location = New System.Drawing.Point(305, 53)
        Me.lblAxisXTickLabelColor.Name = "lblAxisXTickLabelColor"
        Me.lblAxisXTickLabelColor.Size = New System.Drawing.Size(25, 20)
        Me.lblAxisXTickLabelColor.TabIndex = 5
        '
        'btnAxisXTickLabelAttr
        '
        Me.btnAxisXTickLabelAttr.Location = New System.Drawing.Point(345, 51)
        Me.btnAxisXTickLabelAttr.Name = "btnAxisXTickLabelAttr"
        Me.btnAxisXTickLabelAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnAxisXTickLabelAttr.TabIndex = 6
        Me.btnAxisXTickLabelAttr.Text = "Font..."
        Me.btnAxisXTickLabelAttr.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(308, 408)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(389, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigGcf_XY
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 442)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigGcf_XY"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "XY Chart Settings"
        Me.GroupBoxAxisXTickLabel.ResumeLayout(False)
        Me.GroupBoxAxisXTickLabel.PerformLayout()
        Me.GroupBoxAxisXGrid.ResumeLayout(False)
        Me.GroupBoxAxisXGrid.PerformLayout()
        Me.GroupBoxAxisXScale.ResumeLayout(False)
        Me.GroupBoxAxisXScale.PerformLayout()
        Me.GroupBoxAxisXLine.ResumeLayout(False)
        Me.GroupBoxAxisXLine.PerformLayout()
        Me.GroupBoxAxisXTitle.ResumeLayout(False)
        Me.GroupBoxAxisXTitle.PerformLayout()
        Me.tabPageAxisX.ResumeLayout(False)
        Me.tabPageAxisX.PerformLayout()
        Me.GroupBoxAxisYTickLabel.ResumeLayout(False)
        Me.GroupBoxAxisYTickLabel.PerformLayout()
        Me.GroupBoxAxisYGrid.ResumeLayout(False)
        Me.GroupBoxAxisYGrid.PerformLayout()
        Me.GroupBoxAxisYScale.ResumeLayout(False)
        Me.GroupBoxAxisYScale.PerformLayout()
        Me.GroupBoxAxisYLine.ResumeLayout(False)
        Me.GroupBoxAxisYLine.PerformLayout()
        Me.GroupBoxAxisYTitle.ResumeLayout(False)
        Me.GroupBoxAxisYTitle.PerformLayout()
        Me.tabPageAxisY.ResumeLayout(False)
        Me.tabPageAxisY.PerformLayout()
        Me.GroupBoxDataLabel.ResumeLayout(False)
        Me.GroupBoxDataLabel.PerformLayout()
        Me.GroupBoxLine.ResumeLayout(False)
        Me.GroupBoxLine.PerformLayout()
        Me.GroupBoxSymbol.ResumeLayout(False)
        Me.GroupBoxSymbol.PerformLayout()
        Me.tabPageDataSeries.ResumeLayout(False)
        Me.tabPageDataSeries.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents tabPageDataSeries As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbXFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectField As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbYFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxSymbol As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSymbolShape As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSymbolSize As System.Windows.Forms.TextBox
    Friend WithEvents chkFillColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblFillColor As System.Windows.Forms.Label
    Friend WithEvents btnFillColor As System.Windows.Forms.Button
    Friend WithEvents chkBorder As System.Windows.Forms.CheckBox
    Friend WithEvents lblBorderColor As System.Windows.Forms.Label
    Friend WithEvents btnBorderColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxLine As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDataLabel As System.Windows.Forms.GroupBox
    Friend WithEvents chkDataLabel As System.Windows.Forms.CheckBox
    Friend WithEvents lblDataLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblDataLabelColor As System.Windows.Forms.Label
    Friend WithEvents btnDataLabelAttr As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataLabelFormat As System.Windows.Forms.TextBox
    Friend WithEvents btnDataLabelFormat As System.Windows.Forms.Button
    Friend WithEvents tabPageAxisY As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxAxisYTitle As System.Windows.Forms.GroupBox
    Friend WithEvents txtAxisYTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYTitleAttr As System.Windows.Forms.Label
    Friend WithEvents lblAxisYTitleColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYTitleAttr As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisYLine As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAxisY1 As System.Windows.Forms.Label
    Friend WithEvents txtAxisYLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisYScale As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAxisYAutoScale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAxisYUserDefine As System.Windows.Forms.RadioButton
    Friend WithEvents btnAxisYCalcTick As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisYGrid As System.Windows.Forms.GroupBox
    Friend WithEvents chkAxisYGridLine As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAxisY2 As System.Windows.Forms.Label
    Friend WithEvents txtAxisYGridLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYGridLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYGridLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisYTickLabel As System.Windows.Forms.GroupBox
    Friend WithEvents chkAxisYTickLabel As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAxisY3 As System.Windows.Forms.Label
    Friend WithEvents txtAxisYTickLabelFormat As System.Windows.Forms.TextBox
    Friend WithEvents btnAxisYTickLabelFormat As System.Windows.Forms.Button
    Friend WithEvents lblAxisYTickLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblAxisYTickLabelColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYTickLabelAttr As System.Windows.Forms.Button
    Friend WithEvents tabPageAxisX As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxAxisXTitle As System.Windows.Forms.GroupBox
    Friend WithEvents txtAxisXTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisXTitleAttr As System.Windows.Forms.Label
    Friend WithEvents lblAxisXTitleColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXTitleAttr As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisXLine As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAxisX1 As System.Windows.Forms.Label
    Friend WithEvents txtAxisXLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisXLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisXScale As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAxisXAutoScale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAxisXUserDefine As System.Windows.Forms.RadioButton
    Friend WithEvents btnAxisXCalcTick As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisXGrid As System.Windows.Forms.GroupBox
    Friend WithEvents chkAxisXGridLine As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAxisX2 As System.Windows.Forms.Label
    Friend WithEvents txtAxisXGridLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisXGridLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXGridLineColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAxisXTickLabel As System.Windows.Forms.GroupBox
    Friend WithEvents chkAxisXTickLabel As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAxisX3 As System.Windows.Forms.Label
    Friend WithEvents txtAxisXTickLabelFormat As System.Windows.Forms.TextBox
    Friend WithEvents btnAxisXTickLabelFormat As System.Windows.Forms.Button
    Friend WithEvents lblAxisXTickLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblAxisXTickLabelColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXTickLabelAttr As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
