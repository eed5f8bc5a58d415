<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLstChart
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents piclstchart As System.Windows.Forms.PictureBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelPicture As System.Windows.Forms.Panel
    Friend WithEvents DataGrid As System.Windows.Forms.DataGrid
    Friend WithEvents cbxPageNo As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnPrintPreview As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLstChart))
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.PanelPicture = New System.Windows.Forms.Panel()
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.toolbtnPrintPreview = New System.Windows.Forms.ToolBarButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnPrintPreview = New System.Windows.Forms.Button()
        Me.cbxPageNo = New System.Windows.Forms.ComboBox()
        Me.piclstchart = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.DataGrid = New System.Windows.Forms.DataGrid()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PanelPicture.SuspendLayout()
        CType(Me.piclstchart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(344, 56)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(80, 27)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "　重新整理"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'PanelPicture
        '
        Me.PanelPicture.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPicture.Controls.Add(Me.ToolBar)
        Me.PanelPicture.Controls.Add(Me.Button1)
        Me.PanelPicture.Controls.Add(Me.btnPrintPreview)
        Me.PanelPicture.Controls.Add(Me.cbxPageNo)
        Me.PanelPicture.Controls.Add(Me.piclstchart)
        Me.PanelPicture.Controls.Add(Me.btnRefresh)
        Me.PanelPicture.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPicture.Location = New System.Drawing.Point(0, 0)
        Me.PanelPicture.Name = "PanelPicture"
        Me.PanelPicture.Size = New System.Drawing.Size(748, 213)
        Me.PanelPicture.TabIndex = 1
        '
        'ToolBar
        '
        Me.ToolBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnPrintPreview})
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(748, 30)
        Me.ToolBar.TabIndex = 8
        Me.ToolBar.TabStop = True
        '
        'toolbtnPrintPreview
        '
        Me.toolbtnPrintPreview.ImageIndex = 0
        Me.toolbtnPrintPreview.Name = "toolbtnPrintPreview"
        Me.toolbtnPrintPreview.ToolTipText = "Print Preview"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 20)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Button1"
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintPreview.Image = CType(resources.GetObject("btnPrintPreview.Image"), System.Drawing.Image)
        Me.btnPrintPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintPreview.Location = New System.Drawing.Point(248, 56)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(80, 27)
        Me.btnPrintPreview.TabIndex = 6
        Me.btnPrintPreview.Text = "　預覽列印"
        Me.btnPrintPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrintPreview.UseVisualStyleBackColor = False
        '
        'cbxPageNo
        '
        Me.cbxPageNo.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cbxPageNo.Location = New System.Drawing.Point(536, 64)
        Me.cbxPageNo.Name = "cbxPageNo"
        Me.cbxPageNo.Size = New System.Drawing.Size(72, 20)
        Me.cbxPageNo.TabIndex = 5
        Me.cbxPageNo.Text = "1"
        '
        'piclstchart
        '
        Me.piclstchart.Location = New System.Drawing.Point(200, 96)
        Me.piclstchart.Name = "piclstchart"
        Me.piclstchart.Size = New System.Drawing.Size(80, 72)
        Me.piclstchart.TabIndex = 2
        Me.piclstchart.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 213)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(748, 6)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'DataGrid
        '
        Me.DataGrid.DataMember = ""
        Me.DataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid.Location = New System.Drawing.Point(0, 219)
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.RowHeaderWidth = 20
        Me.DataGrid.Size = New System.Drawing.Size(748, 402)
        Me.DataGrid.TabIndex = 5
        '
        'frmLstChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(748, 621)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelPicture)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLstChart"
        Me.Text = "frmLstChart"
        Me.PanelPicture.ResumeLayout(False)
        Me.PanelPicture.PerformLayout()
        CType(Me.piclstchart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
