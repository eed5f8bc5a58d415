<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigQueryTextVariable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPromptText As System.Windows.Forms.TextBox
    Friend WithEvents txtEmptyErrorMsg As System.Windows.Forms.TextBox
    Friend WithEvents chkIsKeyinValue As System.Windows.Forms.CheckBox
    Friend WithEvents txtItemList As System.Windows.Forms.TextBox
    Friend WithEvents txtInitValue As System.Windows.Forms.TextBox
    Friend WithEvents rdoComboBox As System.Windows.Forms.RadioButton
    Friend WithEvents rdoText As System.Windows.Forms.RadioButton
    Friend WithEvents txtDataLength As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxVariableName As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbVariableName As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigQueryTextVariable))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBoxVariableName = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbVariableName = New System.Windows.Forms.ComboBox
        Me.txtEmptyErrorMsg = New System.Windows.Forms.TextBox
        Me.chkIsKeyinValue = New System.Windows.Forms.CheckBox
        Me.txtItemList = New System.Windows.Forms.TextBox
        Me.txtInitValue = New System.Windows.Forms.TextBox
        Me.rdoComboBox = New System.Windows.Forms.RadioButton
        Me.rdoText = New System.Windows.Forms.RadioButton
        Me.txtDataLength = New System.Windows.Forms.TextBox
        Me.txtPromptText = New System.Windows.Forms.TextBox
        Me.cmbDataType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBoxVariableName.SuspendLayout()
        Me.SuspendLayout()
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
        'GroupBoxVariableName
        '
        Me.GroupBoxVariableName.AccessibleDescription = Nothing
        Me.GroupBoxVariableName.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxVariableName, "GroupBoxVariableName")
        Me.GroupBoxVariableName.BackgroundImage = Nothing
        Me.GroupBoxVariableName.Controls.Add(Me.Label6)
        Me.GroupBoxVariableName.Controls.Add(Me.cmbVariableName)
        Me.GroupBoxVariableName.Controls.Add(Me.txtEmptyErrorMsg)
        Me.GroupBoxVariableName.Controls.Add(Me.chkIsKeyinValue)
        Me.GroupBoxVariableName.Controls.Add(Me.txtItemList)
        Me.GroupBoxVariableName.Controls.Add(Me.txtInitValue)
        Me.GroupBoxVariableName.Controls.Add(Me.rdoComboBox)
        Me.GroupBoxVariableName.Controls.Add(Me.rdoText)
        Me.GroupBoxVariableName.Controls.Add(Me.txtDataLength)
        Me.GroupBoxVariableName.Controls.Add(Me.txtPromptText)
        Me.GroupBoxVariableName.Controls.Add(Me.cmbDataType)
        Me.GroupBoxVariableName.Controls.Add(Me.Label5)
        Me.GroupBoxVariableName.Controls.Add(Me.Label7)
        Me.GroupBoxVariableName.Controls.Add(Me.Label8)
        Me.GroupBoxVariableName.Controls.Add(Me.Label3)
        Me.GroupBoxVariableName.Controls.Add(Me.Label4)
        Me.GroupBoxVariableName.Controls.Add(Me.Label2)
        Me.GroupBoxVariableName.Controls.Add(Me.Label1)
        Me.GroupBoxVariableName.Font = Nothing
        Me.GroupBoxVariableName.Name = "GroupBoxVariableName"
        Me.GroupBoxVariableName.TabStop = False
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'cmbVariableName
        '
        Me.cmbVariableName.AccessibleDescription = Nothing
        Me.cmbVariableName.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbVariableName, "cmbVariableName")
        Me.cmbVariableName.BackgroundImage = Nothing
        Me.cmbVariableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVariableName.Font = Nothing
        Me.cmbVariableName.Items.AddRange(New Object() {resources.GetString("cmbVariableName.Items"), resources.GetString("cmbVariableName.Items1"), resources.GetString("cmbVariableName.Items2"), resources.GetString("cmbVariableName.Items3")})
        Me.cmbVariableName.Name = "cmbVariableName"
        '
        'txtEmptyErrorMsg
        '
        Me.txtEmptyErrorMsg.AccessibleDescription = Nothing
        Me.txtEmptyErrorMsg.AccessibleName = Nothing
        resources.ApplyResources(Me.txtEmptyErrorMsg, "txtEmptyErrorMsg")
        Me.txtEmptyErrorMsg.BackgroundImage = Nothing
        Me.txtEmptyErrorMsg.Font = Nothing
        Me.txtEmptyErrorMsg.Name = "txtEmptyErrorMsg"
        '
        'chkIsKeyinValue
        '
        Me.chkIsKeyinValue.AccessibleDescription = Nothing
        Me.chkIsKeyinValue.AccessibleName = Nothing
        resources.ApplyResources(Me.chkIsKeyinValue, "chkIsKeyinValue")
        Me.chkIsKeyinValue.BackgroundImage = Nothing
        Me.chkIsKeyinValue.Font = Nothing
        Me.chkIsKeyinValue.Name = "chkIsKeyinValue"
        '
        'txtItemList
        '
        Me.txtItemList.AccessibleDescription = Nothing
        Me.txtItemList.AccessibleName = Nothing
        resources.ApplyResources(Me.txtItemList, "txtItemList")
        Me.txtItemList.BackgroundImage = Nothing
        Me.txtItemList.Font = Nothing
        Me.txtItemList.Name = "txtItemList"
        '
        'txtInitValue
        '
        Me.txtInitValue.AccessibleDescription = Nothing
        Me.txtInitValue.AccessibleName = Nothing
        resources.ApplyResources(Me.txtInitValue, "txtInitValue")
        Me.txtInitValue.BackgroundImage = Nothing
        Me.txtInitValue.Font = Nothing
        Me.txtInitValue.Name = "txtInitValue"
        '
        'rdoComboBox
        '
        Me.rdoComboBox.AccessibleDescription = Nothing
        Me.rdoComboBox.AccessibleName = Nothing
        resources.ApplyResources(Me.rdoComboBox, "rdoComboBox")
        Me.rdoComboBox.BackgroundImage = Nothing
        Me.rdoComboBox.Font = Nothing
        Me.rdoComboBox.Name = "rdoComboBox"
        '
        'rdoText
        '
        Me.rdoText.AccessibleDescription = Nothing
        Me.rdoText.AccessibleName = Nothing
        resources.ApplyResources(Me.rdoText, "rdoText")
        Me.rdoText.BackgroundImage = Nothing
        Me.rdoText.Font = Nothing
        Me.rdoText.Name = "rdoText"
        '
        'txtDataLength
        '
        Me.txtDataLength.AccessibleDescription = Nothing
        Me.txtDataLength.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDataLength, "txtDataLength")
        Me.txtDataLength.BackgroundImage = Nothing
        Me.txtDataLength.Font = Nothing
        Me.txtDataLength.Name = "txtDataLength"
        '
        'txtPromptText
        '
        Me.txtPromptText.AccessibleDescription = Nothing
        Me.txtPromptText.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPromptText, "txtPromptText")
        Me.txtPromptText.BackgroundImage = Nothing
        Me.txtPromptText.Font = Nothing
        Me.txtPromptText.Name = "txtPromptText"
        '
        'cmbDataType
        '
        Me.cmbDataType.AccessibleDescription = Nothing
        Me.cmbDataType.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbDataType, "cmbDataType")
        Me.cmbDataType.BackgroundImage = Nothing
        Me.cmbDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType.Font = Nothing
        Me.cmbDataType.Items.AddRange(New Object() {resources.GetString("cmbDataType.Items"), resources.GetString("cmbDataType.Items1"), resources.GetString("cmbDataType.Items2")})
        Me.cmbDataType.Name = "cmbDataType"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'frmConfigQueryTextVariable
        '
        Me.AcceptButton = Me.btnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBoxVariableName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = Nothing
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigQueryTextVariable"
        Me.GroupBoxVariableName.ResumeLayout(False)
        Me.GroupBoxVariableName.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
