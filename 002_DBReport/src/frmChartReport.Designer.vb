Partial Public Class frmChartReport
	Inherits System.Windows.Forms.Form

	'Windows 窗体重写 Dispose，以进行清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Friend WithEvents DataGrid As System.Windows.Forms.DataGrid
	Friend WithEvents ImageList As System.Windows.Forms.ImageList
	Friend WithEvents picChart As System.Windows.Forms.PictureBox
	Friend WithEvents Splitter As System.Windows.Forms.Splitter
	Friend WithEvents PanelPicture As System.Windows.Forms.Panel
	Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
	Friend WithEvents ToolStripButtonCursorMoveFirst As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButtonCursorMovePrevious As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButtonCursorMoveNext As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButtonCursorMoveLast As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripLabelCursorPosition As System.Windows.Forms.ToolStripLabel

	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChartReport))
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.Splitter = New System.Windows.Forms.Splitter()
		Me.DataGrid = New System.Windows.Forms.DataGrid()
		Me.picChart = New System.Windows.Forms.PictureBox()
		Me.PanelPicture = New System.Windows.Forms.Panel()
		Me.ToolStrip = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButtonCursorMoveFirst = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButtonCursorMovePrevious = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripLabelCursorPosition = New System.Windows.Forms.ToolStripLabel()
		Me.ToolStripButtonCursorMoveNext = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButtonCursorMoveLast = New System.Windows.Forms.ToolStripButton()
		CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picChart, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PanelPicture.SuspendLayout()
		Me.ToolStrip.SuspendLayout()
		Me.SuspendLayout()
		'
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList.Images.SetKeyName(0, "")
		'
		'Splitter
		'
		Me.Splitter.Cursor = System.Windows.Forms.Cursors.HSplit
		Me.Splitter.Dock = System.Windows.Forms.DockStyle.Top
		Me.Splitter.Location = New System.Drawing.Point(0, 280)
		Me.Splitter.Name = "Splitter"
		Me.Splitter.Size = New System.Drawing.Size(747, 6)
		Me.Splitter.TabIndex = 2
		Me.Splitter.TabStop = False
		'
		'DataGrid
		'
		Me.DataGrid.DataMember = ""
		Me.DataGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DataGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGrid.Location = New System.Drawing.Point(0, 286)
		Me.DataGrid.Name = "DataGrid"
		Me.DataGrid.RowHeaderWidth = 20
		Me.DataGrid.Size = New System.Drawing.Size(747, 62)
		Me.DataGrid.TabIndex = 5
		'
		'picChart
		'
		Me.picChart.InitialImage = CType(resources.GetObject("picChart.InitialImage"), System.Drawing.Image)
		Me.picChart.Location = New System.Drawing.Point(0, 20)
		Me.picChart.Name = "picChart"
		Me.picChart.Size = New System.Drawing.Size(623, 216)
		Me.picChart.TabIndex = 2
		Me.picChart.TabStop = False
		'
		'PanelPicture
		'
		Me.PanelPicture.BackColor = System.Drawing.SystemColors.Control
		Me.PanelPicture.Controls.Add(Me.ToolStrip)
		Me.PanelPicture.Controls.Add(Me.picChart)
		Me.PanelPicture.Dock = System.Windows.Forms.DockStyle.Top
		Me.PanelPicture.Location = New System.Drawing.Point(0, 0)
		Me.PanelPicture.Name = "PanelPicture"
		Me.PanelPicture.Size = New System.Drawing.Size(747, 280)
		Me.PanelPicture.TabIndex = 1
		'
		'ToolStrip
		'
		Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonCursorMoveFirst, Me.ToolStripButtonCursorMovePrevious, Me.ToolStripLabelCursorPosition, Me.ToolStripButtonCursorMoveNext, Me.ToolStripButtonCursorMoveLast})
		Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip.Name = "ToolStrip"
		Me.ToolStrip.Size = New System.Drawing.Size(747, 25)
		Me.ToolStrip.TabIndex = 3
		Me.ToolStrip.Text = "ToolStrip"
		'
		'ToolStripButtonCursorMoveFirst
		'
		Me.ToolStripButtonCursorMoveFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonCursorMoveFirst.Image = CType(resources.GetObject("ToolStripButtonCursorMoveFirst.Image"), System.Drawing.Image)
		Me.ToolStripButtonCursorMoveFirst.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonCursorMoveFirst.Name = "ToolStripButtonCursorMoveFirst"
		Me.ToolStripButtonCursorMoveFirst.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButtonCursorMoveFirst.ToolTipText = "Cursor Move First"
		'
		'ToolStripButtonCursorMovePrevious
		'
		Me.ToolStripButtonCursorMovePrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonCursorMovePrevious.Image = CType(resources.GetObject("ToolStripButtonCursorMovePrevious.Image"), System.Drawing.Image)
		Me.ToolStripButtonCursorMovePrevious.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonCursorMovePrevious.Name = "ToolStripButtonCursorMovePrevious"
		Me.ToolStripButtonCursorMovePrevious.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButtonCursorMovePrevious.ToolTipText = "Cursror Move Left "
		'
		'ToolStripLabelCursorPosition
		'
		Me.ToolStripLabelCursorPosition.AutoSize = False
		Me.ToolStripLabelCursorPosition.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ToolStripLabelCursorPosition.Name = "ToolStripLabelCursorPosition"
		Me.ToolStripLabelCursorPosition.Size = New System.Drawing.Size(64, 22)
		'
		'ToolStripButtonCursorMoveNext
		'
		Me.ToolStripButtonCursorMoveNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonCursorMoveNext.Image = CType(resources.GetObject("ToolStripButtonCursorMoveNext.Image"), System.Drawing.Image)
		Me.ToolStripButtonCursorMoveNext.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonCursorMoveNext.Name = "ToolStripButtonCursorMoveNext"
		Me.ToolStripButtonCursorMoveNext.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButtonCursorMoveNext.ToolTipText = "Cursor Move Right"
		'
		'ToolStripButtonCursorMoveLast
		'
		Me.ToolStripButtonCursorMoveLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButtonCursorMoveLast.Image = CType(resources.GetObject("ToolStripButtonCursorMoveLast.Image"), System.Drawing.Image)
		Me.ToolStripButtonCursorMoveLast.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButtonCursorMoveLast.Name = "ToolStripButtonCursorMoveLast"
		Me.ToolStripButtonCursorMoveLast.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButtonCursorMoveLast.ToolTipText = "Cursor Move Last"
		'
		'frmChartReport
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
		Me.ClientSize = New System.Drawing.Size(747, 348)
		Me.Controls.Add(Me.DataGrid)
		Me.Controls.Add(Me.Splitter)
		Me.Controls.Add(Me.PanelPicture)
		Me.HelpButton = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChartReport"
		Me.Text = "Chart Report"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picChart, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PanelPicture.ResumeLayout(False)
		Me.PanelPicture.PerformLayout()
		Me.ToolStrip.ResumeLayout(False)
		Me.ToolStrip.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

End Class
