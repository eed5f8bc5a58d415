<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Partial Class frmSelectFormat
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具來進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectFormat))
        Me.gbxNumeric = New System.Windows.Forms.GroupBox
        Me.lblExample = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.gbxDateTime = New System.Windows.Forms.GroupBox
        Me.lstviewTime = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.chkTime = New System.Windows.Forms.CheckBox
        Me.chkDate = New System.Windows.Forms.CheckBox
        Me.lstviewDate = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.lblFormatCode = New System.Windows.Forms.Label
        Me.lblFormat = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.gbxNumeric.SuspendLayout()
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDateTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxNumeric
        '
        Me.gbxNumeric.Controls.Add(Me.lblExample)
        Me.gbxNumeric.Controls.Add(Me.Label3)
        Me.gbxNumeric.Controls.Add(Me.NumericUpDown)
        Me.gbxNumeric.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.gbxNumeric, "gbxNumeric")
        Me.gbxNumeric.Name = "gbxNumeric"
        Me.gbxNumeric.TabStop = False
        '
        'lblExample
        '
        Me.lblExample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblExample, "lblExample")
        Me.lblExample.Name = "lblExample"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'NumericUpDown
        '
        resources.ApplyResources(Me.NumericUpDown, "NumericUpDown")
        Me.NumericUpDown.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown.Name = "NumericUpDown"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'gbxDateTime
        '
        Me.gbxDateTime.Controls.Add(Me.lstviewTime)
        Me.gbxDateTime.Controls.Add(Me.chkTime)
        Me.gbxDateTime.Controls.Add(Me.chkDate)
        Me.gbxDateTime.Controls.Add(Me.lstviewDate)
        resources.ApplyResources(Me.gbxDateTime, "gbxDateTime")
        Me.gbxDateTime.Name = "gbxDateTime"
        Me.gbxDateTime.TabStop = False
        '
        'lstviewTime
        '
        Me.lstviewTime.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstviewTime.FullRowSelect = True
        Me.lstviewTime.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstviewTime.HideSelection = False
        resources.ApplyResources(Me.lstviewTime, "lstviewTime")
        Me.lstviewTime.MultiSelect = False
        Me.lstviewTime.Name = "lstviewTime"
        Me.lstviewTime.UseCompatibleStateImageBehavior = False
        Me.lstviewTime.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'chkTime
        '
        resources.ApplyResources(Me.chkTime, "chkTime")
        Me.chkTime.Name = "chkTime"
        Me.chkTime.UseVisualStyleBackColor = True
        '
        'chkDate
        '
        resources.ApplyResources(Me.chkDate, "chkDate")
        Me.chkDate.Name = "chkDate"
        Me.chkDate.UseVisualStyleBackColor = True
        '
        'lstviewDate
        '
        Me.lstviewDate.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lstviewDate.FullRowSelect = True
        Me.lstviewDate.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstviewDate.HideSelection = False
        resources.ApplyResources(Me.lstviewDate, "lstviewDate")
        Me.lstviewDate.MultiSelect = False
        Me.lstviewDate.Name = "lstviewDate"
        Me.lstviewDate.UseCompatibleStateImageBehavior = False
        Me.lstviewDate.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'lblFormatCode
        '
        Me.lblFormatCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblFormatCode, "lblFormatCode")
        Me.lblFormatCode.Name = "lblFormatCode"
        '
        'lblFormat
        '
        resources.ApplyResources(Me.lblFormat, "lblFormat")
        Me.lblFormat.Name = "lblFormat"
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
        'frmSelectFormat
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblFormatCode)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbxDateTime)
        Me.Controls.Add(Me.gbxNumeric)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectFormat"
        Me.gbxNumeric.ResumeLayout(False)
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDateTime.ResumeLayout(False)
        Me.gbxDateTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxNumeric As System.Windows.Forms.GroupBox
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbxDateTime As System.Windows.Forms.GroupBox
    Friend WithEvents lstviewTime As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents lstviewDate As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblFormatCode As System.Windows.Forms.Label
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
