Partial Class frmConfigTcfColumnList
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
        Me.tabPageAggregation = New System.Windows.Forms.TabPage()
        Me.chkEnableAggregation = New System.Windows.Forms.CheckBox()
        Me.GroupBoxInterval = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbIntervalValue = New System.Windows.Forms.ComboBox()
        Me.cmbIntervalUnit = New System.Windows.Forms.ComboBox()
        Me.chkDisplayNoRecordDataRow = New System.Windows.Forms.CheckBox()
        Me.chkDisplayNotAvailableDataRow = New System.Windows.Forms.CheckBox()
        Me.tabPageColumns = New System.Windows.Forms.TabPage()
        Me.lstColumns = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader()
        Me.btnAddColumn = New System.Windows.Forms.Button()
        Me.btnModifyColumn = New System.Windows.Forms.Button()
        Me.btnDeleteColumn = New System.Windows.Forms.Button()
        Me.btnMoveFirst = New System.Windows.Forms.Button()
        Me.btnMovePrevious = New System.Windows.Forms.Button()
        Me.btnMoveNext = New System.Windows.Forms.Button()
        Me.btnMoveLast = New System.Windows.Forms.Button()
        Me.tabPageColumnAttr = New System.Windows.Forms.TabPage()
        Me.LabelColumnTitle1 = New System.Windows.Forms.Label()
        Me.lblColumnTitle1Attr = New System.Windows.Forms.Label()
        Me.lblColumnTitle1Color = New System.Windows.Forms.Label()
        Me.btnColumnTitle1Attr = New System.Windows.Forms.Button()
        Me.LabelColumnTitle2 = New System.Windows.Forms.Label()
        Me.lblColumnTitle2Attr = New System.Windows.Forms.Label()
        Me.lblColumnTitle2Color = New System.Windows.Forms.Label()
        Me.btnColumnTitle2Attr = New System.Windows.Forms.Button()
        Me.LabelColumnData = New System.Windows.Forms.Label()
        Me.lblColumnDataAttr = New System.Windows.Forms.Label()
        Me.lblColumnDataColor = New System.Windows.Forms.Label()
        Me.btnColumnDataAttr = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControlMain.SuspendLayout()
        Me.tabPageAggregation.SuspendLayout()
        Me.GroupBoxInterval.SuspendLayout()
        Me.tabPageColumns.SuspendLayout()
        Me.tabPageColumnAttr.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.tabPageAggregation)
        Me.TabControlMain.Controls.Add(Me.tabPageColumns)
        Me.TabControlMain.Controls.Add(Me.tabPageColumnAttr)
        Me.TabControlMain.Location = New System.Drawing.Point(6, 6)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.Size = New System.Drawing.Size(608, 358)
        Me.TabControlMain.TabIndex = 0
        Me.TabControlMain.SelectedIndex = 0
        '
        'tabPageAggregation
        '
        Me.tabPageAggregation.Controls.Add(Me.chkEnableAggregation)
        Me.tabPageAggregation.Controls.Add(Me.GroupBoxInterval)
        Me.tabPageAggregation.Controls.Add(Me.chkDisplayNoRecordDataRow)
        Me.tabPageAggregation.Controls.Add(Me.chkDisplayNotAvailableDataRow)
        Me.tabPageAggregation.Name = "tabPageAggregation"
        Me.tabPageAggregation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAggregation.UseVisualStyleBackColor = True
        Me.tabPageAggregation.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAggregation.Size = New System.Drawing.Size(600, 332)
        Me.tabPageAggregation.TabIndex = 0
        Me.tabPageAggregation.Text = "Aggregation"
        '
        'chkEnableAggregation
        '
        Me.chkEnableAggregation.AutoSize = True
        Me.chkEnableAggregation.Location = New System.Drawing.Point(10, 12)
        Me.chkEnableAggregation.Name = "chkEnableAggregation"
        Me.chkEnableAggregation.Size = New System.Drawing.Size(269, 17)
        Me.chkEnableAggregation.TabIndex = 0
        Me.chkEnableAggregation.Text = "Aggregate the data by time interval"
        Me.chkEnableAggregation.UseVisualStyleBackColor = True
        '
        'GroupBoxInterval
        '
        Me.GroupBoxInterval.Controls.Add(Me.Label1)
        Me.GroupBoxInterval.Controls.Add(Me.cmbIntervalValue)
        Me.GroupBoxInterval.Controls.Add(Me.cmbIntervalUnit)
        Me.GroupBoxInterval.Location = New System.Drawing.Point(10, 38)
        Me.GroupBoxInterval.Name = "GroupBoxInterval"
        Me.GroupBoxInterval.Size = New System.Drawing.Size(400, 60)
        Me.GroupBoxInterval.TabIndex = 1
        Me.GroupBoxInterval.Text = "Interval"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Every"
        '
        'cmbIntervalValue
        '
        Me.cmbIntervalValue.Items.AddRange(New Object() {"1", "2", "3", "5", "10", "15", "20", "30"})
        Me.cmbIntervalValue.Location = New System.Drawing.Point(60, 22)
        Me.cmbIntervalValue.Name = "cmbIntervalValue"
        Me.cmbIntervalValue.Size = New System.Drawing.Size(60, 21)
        Me.cmbIntervalValue.TabIndex = 1
        '
        'cmbIntervalUnit
        '
        Me.cmbIntervalUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervalUnit.Location = New System.Drawing.Point(130, 22)
        Me.cmbIntervalUnit.Name = "cmbIntervalUnit"
        Me.cmbIntervalUnit.Size = New System.Drawing.Size(120, 21)
        Me.cmbIntervalUnit.TabIndex = 2
        '
        'chkDisplayNoRecordDataRow
        '
        Me.chkDisplayNoRecordDataRow.AutoSize = True
        Me.chkDisplayNoRecordDataRow.Location = New System.Drawing.Point(10, 110)
        Me.chkDisplayNoRecordDataRow.Name = "chkDisplayNoRecordDataRow"
        Me.chkDisplayNoRecordDataRow.Size = New System.Drawing.Size(192, 17)
        Me.chkDisplayNoRecordDataRow.TabIndex = 2
        Me.chkDisplayNoRecordDataRow.Text = "Show rows with no record"
        Me.chkDisplayNoRecordDataRow.UseVisualStyleBackColor = True
        '
        'chkDisplayNotAvailableDataRow
        '
        Me.chkDisplayNotAvailableDataRow.AutoSize = True
        Me.chkDisplayNotAvailableDataRow.Location = New System.Drawing.Point(10, 134)
        Me.chkDisplayNotAvailableDataRow.Name = "chkDisplayNotAvailableDataRow"
        Me.chkDisplayNotAvailableDataRow.Size = New System.Drawing.Size(255, 17)
        Me.chkDisplayNotAvailableDataRow.TabIndex = 3
        Me.chkDisplayNotAvailableDataRow.Text = "Show rows with not-available data"
        Me.chkDisplayNotAvailableDataRow.UseVisualStyleBackColor = True
        '
        'tabPageColumns
        '
        Me.tabPageColumns.Controls.Add(Me.lstColumns)
        Me.tabPageColumns.Controls.Add(Me.btnAddColumn)
        Me.tabPageColumns.Controls.Add(Me.btnModifyColumn)
        Me.tabPageColumns.Controls.Add(Me.btnDeleteColumn)
        Me.tabPageColumns.Controls.Add(Me.btnMoveFirst)
        Me.tabPageColumns.Controls.Add(Me.btnMovePrevious)
        Me.tabPageColumns.Controls.Add(Me.btnMoveNext)
        Me.tabPageColumns.Controls.Add(Me.btnMoveLast)
        Me.tabPageColumns.Name = "tabPageColumns"
        Me.tabPageColumns.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageColumns.UseVisualStyleBackColor = True
        Me.tabPageColumns.Location = New System.Drawing.Point(4, 22)
        Me.tabPageColumns.Size = New System.Drawing.Size(600, 332)
        Me.tabPageColumns.TabIndex = 1
        Me.tabPageColumns.Text = "Columns"
        '
        'lstColumns
        '
        Me.lstColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18})
        Me.lstColumns.FullRowSelect = True
        Me.lstColumns.HideSelection = False
        Me.lstColumns.MultiSelect = False
        Me.lstColumns.View = System.Windows.Forms.View.Details
        Me.lstColumns.Location = New System.Drawing.Point(8, 8)
        Me.lstColumns.Name = "lstColumns"
        Me.lstColumns.Size = New System.Drawing.Size(490, 314)
        Me.lstColumns.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Field"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Title 1"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Title 2"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Calculation"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Width"
        Me.ColumnHeader6.Width = 70
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Format"
        Me.ColumnHeader7.Width = 70
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Statistics"
        Me.ColumnHeader8.Width = 70
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Not available"
        Me.ColumnHeader9.Width = 70
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Ignore no data"
        Me.ColumnHeader10.Width = 70
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Ignore not available"
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Regression"
        Me.ColumnHeader12.Width = 70
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Regress no record"
        Me.ColumnHeader13.Width = 70
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Regress no data"
        Me.ColumnHeader14.Width = 70
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Regress not available"
        Me.ColumnHeader15.Width = 70
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "No record mark"
        Me.ColumnHeader16.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "No data mark"
        Me.ColumnHeader17.Width = 70
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Not available mark"
        Me.ColumnHeader18.Width = 70
        '
        'btnAddColumn
        '
        Me.btnAddColumn.Location = New System.Drawing.Point(506, 8)
        Me.btnAddColumn.Name = "btnAddColumn"
        Me.btnAddColumn.Size = New System.Drawing.Size(84, 25)
        Me.btnAddColumn.TabIndex = 1
        Me.btnAddColumn.Text = "Add..."
        Me.btnAddColumn.UseVisualStyleBackColor = True
        '
        'btnModifyColumn
        '
        Me.btnModifyColumn.Location = New System.Drawing.Point(506, 38)
        Me.btnModifyColumn.Name = "btnModifyColumn"
        Me.btnModifyColumn.Size = New System.Drawing.Size(84, 25)
        Me.btnModifyColumn.TabIndex = 2
        Me.btnModifyColumn.Text = "Modify..."
        Me.btnModifyColumn.UseVisualStyleBackColor = True
        '
        'btnDeleteColumn
        '
        Me.btnDeleteColumn.Location = New System.Drawing.Point(506, 68)
        Me.btnDeleteColumn.Name = "btnDeleteColumn"
        Me.btnDeleteColumn.Size = New System.Drawing.Size(84, 25)
        Me.btnDeleteColumn.TabIndex = 3
        Me.btnDeleteColumn.Text = "Delete"
        Me.btnDeleteColumn.UseVisualStyleBackColor = True
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.Location = New System.Drawing.Point(506, 130)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(84, 25)
        Me.btnMoveFirst.TabIndex = 4
        Me.btnMoveFirst.Text = "First"
        Me.btnMoveFirst.UseVisualStyleBackColor = True
        '
        'btnMovePrevious
        '
        Me.btnMovePrevious.Location = New System.Drawing.Point(506, 160)
        Me.btnMovePrevious.Name = "btnMovePrevious"
        Me.btnMovePrevious.Size = New System.Drawing.Size(84, 25)
        Me.btnMovePrevious.TabIndex = 5
        Me.btnMovePrevious.Text = "Up"
        Me.btnMovePrevious.UseVisualStyleBackColor = True
        '
        'btnMoveNext
        '
        Me.btnMoveNext.Location = New System.Drawing.Point(506, 190)
        Me.btnMoveNext.Name = "btnMoveNext"
        Me.btnMoveNext.Size = New System.Drawing.Size(84, 25)
        Me.btnMoveNext.TabIndex = 6
        Me.btnMoveNext.Text = "Down"
        Me.btnMoveNext.UseVisualStyleBackColor = True
        '
        'btnMoveLast
        '
        Me.btnMoveLast.Location = New System.Drawing.Point(506, 220)
        Me.btnMoveLast.Name = "btnMoveLast"
        Me.btnMoveLast.Size = New System.Drawing.Size(84, 25)
        Me.btnMoveLast.TabIndex = 7
        Me.btnMoveLast.Text = "Last"
        Me.btnMoveLast.UseVisualStyleBackColor = True
        '
        'tabPageColumnAttr
        '
        Me.tabPageColumnAttr.Controls.Add(Me.LabelColumnTitle1)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnTitle1Attr)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnTitle1Color)
        Me.tabPageColumnAttr.Controls.Add(Me.btnColumnTitle1Attr)
        Me.tabPageColumnAttr.Controls.Add(Me.LabelColumnTitle2)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnTitle2Attr)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnTitle2Color)
        Me.tabPageColumnAttr.Controls.Add(Me.btnColumnTitle2Attr)
        Me.tabPageColumnAttr.Controls.Add(Me.LabelColumnData)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnDataAttr)
        Me.tabPageColumnAttr.Controls.Add(Me.lblColumnDataColor)
        Me.tabPageColumnAttr.Controls.Add(Me.btnColumnDataAttr)
        Me.tabPageColumnAttr.Name = "tabPageColumnAttr"
        Me.tabPageColumnAttr.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageColumnAttr.UseVisualStyleBackColor = True
        Me.tabPageColumnAttr.Location = New System.Drawing.Point(4, 22)
        Me.tabPageColumnAttr.Size = New System.Drawing.Size(600, 332)
        Me.tabPageColumnAttr.TabIndex = 2
        Me.tabPageColumnAttr.Text = "Column attributes"
        '
        'LabelColumnTitle1
        '
        Me.LabelColumnTitle1.AutoSize = True
        Me.LabelColumnTitle1.Location = New System.Drawing.Point(10, 24)
        Me.LabelColumnTitle1.Name = "LabelColumnTitle1"
        Me.LabelColumnTitle1.TabIndex = 0
        Me.LabelColumnTitle1.Text = "Column title 1"
        '
        'lblColumnTitle1Attr
        '
        Me.lblColumnTitle1Attr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColumnTitle1Attr.Location = New System.Drawing.Point(130, 20)
        Me.lblColumnTitle1Attr.Name = "lblColumnTitle1Attr"
        Me.lblColumnTitle1Attr.Size = New System.Drawing.Size(300, 20)
        Me.lblColumnTitle1Attr.TabIndex = 1
        '
        'lblColumnTitle1Color
        '
        Me.lblColumnTitle1Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColumnTitle1Color.Location = New System.Drawing.Point(436, 20)
        Me.lblColumnTitle1Color.Name = "lblColumnTitle1Color"
        Me.lblColumnTitle1Color.Size = New System.Drawing.Size(25, 20)
        Me.lblColumnTitle1Color.TabIndex = 2
        '
        'btnColumnTitle1Attr
        '
        Me.btnColumnTitle1Attr.Location = New System.Drawing.Point(470, 18)
        Me.btnColumnTitle1Attr.Name = "btnColumnTitle1Attr"
        Me.btnColumnTitle1Attr.Size = New System.Drawing.Size(80, 23)
        Me.btnColumnTitle1Attr.TabIndex = 3
        Me.btnColumnTitle1Attr.Text = "Font..."
        Me.btnColumnTitle1Attr.UseVisualStyleBackColor = True
        '
        'LabelColumnTitle2
        '
        Me.LabelColumnTitle2.AutoSize = True
        Me.LabelColumnTitle2.Location = New System.Drawing.Point(10, 56)
        Me.LabelColumnTitle2.Name = "LabelColumnTitle2"
        Me.LabelColumnTitle2.TabIndex = 4
        Me.LabelColumnTitle2.Text = "Column title 2"
        '
        'lblColumnTitle2Attr
        '
        Me.lblColumnTitle2Attr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColumnTitle2Attr.Location = New System.Drawing.Point(130, 52)
        Me.lblColumnTitle2Attr.Name = "lblColumnTitle2Attr"
        Me.lblColumnTitle2Attr.Size = New System.Drawing.Size(300, 20)
        Me.lblColumnTitle2Attr.TabIndex = 5
        '
        'lblColumnTitle2Color
        '
        Me.lblColumnTitle2Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColumnTitle2Color.Location = New System.Drawing.Point(436, 52)
        Me.lblColumnTitle2Color.Name = "lblColumnTitle2Color"
        Me.lblColumnTitle2Color.Size = New System.Drawing.Size(25, 20)
        Me.lblColumnTitle2Color.TabIndex = 6
        '
        'btnColumnTitle2Attr
        '
        Me.btnColumnTitle2Attr.Location = New System.Drawing.Point(470, 50)
        Me.btnColumnTitle2Attr.Name = "btnColumnTitle2Attr"
        Me.btnColumnTitle2Attr.Size = New System.Drawing.Size(80, 23)
        Me.btnColumnTitle2Attr.TabIndex = 7
        Me.btnColumnTitle2Attr.Text = "Font..."
        Me.btnColumnTitle2Attr.UseVisualStyleBackColor = True
        '
        'LabelColumnData
        '
        Me.LabelColumnData.AutoSize = True
        Me.LabelColumnData.Location = New System.Drawing.Point(10, 88)
        Me.LabelColumnData.Name = "LabelColumnData"
        Me.LabelColumnData.TabIndex = 8
        Me.LabelColumnData.Text = "Column data"
        '
        'lblColumnDataAttr
        '
        Me.lblColumnDataAttr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColumnDataAttr.Location = New System.Drawing.Point(130, 84)
        Me.lblColumnDataAttr.Name = "lblColumnDataAttr"
        Me.lblColumnDataAttr.Size = New System.Drawing.Size(300, 20)
        Me.lblColumnDataAttr.TabIndex = 9
        '
        'lblColumnDataColor
        '
        Me.lblColumnDataColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColumnDataColor.Location = New System.Drawing.Point(436, 84)
        Me.lblColumnDataColor.Name = "lblColumnDataColor"
        Me.lblColumnDataColor.Size = New System.Drawing.Size(25, 20)
        Me.lblColumnDataColor.TabIndex = 10
        '
        'btnColumnDataAttr
        '
        Me.btnColumnDataAttr.Location = New System.Drawing.Point(470, 82)
        Me.btnColumnDataAttr.Name = "btnColumnDataAttr"
        Me.btnColumnDataAttr.Size = New System.Drawing.Size(80, 23)
        Me.btnColumnDataAttr.TabIndex = 11
        Me.btnColumnDataAttr.Text = "Font..."
        Me.btnColumnDataAttr.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(456, 370)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(539, 370)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigTcfColumnList
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(620, 402)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigTcfColumnList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text Report Settings"
        Me.tabPageColumnAttr.ResumeLayout(False)
        Me.tabPageColumnAttr.PerformLayout()
        Me.tabPageColumns.ResumeLayout(False)
        Me.tabPageColumns.PerformLayout()
        Me.GroupBoxInterval.ResumeLayout(False)
        Me.GroupBoxInterval.PerformLayout()
        Me.tabPageAggregation.ResumeLayout(False)
        Me.tabPageAggregation.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents tabPageAggregation As System.Windows.Forms.TabPage
    Friend WithEvents chkEnableAggregation As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxInterval As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbIntervalValue As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIntervalUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkDisplayNoRecordDataRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayNotAvailableDataRow As System.Windows.Forms.CheckBox
    Friend WithEvents tabPageColumns As System.Windows.Forms.TabPage
    Friend WithEvents lstColumns As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddColumn As System.Windows.Forms.Button
    Friend WithEvents btnModifyColumn As System.Windows.Forms.Button
    Friend WithEvents btnDeleteColumn As System.Windows.Forms.Button
    Friend WithEvents btnMoveFirst As System.Windows.Forms.Button
    Friend WithEvents btnMovePrevious As System.Windows.Forms.Button
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents btnMoveLast As System.Windows.Forms.Button
    Friend WithEvents tabPageColumnAttr As System.Windows.Forms.TabPage
    Friend WithEvents LabelColumnTitle1 As System.Windows.Forms.Label
    Friend WithEvents lblColumnTitle1Attr As System.Windows.Forms.Label
    Friend WithEvents lblColumnTitle1Color As System.Windows.Forms.Label
    Friend WithEvents btnColumnTitle1Attr As System.Windows.Forms.Button
    Friend WithEvents LabelColumnTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblColumnTitle2Attr As System.Windows.Forms.Label
    Friend WithEvents lblColumnTitle2Color As System.Windows.Forms.Label
    Friend WithEvents btnColumnTitle2Attr As System.Windows.Forms.Button
    Friend WithEvents LabelColumnData As System.Windows.Forms.Label
    Friend WithEvents lblColumnDataAttr As System.Windows.Forms.Label
    Friend WithEvents lblColumnDataColor As System.Windows.Forms.Label
    Friend WithEvents btnColumnDataAttr As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
