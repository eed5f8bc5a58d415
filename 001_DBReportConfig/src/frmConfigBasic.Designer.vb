Partial Class frmConfigBasic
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
        Me.GroupBoxTitle = New System.Windows.Forms.GroupBox()
        Me.LabelTitle1 = New System.Windows.Forms.Label()
        Me.txtReportTitle1 = New System.Windows.Forms.TextBox()
        Me.btnTitle1Marco = New System.Windows.Forms.Button()
        Me.btnTitle1Attr = New System.Windows.Forms.Button()
        Me.lblReportTitle1Attr = New System.Windows.Forms.Label()
        Me.lblReportTitle1Color = New System.Windows.Forms.Label()
        Me.LabelTitle2 = New System.Windows.Forms.Label()
        Me.txtReportTitle2 = New System.Windows.Forms.TextBox()
        Me.btnTitle2Marco = New System.Windows.Forms.Button()
        Me.btnTitle2Attr = New System.Windows.Forms.Button()
        Me.lblReportTitle2Attr = New System.Windows.Forms.Label()
        Me.lblReportTitle2Color = New System.Windows.Forms.Label()
        Me.GroupBoxDataSource = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDBType = New System.Windows.Forms.Label()
        Me.btnDataSource = New System.Windows.Forms.Button()
        Me.btnDataSourceDetail = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDBFilePath = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDBTableName = New System.Windows.Forms.Label()
        Me.GroupBoxOpenFile = New System.Windows.Forms.GroupBox()
        Me.chkEnableOpenFileDialog = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtOpenFileDialogInitialFolder = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOpenFileDialogSkeleton = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOpenFileDialogSkeletonDescription = New System.Windows.Forms.TextBox()
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbDateOrderType = New System.Windows.Forms.ComboBox()
        Me.chkIsTaiwanYear = New System.Windows.Forms.CheckBox()
        Me.GroupBoxPage = New System.Windows.Forms.GroupBox()
        Me.rdoPortrait = New System.Windows.Forms.RadioButton()
        Me.rdoLandscape = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudLeftMargin = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudRightMargin = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudTopMargin = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudBottomMargin = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBoxTitle.SuspendLayout()
        Me.GroupBoxDataSource.SuspendLayout()
        Me.GroupBoxOpenFile.SuspendLayout()
        Me.GroupBoxDate.SuspendLayout()
        Me.GroupBoxPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxTitle
        '
        Me.GroupBoxTitle.Controls.Add(Me.LabelTitle1)
        Me.GroupBoxTitle.Controls.Add(Me.txtReportTitle1)
        Me.GroupBoxTitle.Controls.Add(Me.btnTitle1Marco)
        Me.GroupBoxTitle.Controls.Add(Me.btnTitle1Attr)
        Me.GroupBoxTitle.Controls.Add(Me.lblReportTitle1Attr)
        Me.GroupBoxTitle.Controls.Add(Me.lblReportTitle1Color)
        Me.GroupBoxTitle.Controls.Add(Me.LabelTitle2)
        Me.GroupBoxTitle.Controls.Add(Me.txtReportTitle2)
        Me.GroupBoxTitle.Controls.Add(Me.btnTitle2Marco)
        Me.GroupBoxTitle.Controls.Add(Me.btnTitle2Attr)
        Me.GroupBoxTitle.Controls.Add(Me.lblReportTitle2Attr)
        Me.GroupBoxTitle.Controls.Add(Me.lblReportTitle2Color)
        Me.GroupBoxTitle.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxTitle.Name = "GroupBoxTitle"
        Me.GroupBoxTitle.Size = New System.Drawing.Size(504, 132)
        Me.GroupBoxTitle.TabIndex = 0
        Me.GroupBoxTitle.Text = "Report titles"
        '
        'LabelTitle1
        '
        Me.LabelTitle1.AutoSize = True
        Me.LabelTitle1.Location = New System.Drawing.Point(10, 24)
        Me.LabelTitle1.Name = "LabelTitle1"
        Me.LabelTitle1.TabIndex = 0
        Me.LabelTitle1.Text = "Title 1"
        '
        'txtReportTitle1
        '
        Me.txtReportTitle1.Location = New System.Drawing.Point(80, 20)
        Me.txtReportTitle1.Name = "txtReportTitle1"
        Me.txtReportTitle1.Size = New System.Drawing.Size(250, 20)
        Me.txtReportTitle1.TabIndex = 1
        '
        'btnTitle1Marco
        '
        Me.btnTitle1Marco.Location = New System.Drawing.Point(336, 18)
        Me.btnTitle1Marco.Name = "btnTitle1Marco"
        Me.btnTitle1Marco.Size = New System.Drawing.Size(75, 23)
        Me.btnTitle1Marco.TabIndex = 2
        Me.btnTitle1Marco.Text = "Macro..."
        Me.btnTitle1Marco.UseVisualStyleBackColor = True
        '
        'btnTitle1Attr
        '
        Me.btnTitle1Attr.Location = New System.Drawing.Point(416, 18)
        Me.btnTitle1Attr.Name = "btnTitle1Attr"
        Me.btnTitle1Attr.Size = New System.Drawing.Size(75, 23)
        Me.btnTitle1Attr.TabIndex = 3
        Me.btnTitle1Attr.Text = "Font..."
        Me.btnTitle1Attr.UseVisualStyleBackColor = True
        '
        'lblReportTitle1Attr
        '
        Me.lblReportTitle1Attr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReportTitle1Attr.Location = New System.Drawing.Point(80, 46)
        Me.lblReportTitle1Attr.Name = "lblReportTitle1Attr"
        Me.lblReportTitle1Attr.Size = New System.Drawing.Size(330, 20)
        Me.lblReportTitle1Attr.TabIndex = 4
        '
        'lblReportTitle1Color
        '
        Me.lblReportTitle1Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReportTitle1Color.Location = New System.Drawing.Point(416, 46)
        Me.lblReportTitle1Color.Name = "lblReportTitle1Color"
        Me.lblReportTitle1Color.Size = New System.Drawing.Size(25, 20)
        Me.lblReportTitle1Color.TabIndex = 5
        '
        'LabelTitle2
        '
        Me.LabelTitle2.AutoSize = True
        Me.LabelTitle2.Location = New System.Drawing.Point(10, 80)
        Me.LabelTitle2.Name = "LabelTitle2"
        Me.LabelTitle2.TabIndex = 6
        Me.LabelTitle2.Text = "Title 2"
        '
        'txtReportTitle2
        '
        Me.txtReportTitle2.Location = New System.Drawing.Point(80, 76)
        Me.txtReportTitle2.Name = "txtReportTitle2"
        Me.txtReportTitle2.Size = New System.Drawing.Size(250, 20)
        Me.txtReportTitle2.TabIndex = 7
        '
        'btnTitle2Marco
        '
        Me.btnTitle2Marco.Location = New System.Drawing.Point(336, 74)
        Me.btnTitle2Marco.Name = "btnTitle2Marco"
        Me.btnTitle2Marco.Size = New System.Drawing.Size(75, 23)
        Me.btnTitle2Marco.TabIndex = 8
        Me.btnTitle2Marco.Text = "Macro..."
        Me.btnTitle2Marco.UseVisualStyleBackColor = True
        '
        'btnTitle2Attr
        '
        Me.btnTitle2Attr.Location = New System.Drawing.Point(416, 74)
        Me.btnTitle2Attr.Name = "btnTitle2Attr"
        Me.btnTitle2Attr.Size = New System.Drawing.Size(75, 23)
        Me.btnTitle2Attr.TabIndex = 9
        Me.btnTitle2Attr.Text = "Font..."
        Me.btnTitle2Attr.UseVisualStyleBackColor = True
        '
        'lblReportTitle2Attr
        '
        Me.lblReportTitle2Attr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReportTitle2Attr.Location = New System.Drawing.Point(80, 102)
        Me.lblReportTitle2Attr.Name = "lblReportTitle2Attr"
        Me.lblReportTitle2Attr.Size = New System.Drawing.Size(330, 20)
        Me.lblReportTitle2Attr.TabIndex = 10
        '
        'lblReportTitle2Color
        '
        Me.lblReportTitle2Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReportTitle2Color.Location = New System.Drawing.Point(416, 102)
        Me.lblReportTitle2Color.Name = "lblReportTitle2Color"
        Me.lblReportTitle2Color.Size = New System.Drawing.Size(25, 20)
        Me.lblReportTitle2Color.TabIndex = 11
        '
        'GroupBoxDataSource
        '
        Me.GroupBoxDataSource.Controls.Add(Me.Label1)
        Me.GroupBoxDataSource.Controls.Add(Me.lblDBType)
        Me.GroupBoxDataSource.Controls.Add(Me.btnDataSource)
        Me.GroupBoxDataSource.Controls.Add(Me.btnDataSourceDetail)
        Me.GroupBoxDataSource.Controls.Add(Me.Label2)
        Me.GroupBoxDataSource.Controls.Add(Me.lblDBFilePath)
        Me.GroupBoxDataSource.Controls.Add(Me.Label3)
        Me.GroupBoxDataSource.Controls.Add(Me.lblDBTableName)
        Me.GroupBoxDataSource.Location = New System.Drawing.Point(8, 146)
        Me.GroupBoxDataSource.Name = "GroupBoxDataSource"
        Me.GroupBoxDataSource.Size = New System.Drawing.Size(504, 104)
        Me.GroupBoxDataSource.TabIndex = 1
        Me.GroupBoxDataSource.Text = "Data source"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Database type"
        '
        'lblDBType
        '
        Me.lblDBType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDBType.Location = New System.Drawing.Point(130, 20)
        Me.lblDBType.Name = "lblDBType"
        Me.lblDBType.Size = New System.Drawing.Size(200, 20)
        Me.lblDBType.TabIndex = 1
        '
        'btnDataSource
        '
        Me.btnDataSource.Location = New System.Drawing.Point(336, 18)
        Me.btnDataSource.Name = "btnDataSource"
        Me.btnDataSource.Size = New System.Drawing.Size(75, 23)
        Me.btnDataSource.TabIndex = 2
        Me.btnDataSource.Text = "Change..."
        Me.btnDataSource.UseVisualStyleBackColor = True
        '
        'btnDataSourceDetail
        '
        Me.btnDataSourceDetail.Location = New System.Drawing.Point(416, 18)
        Me.btnDataSourceDetail.Name = "btnDataSourceDetail"
        Me.btnDataSourceDetail.Size = New System.Drawing.Size(75, 23)
        Me.btnDataSourceDetail.TabIndex = 3
        Me.btnDataSourceDetail.Text = "Details..."
        Me.btnDataSourceDetail.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "File or server"
        '
        'lblDBFilePath
        '
        Me.lblDBFilePath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDBFilePath.Location = New System.Drawing.Point(130, 46)
        Me.lblDBFilePath.Name = "lblDBFilePath"
        Me.lblDBFilePath.Size = New System.Drawing.Size(361, 20)
        Me.lblDBFilePath.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Table"
        '
        'lblDBTableName
        '
        Me.lblDBTableName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDBTableName.Location = New System.Drawing.Point(130, 72)
        Me.lblDBTableName.Name = "lblDBTableName"
        Me.lblDBTableName.Size = New System.Drawing.Size(200, 20)
        Me.lblDBTableName.TabIndex = 7
        '
        'GroupBoxOpenFile
        '
        Me.GroupBoxOpenFile.Controls.Add(Me.chkEnableOpenFileDialog)
        Me.GroupBoxOpenFile.Controls.Add(Me.Label4)
        Me.GroupBoxOpenFile.Controls.Add(Me.txtOpenFileDialogInitialFolder)
        Me.GroupBoxOpenFile.Controls.Add(Me.Label5)
        Me.GroupBoxOpenFile.Controls.Add(Me.txtOpenFileDialogSkeleton)
        Me.GroupBoxOpenFile.Controls.Add(Me.Label6)
        Me.GroupBoxOpenFile.Controls.Add(Me.txtOpenFileDialogSkeletonDescription)
        Me.GroupBoxOpenFile.Location = New System.Drawing.Point(8, 256)
        Me.GroupBoxOpenFile.Name = "GroupBoxOpenFile"
        Me.GroupBoxOpenFile.Size = New System.Drawing.Size(504, 104)
        Me.GroupBoxOpenFile.TabIndex = 2
        Me.GroupBoxOpenFile.Text = "Database file chosen at run time"
        '
        'chkEnableOpenFileDialog
        '
        Me.chkEnableOpenFileDialog.AutoSize = True
        Me.chkEnableOpenFileDialog.Location = New System.Drawing.Point(10, 20)
        Me.chkEnableOpenFileDialog.Name = "chkEnableOpenFileDialog"
        Me.chkEnableOpenFileDialog.Size = New System.Drawing.Size(430, 17)
        Me.chkEnableOpenFileDialog.TabIndex = 0
        Me.chkEnableOpenFileDialog.Text = "Let the user choose the database file when the report runs"
        Me.chkEnableOpenFileDialog.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Initial folder"
        '
        'txtOpenFileDialogInitialFolder
        '
        Me.txtOpenFileDialogInitialFolder.Location = New System.Drawing.Point(130, 44)
        Me.txtOpenFileDialogInitialFolder.Name = "txtOpenFileDialogInitialFolder"
        Me.txtOpenFileDialogInitialFolder.Size = New System.Drawing.Size(361, 20)
        Me.txtOpenFileDialogInitialFolder.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "File pattern"
        '
        'txtOpenFileDialogSkeleton
        '
        Me.txtOpenFileDialogSkeleton.Location = New System.Drawing.Point(130, 72)
        Me.txtOpenFileDialogSkeleton.Name = "txtOpenFileDialogSkeleton"
        Me.txtOpenFileDialogSkeleton.Size = New System.Drawing.Size(100, 20)
        Me.txtOpenFileDialogSkeleton.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Description"
        '
        'txtOpenFileDialogSkeletonDescription
        '
        Me.txtOpenFileDialogSkeletonDescription.Location = New System.Drawing.Point(320, 72)
        Me.txtOpenFileDialogSkeletonDescription.Name = "txtOpenFileDialogSkeletonDescription"
        Me.txtOpenFileDialogSkeletonDescription.Size = New System.Drawing.Size(171, 20)
        Me.txtOpenFileDialogSkeletonDescription.TabIndex = 6
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.Label7)
        Me.GroupBoxDate.Controls.Add(Me.cmbDateOrderType)
        Me.GroupBoxDate.Controls.Add(Me.chkIsTaiwanYear)
        Me.GroupBoxDate.Location = New System.Drawing.Point(8, 366)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(248, 110)
        Me.GroupBoxDate.TabIndex = 3
        Me.GroupBoxDate.Text = "Dates"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Date order"
        '
        'cmbDateOrderType
        '
        Me.cmbDateOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateOrderType.Items.AddRange(New Object() {"MM/dd/yyyy", "dd/MM/yyyy", "yyyy/MM/dd"})
        Me.cmbDateOrderType.Location = New System.Drawing.Point(90, 20)
        Me.cmbDateOrderType.Name = "cmbDateOrderType"
        Me.cmbDateOrderType.Size = New System.Drawing.Size(140, 21)
        Me.cmbDateOrderType.TabIndex = 1
        '
        'chkIsTaiwanYear
        '
        Me.chkIsTaiwanYear.AutoSize = True
        Me.chkIsTaiwanYear.Location = New System.Drawing.Point(10, 54)
        Me.chkIsTaiwanYear.Name = "chkIsTaiwanYear"
        Me.chkIsTaiwanYear.Size = New System.Drawing.Size(101, 17)
        Me.chkIsTaiwanYear.TabIndex = 2
        Me.chkIsTaiwanYear.Text = "Taiwan year"
        Me.chkIsTaiwanYear.UseVisualStyleBackColor = True
        '
        'GroupBoxPage
        '
        Me.GroupBoxPage.Controls.Add(Me.rdoPortrait)
        Me.GroupBoxPage.Controls.Add(Me.rdoLandscape)
        Me.GroupBoxPage.Controls.Add(Me.Label8)
        Me.GroupBoxPage.Controls.Add(Me.nudLeftMargin)
        Me.GroupBoxPage.Controls.Add(Me.Label9)
        Me.GroupBoxPage.Controls.Add(Me.nudRightMargin)
        Me.GroupBoxPage.Controls.Add(Me.Label10)
        Me.GroupBoxPage.Controls.Add(Me.nudTopMargin)
        Me.GroupBoxPage.Controls.Add(Me.Label11)
        Me.GroupBoxPage.Controls.Add(Me.nudBottomMargin)
        Me.GroupBoxPage.Location = New System.Drawing.Point(264, 366)
        Me.GroupBoxPage.Name = "GroupBoxPage"
        Me.GroupBoxPage.Size = New System.Drawing.Size(248, 110)
        Me.GroupBoxPage.TabIndex = 4
        Me.GroupBoxPage.Text = "Printed page"
        '
        'rdoPortrait
        '
        Me.rdoPortrait.AutoSize = True
        Me.rdoPortrait.Location = New System.Drawing.Point(10, 20)
        Me.rdoPortrait.Name = "rdoPortrait"
        Me.rdoPortrait.Size = New System.Drawing.Size(80, 17)
        Me.rdoPortrait.TabIndex = 0
        Me.rdoPortrait.Text = "Portrait"
        Me.rdoPortrait.UseVisualStyleBackColor = True
        '
        'rdoLandscape
        '
        Me.rdoLandscape.AutoSize = True
        Me.rdoLandscape.Location = New System.Drawing.Point(120, 20)
        Me.rdoLandscape.Name = "rdoLandscape"
        Me.rdoLandscape.Size = New System.Drawing.Size(87, 17)
        Me.rdoLandscape.TabIndex = 1
        Me.rdoLandscape.Text = "Landscape"
        Me.rdoLandscape.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Left"
        '
        'nudLeftMargin
        '
        Me.nudLeftMargin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLeftMargin.Location = New System.Drawing.Point(55, 46)
        Me.nudLeftMargin.Name = "nudLeftMargin"
        Me.nudLeftMargin.Size = New System.Drawing.Size(60, 20)
        Me.nudLeftMargin.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(125, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Right"
        '
        'nudRightMargin
        '
        Me.nudRightMargin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudRightMargin.Location = New System.Drawing.Point(175, 46)
        Me.nudRightMargin.Name = "nudRightMargin"
        Me.nudRightMargin.Size = New System.Drawing.Size(60, 20)
        Me.nudRightMargin.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Top"
        '
        'nudTopMargin
        '
        Me.nudTopMargin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTopMargin.Location = New System.Drawing.Point(55, 76)
        Me.nudTopMargin.Name = "nudTopMargin"
        Me.nudTopMargin.Size = New System.Drawing.Size(60, 20)
        Me.nudTopMargin.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(125, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Bottom"
        '
        'nudBottomMargin
        '
        Me.nudBottomMargin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBottomMargin.Location = New System.Drawing.Point(175, 76)
        Me.nudBottomMargin.Name = "nudBottomMargin"
        Me.nudBottomMargin.Size = New System.Drawing.Size(60, 20)
        Me.nudBottomMargin.TabIndex = 9
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(356, 484)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(437, 484)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigBasic
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 517)
        Me.Controls.Add(Me.GroupBoxTitle)
        Me.Controls.Add(Me.GroupBoxDataSource)
        Me.Controls.Add(Me.GroupBoxOpenFile)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.GroupBoxPage)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigBasic"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Basic Settings"
        Me.GroupBoxPage.ResumeLayout(False)
        Me.GroupBoxPage.PerformLayout()
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBoxDate.PerformLayout()
        Me.GroupBoxOpenFile.ResumeLayout(False)
        Me.GroupBoxOpenFile.PerformLayout()
        Me.GroupBoxDataSource.ResumeLayout(False)
        Me.GroupBoxDataSource.PerformLayout()
        Me.GroupBoxTitle.ResumeLayout(False)
        Me.GroupBoxTitle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxTitle As System.Windows.Forms.GroupBox
    Friend WithEvents LabelTitle1 As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle1 As System.Windows.Forms.TextBox
    Friend WithEvents btnTitle1Marco As System.Windows.Forms.Button
    Friend WithEvents btnTitle1Attr As System.Windows.Forms.Button
    Friend WithEvents lblReportTitle1Attr As System.Windows.Forms.Label
    Friend WithEvents lblReportTitle1Color As System.Windows.Forms.Label
    Friend WithEvents LabelTitle2 As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle2 As System.Windows.Forms.TextBox
    Friend WithEvents btnTitle2Marco As System.Windows.Forms.Button
    Friend WithEvents btnTitle2Attr As System.Windows.Forms.Button
    Friend WithEvents lblReportTitle2Attr As System.Windows.Forms.Label
    Friend WithEvents lblReportTitle2Color As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDataSource As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDBType As System.Windows.Forms.Label
    Friend WithEvents btnDataSource As System.Windows.Forms.Button
    Friend WithEvents btnDataSourceDetail As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDBFilePath As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDBTableName As System.Windows.Forms.Label
    Friend WithEvents GroupBoxOpenFile As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableOpenFileDialog As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOpenFileDialogInitialFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOpenFileDialogSkeleton As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOpenFileDialogSkeletonDescription As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbDateOrderType As System.Windows.Forms.ComboBox
    Friend WithEvents chkIsTaiwanYear As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxPage As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudLeftMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudRightMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudTopMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudBottomMargin As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
