<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
Partial Class frmConfigQuery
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

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigQuery))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageQueryDateTime = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbQueryDateTimeFieldName = New System.Windows.Forms.ComboBox()
        Me.cmbDateTimeInitValueMode = New System.Windows.Forms.ComboBox()
        Me.cmbQueryDateTimeSelect = New System.Windows.Forms.ComboBox()
        Me.cmbQueryDateTimeFromTo = New System.Windows.Forms.ComboBox()
        Me.btnQueryDateTimeSelect = New System.Windows.Forms.Button()
        Me.btnQueryDateTimeFromTo = New System.Windows.Forms.Button()
        Me.btnGetDBFields = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdoQueryDateTimeSelect = New System.Windows.Forms.RadioButton()
        Me.rdoNoQueryDateTime = New System.Windows.Forms.RadioButton()
        Me.rdoQueryDateTimeFromTo = New System.Windows.Forms.RadioButton()
        Me.TabPageQueryDataField1 = New System.Windows.Forms.TabPage()
        Me.chkFieldQuery1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtConentList1 = New System.Windows.Forms.TextBox()
        Me.chkFieldQueryRuntimeDefaultChecked1 = New System.Windows.Forms.CheckBox()
        Me.rdoContentNone1 = New System.Windows.Forms.RadioButton()
        Me.cmbQueryDataFieldName1 = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.rdoContentListUserDifine1 = New System.Windows.Forms.RadioButton()
        Me.rdoContentListAuto1 = New System.Windows.Forms.RadioButton()
        Me.cmbDeafultValue1 = New System.Windows.Forms.ComboBox()
        Me.txtPromptText1 = New System.Windows.Forms.TextBox()
        Me.txtDataLength1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbFieldType1 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnGetDBFields1 = New System.Windows.Forms.Button()
        Me.TabPageQueryDataField2 = New System.Windows.Forms.TabPage()
        Me.chkFieldQuery2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkFieldQueryRuntimeDefaultChecked2 = New System.Windows.Forms.CheckBox()
        Me.rdoContentNone2 = New System.Windows.Forms.RadioButton()
        Me.cmbQueryDataFieldName2 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rdoContentListUserDifine2 = New System.Windows.Forms.RadioButton()
        Me.rdoContentListAuto2 = New System.Windows.Forms.RadioButton()
        Me.cmbDeafultValue2 = New System.Windows.Forms.ComboBox()
        Me.txtConentList2 = New System.Windows.Forms.TextBox()
        Me.txtPromptText2 = New System.Windows.Forms.TextBox()
        Me.txtDataLength2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbFieldType2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnGetDBFields2 = New System.Windows.Forms.Button()
        Me.TabPageQueryDataField3 = New System.Windows.Forms.TabPage()
        Me.chkFieldQuery3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtConentList3 = New System.Windows.Forms.TextBox()
        Me.chkFieldQueryRuntimeDefaultChecked3 = New System.Windows.Forms.CheckBox()
        Me.rdoContentNone3 = New System.Windows.Forms.RadioButton()
        Me.cmbQueryDataFieldName3 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rdoContentListUserDifine3 = New System.Windows.Forms.RadioButton()
        Me.rdoContentListAuto3 = New System.Windows.Forms.RadioButton()
        Me.cmbDeafultValue3 = New System.Windows.Forms.ComboBox()
        Me.txtPromptText3 = New System.Windows.Forms.TextBox()
        Me.txtDataLength3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbFieldType3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnGetDBFields3 = New System.Windows.Forms.Button()
        Me.TabPageQueryTextFilter = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnDeleteVariable = New System.Windows.Forms.Button()
        Me.btnEditVariable = New System.Windows.Forms.Button()
        Me.btnAddNewVariable = New System.Windows.Forms.Button()
        Me.lstVariables = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkTextQuery = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtUserDefinedQueryDsc = New System.Windows.Forms.TextBox()
        Me.chkTextQueryRuntimeDefaultChecked = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtQueryTextFilterString = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPageQueryDateTime.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageQueryDataField1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPageQueryDataField2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPageQueryDataField3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPageQueryTextFilter.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPageQueryDateTime)
        Me.TabControl1.Controls.Add(Me.TabPageQueryDataField1)
        Me.TabControl1.Controls.Add(Me.TabPageQueryDataField2)
        Me.TabControl1.Controls.Add(Me.TabPageQueryDataField3)
        Me.TabControl1.Controls.Add(Me.TabPageQueryTextFilter)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageQueryDateTime
        '
        resources.ApplyResources(Me.TabPageQueryDateTime, "TabPageQueryDateTime")
        Me.TabPageQueryDateTime.Controls.Add(Me.GroupBox1)
        Me.TabPageQueryDateTime.Name = "TabPageQueryDateTime"
        Me.TabPageQueryDateTime.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.cmbQueryDateTimeFieldName)
        Me.GroupBox1.Controls.Add(Me.cmbDateTimeInitValueMode)
        Me.GroupBox1.Controls.Add(Me.cmbQueryDateTimeSelect)
        Me.GroupBox1.Controls.Add(Me.cmbQueryDateTimeFromTo)
        Me.GroupBox1.Controls.Add(Me.btnQueryDateTimeSelect)
        Me.GroupBox1.Controls.Add(Me.btnQueryDateTimeFromTo)
        Me.GroupBox1.Controls.Add(Me.btnGetDBFields)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rdoQueryDateTimeSelect)
        Me.GroupBox1.Controls.Add(Me.rdoNoQueryDateTime)
        Me.GroupBox1.Controls.Add(Me.rdoQueryDateTimeFromTo)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cmbQueryDateTimeFieldName
        '
        resources.ApplyResources(Me.cmbQueryDateTimeFieldName, "cmbQueryDateTimeFieldName")
        Me.cmbQueryDateTimeFieldName.Name = "cmbQueryDateTimeFieldName"
        '
        'cmbDateTimeInitValueMode
        '
        resources.ApplyResources(Me.cmbDateTimeInitValueMode, "cmbDateTimeInitValueMode")
        Me.cmbDateTimeInitValueMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateTimeInitValueMode.Items.AddRange(New Object() {resources.GetString("cmbDateTimeInitValueMode.Items"), resources.GetString("cmbDateTimeInitValueMode.Items1"), resources.GetString("cmbDateTimeInitValueMode.Items2"), resources.GetString("cmbDateTimeInitValueMode.Items3"), resources.GetString("cmbDateTimeInitValueMode.Items4"), resources.GetString("cmbDateTimeInitValueMode.Items5"), resources.GetString("cmbDateTimeInitValueMode.Items6"), resources.GetString("cmbDateTimeInitValueMode.Items7")})
        Me.cmbDateTimeInitValueMode.Name = "cmbDateTimeInitValueMode"
        '
        'cmbQueryDateTimeSelect
        '
        resources.ApplyResources(Me.cmbQueryDateTimeSelect, "cmbQueryDateTimeSelect")
        Me.cmbQueryDateTimeSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueryDateTimeSelect.Items.AddRange(New Object() {resources.GetString("cmbQueryDateTimeSelect.Items"), resources.GetString("cmbQueryDateTimeSelect.Items1"), resources.GetString("cmbQueryDateTimeSelect.Items2")})
        Me.cmbQueryDateTimeSelect.Name = "cmbQueryDateTimeSelect"
        '
        'cmbQueryDateTimeFromTo
        '
        resources.ApplyResources(Me.cmbQueryDateTimeFromTo, "cmbQueryDateTimeFromTo")
        Me.cmbQueryDateTimeFromTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueryDateTimeFromTo.Items.AddRange(New Object() {resources.GetString("cmbQueryDateTimeFromTo.Items"), resources.GetString("cmbQueryDateTimeFromTo.Items1"), resources.GetString("cmbQueryDateTimeFromTo.Items2"), resources.GetString("cmbQueryDateTimeFromTo.Items3"), resources.GetString("cmbQueryDateTimeFromTo.Items4")})
        Me.cmbQueryDateTimeFromTo.Name = "cmbQueryDateTimeFromTo"
        '
        'btnQueryDateTimeSelect
        '
        resources.ApplyResources(Me.btnQueryDateTimeSelect, "btnQueryDateTimeSelect")
        Me.btnQueryDateTimeSelect.Name = "btnQueryDateTimeSelect"
        '
        'btnQueryDateTimeFromTo
        '
        resources.ApplyResources(Me.btnQueryDateTimeFromTo, "btnQueryDateTimeFromTo")
        Me.btnQueryDateTimeFromTo.Name = "btnQueryDateTimeFromTo"
        '
        'btnGetDBFields
        '
        resources.ApplyResources(Me.btnGetDBFields, "btnGetDBFields")
        Me.btnGetDBFields.Name = "btnGetDBFields"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'rdoQueryDateTimeSelect
        '
        resources.ApplyResources(Me.rdoQueryDateTimeSelect, "rdoQueryDateTimeSelect")
        Me.rdoQueryDateTimeSelect.Name = "rdoQueryDateTimeSelect"
        '
        'rdoNoQueryDateTime
        '
        resources.ApplyResources(Me.rdoNoQueryDateTime, "rdoNoQueryDateTime")
        Me.rdoNoQueryDateTime.Name = "rdoNoQueryDateTime"
        '
        'rdoQueryDateTimeFromTo
        '
        resources.ApplyResources(Me.rdoQueryDateTimeFromTo, "rdoQueryDateTimeFromTo")
        Me.rdoQueryDateTimeFromTo.Name = "rdoQueryDateTimeFromTo"
        '
        'TabPageQueryDataField1
        '
        resources.ApplyResources(Me.TabPageQueryDataField1, "TabPageQueryDataField1")
        Me.TabPageQueryDataField1.Controls.Add(Me.chkFieldQuery1)
        Me.TabPageQueryDataField1.Controls.Add(Me.GroupBox7)
        Me.TabPageQueryDataField1.Name = "TabPageQueryDataField1"
        Me.TabPageQueryDataField1.UseVisualStyleBackColor = True
        '
        'chkFieldQuery1
        '
        resources.ApplyResources(Me.chkFieldQuery1, "chkFieldQuery1")
        Me.chkFieldQuery1.Name = "chkFieldQuery1"
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.txtConentList1)
        Me.GroupBox7.Controls.Add(Me.chkFieldQueryRuntimeDefaultChecked1)
        Me.GroupBox7.Controls.Add(Me.rdoContentNone1)
        Me.GroupBox7.Controls.Add(Me.cmbQueryDataFieldName1)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.rdoContentListUserDifine1)
        Me.GroupBox7.Controls.Add(Me.rdoContentListAuto1)
        Me.GroupBox7.Controls.Add(Me.cmbDeafultValue1)
        Me.GroupBox7.Controls.Add(Me.txtPromptText1)
        Me.GroupBox7.Controls.Add(Me.txtDataLength1)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.cmbFieldType1)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.btnGetDBFields1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'txtConentList1
        '
        resources.ApplyResources(Me.txtConentList1, "txtConentList1")
        Me.txtConentList1.Name = "txtConentList1"
        '
        'chkFieldQueryRuntimeDefaultChecked1
        '
        resources.ApplyResources(Me.chkFieldQueryRuntimeDefaultChecked1, "chkFieldQueryRuntimeDefaultChecked1")
        Me.chkFieldQueryRuntimeDefaultChecked1.Name = "chkFieldQueryRuntimeDefaultChecked1"
        Me.chkFieldQueryRuntimeDefaultChecked1.UseVisualStyleBackColor = True
        '
        'rdoContentNone1
        '
        resources.ApplyResources(Me.rdoContentNone1, "rdoContentNone1")
        Me.rdoContentNone1.Checked = True
        Me.rdoContentNone1.Name = "rdoContentNone1"
        Me.rdoContentNone1.TabStop = True
        '
        'cmbQueryDataFieldName1
        '
        resources.ApplyResources(Me.cmbQueryDataFieldName1, "cmbQueryDataFieldName1")
        Me.cmbQueryDataFieldName1.Name = "cmbQueryDataFieldName1"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'rdoContentListUserDifine1
        '
        resources.ApplyResources(Me.rdoContentListUserDifine1, "rdoContentListUserDifine1")
        Me.rdoContentListUserDifine1.Name = "rdoContentListUserDifine1"
        '
        'rdoContentListAuto1
        '
        resources.ApplyResources(Me.rdoContentListAuto1, "rdoContentListAuto1")
        Me.rdoContentListAuto1.Name = "rdoContentListAuto1"
        '
        'cmbDeafultValue1
        '
        resources.ApplyResources(Me.cmbDeafultValue1, "cmbDeafultValue1")
        Me.cmbDeafultValue1.Items.AddRange(New Object() {resources.GetString("cmbDeafultValue1.Items")})
        Me.cmbDeafultValue1.Name = "cmbDeafultValue1"
        '
        'txtPromptText1
        '
        resources.ApplyResources(Me.txtPromptText1, "txtPromptText1")
        Me.txtPromptText1.Name = "txtPromptText1"
        '
        'txtDataLength1
        '
        resources.ApplyResources(Me.txtDataLength1, "txtDataLength1")
        Me.txtDataLength1.Name = "txtDataLength1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'cmbFieldType1
        '
        resources.ApplyResources(Me.cmbFieldType1, "cmbFieldType1")
        Me.cmbFieldType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFieldType1.Items.AddRange(New Object() {resources.GetString("cmbFieldType1.Items"), resources.GetString("cmbFieldType1.Items1"), resources.GetString("cmbFieldType1.Items2")})
        Me.cmbFieldType1.Name = "cmbFieldType1"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'btnGetDBFields1
        '
        resources.ApplyResources(Me.btnGetDBFields1, "btnGetDBFields1")
        Me.btnGetDBFields1.Name = "btnGetDBFields1"
        '
        'TabPageQueryDataField2
        '
        resources.ApplyResources(Me.TabPageQueryDataField2, "TabPageQueryDataField2")
        Me.TabPageQueryDataField2.Controls.Add(Me.chkFieldQuery2)
        Me.TabPageQueryDataField2.Controls.Add(Me.GroupBox6)
        Me.TabPageQueryDataField2.Name = "TabPageQueryDataField2"
        Me.TabPageQueryDataField2.UseVisualStyleBackColor = True
        '
        'chkFieldQuery2
        '
        resources.ApplyResources(Me.chkFieldQuery2, "chkFieldQuery2")
        Me.chkFieldQuery2.Name = "chkFieldQuery2"
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.chkFieldQueryRuntimeDefaultChecked2)
        Me.GroupBox6.Controls.Add(Me.rdoContentNone2)
        Me.GroupBox6.Controls.Add(Me.cmbQueryDataFieldName2)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.rdoContentListUserDifine2)
        Me.GroupBox6.Controls.Add(Me.rdoContentListAuto2)
        Me.GroupBox6.Controls.Add(Me.cmbDeafultValue2)
        Me.GroupBox6.Controls.Add(Me.txtConentList2)
        Me.GroupBox6.Controls.Add(Me.txtPromptText2)
        Me.GroupBox6.Controls.Add(Me.txtDataLength2)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.cmbFieldType2)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.btnGetDBFields2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'chkFieldQueryRuntimeDefaultChecked2
        '
        resources.ApplyResources(Me.chkFieldQueryRuntimeDefaultChecked2, "chkFieldQueryRuntimeDefaultChecked2")
        Me.chkFieldQueryRuntimeDefaultChecked2.Name = "chkFieldQueryRuntimeDefaultChecked2"
        Me.chkFieldQueryRuntimeDefaultChecked2.UseVisualStyleBackColor = True
        '
        'rdoContentNone2
        '
        resources.ApplyResources(Me.rdoContentNone2, "rdoContentNone2")
        Me.rdoContentNone2.Checked = True
        Me.rdoContentNone2.Name = "rdoContentNone2"
        Me.rdoContentNone2.TabStop = True
        '
        'cmbQueryDataFieldName2
        '
        resources.ApplyResources(Me.cmbQueryDataFieldName2, "cmbQueryDataFieldName2")
        Me.cmbQueryDataFieldName2.Name = "cmbQueryDataFieldName2"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'rdoContentListUserDifine2
        '
        resources.ApplyResources(Me.rdoContentListUserDifine2, "rdoContentListUserDifine2")
        Me.rdoContentListUserDifine2.Name = "rdoContentListUserDifine2"
        '
        'rdoContentListAuto2
        '
        resources.ApplyResources(Me.rdoContentListAuto2, "rdoContentListAuto2")
        Me.rdoContentListAuto2.Name = "rdoContentListAuto2"
        '
        'cmbDeafultValue2
        '
        resources.ApplyResources(Me.cmbDeafultValue2, "cmbDeafultValue2")
        Me.cmbDeafultValue2.Items.AddRange(New Object() {resources.GetString("cmbDeafultValue2.Items")})
        Me.cmbDeafultValue2.Name = "cmbDeafultValue2"
        '
        'txtConentList2
        '
        resources.ApplyResources(Me.txtConentList2, "txtConentList2")
        Me.txtConentList2.Name = "txtConentList2"
        '
        'txtPromptText2
        '
        resources.ApplyResources(Me.txtPromptText2, "txtPromptText2")
        Me.txtPromptText2.Name = "txtPromptText2"
        '
        'txtDataLength2
        '
        resources.ApplyResources(Me.txtDataLength2, "txtDataLength2")
        Me.txtDataLength2.Name = "txtDataLength2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'cmbFieldType2
        '
        resources.ApplyResources(Me.cmbFieldType2, "cmbFieldType2")
        Me.cmbFieldType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFieldType2.Items.AddRange(New Object() {resources.GetString("cmbFieldType2.Items"), resources.GetString("cmbFieldType2.Items1"), resources.GetString("cmbFieldType2.Items2")})
        Me.cmbFieldType2.Name = "cmbFieldType2"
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
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'btnGetDBFields2
        '
        resources.ApplyResources(Me.btnGetDBFields2, "btnGetDBFields2")
        Me.btnGetDBFields2.Name = "btnGetDBFields2"
        '
        'TabPageQueryDataField3
        '
        resources.ApplyResources(Me.TabPageQueryDataField3, "TabPageQueryDataField3")
        Me.TabPageQueryDataField3.Controls.Add(Me.chkFieldQuery3)
        Me.TabPageQueryDataField3.Controls.Add(Me.GroupBox5)
        Me.TabPageQueryDataField3.Name = "TabPageQueryDataField3"
        Me.TabPageQueryDataField3.UseVisualStyleBackColor = True
        '
        'chkFieldQuery3
        '
        resources.ApplyResources(Me.chkFieldQuery3, "chkFieldQuery3")
        Me.chkFieldQuery3.Name = "chkFieldQuery3"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.txtConentList3)
        Me.GroupBox5.Controls.Add(Me.chkFieldQueryRuntimeDefaultChecked3)
        Me.GroupBox5.Controls.Add(Me.rdoContentNone3)
        Me.GroupBox5.Controls.Add(Me.cmbQueryDataFieldName3)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.rdoContentListUserDifine3)
        Me.GroupBox5.Controls.Add(Me.rdoContentListAuto3)
        Me.GroupBox5.Controls.Add(Me.cmbDeafultValue3)
        Me.GroupBox5.Controls.Add(Me.txtPromptText3)
        Me.GroupBox5.Controls.Add(Me.txtDataLength3)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.cmbFieldType3)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.btnGetDBFields3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'txtConentList3
        '
        resources.ApplyResources(Me.txtConentList3, "txtConentList3")
        Me.txtConentList3.Name = "txtConentList3"
        '
        'chkFieldQueryRuntimeDefaultChecked3
        '
        resources.ApplyResources(Me.chkFieldQueryRuntimeDefaultChecked3, "chkFieldQueryRuntimeDefaultChecked3")
        Me.chkFieldQueryRuntimeDefaultChecked3.Name = "chkFieldQueryRuntimeDefaultChecked3"
        Me.chkFieldQueryRuntimeDefaultChecked3.UseVisualStyleBackColor = True
        '
        'rdoContentNone3
        '
        resources.ApplyResources(Me.rdoContentNone3, "rdoContentNone3")
        Me.rdoContentNone3.Checked = True
        Me.rdoContentNone3.Name = "rdoContentNone3"
        Me.rdoContentNone3.TabStop = True
        '
        'cmbQueryDataFieldName3
        '
        resources.ApplyResources(Me.cmbQueryDataFieldName3, "cmbQueryDataFieldName3")
        Me.cmbQueryDataFieldName3.Name = "cmbQueryDataFieldName3"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'rdoContentListUserDifine3
        '
        resources.ApplyResources(Me.rdoContentListUserDifine3, "rdoContentListUserDifine3")
        Me.rdoContentListUserDifine3.Name = "rdoContentListUserDifine3"
        '
        'rdoContentListAuto3
        '
        resources.ApplyResources(Me.rdoContentListAuto3, "rdoContentListAuto3")
        Me.rdoContentListAuto3.Name = "rdoContentListAuto3"
        '
        'cmbDeafultValue3
        '
        resources.ApplyResources(Me.cmbDeafultValue3, "cmbDeafultValue3")
        Me.cmbDeafultValue3.Items.AddRange(New Object() {resources.GetString("cmbDeafultValue3.Items")})
        Me.cmbDeafultValue3.Name = "cmbDeafultValue3"
        '
        'txtPromptText3
        '
        resources.ApplyResources(Me.txtPromptText3, "txtPromptText3")
        Me.txtPromptText3.Name = "txtPromptText3"
        '
        'txtDataLength3
        '
        resources.ApplyResources(Me.txtDataLength3, "txtDataLength3")
        Me.txtDataLength3.Name = "txtDataLength3"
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
        'cmbFieldType3
        '
        resources.ApplyResources(Me.cmbFieldType3, "cmbFieldType3")
        Me.cmbFieldType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFieldType3.Items.AddRange(New Object() {resources.GetString("cmbFieldType3.Items"), resources.GetString("cmbFieldType3.Items1"), resources.GetString("cmbFieldType3.Items2")})
        Me.cmbFieldType3.Name = "cmbFieldType3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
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
        'btnGetDBFields3
        '
        resources.ApplyResources(Me.btnGetDBFields3, "btnGetDBFields3")
        Me.btnGetDBFields3.Name = "btnGetDBFields3"
        '
        'TabPageQueryTextFilter
        '
        resources.ApplyResources(Me.TabPageQueryTextFilter, "TabPageQueryTextFilter")
        Me.TabPageQueryTextFilter.Controls.Add(Me.GroupBox4)
        Me.TabPageQueryTextFilter.Controls.Add(Me.chkTextQuery)
        Me.TabPageQueryTextFilter.Controls.Add(Me.GroupBox3)
        Me.TabPageQueryTextFilter.ForeColor = System.Drawing.Color.Black
        Me.TabPageQueryTextFilter.Name = "TabPageQueryTextFilter"
        Me.TabPageQueryTextFilter.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.btnDeleteVariable)
        Me.GroupBox4.Controls.Add(Me.btnEditVariable)
        Me.GroupBox4.Controls.Add(Me.btnAddNewVariable)
        Me.GroupBox4.Controls.Add(Me.lstVariables)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'btnDeleteVariable
        '
        resources.ApplyResources(Me.btnDeleteVariable, "btnDeleteVariable")
        Me.btnDeleteVariable.Name = "btnDeleteVariable"
        '
        'btnEditVariable
        '
        resources.ApplyResources(Me.btnEditVariable, "btnEditVariable")
        Me.btnEditVariable.Name = "btnEditVariable"
        '
        'btnAddNewVariable
        '
        resources.ApplyResources(Me.btnAddNewVariable, "btnAddNewVariable")
        Me.btnAddNewVariable.Name = "btnAddNewVariable"
        '
        'lstVariables
        '
        resources.ApplyResources(Me.lstVariables, "lstVariables")
        Me.lstVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader14, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.lstVariables.FullRowSelect = True
        Me.lstVariables.Name = "lstVariables"
        Me.lstVariables.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstVariables.UseCompatibleStateImageBehavior = False
        Me.lstVariables.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        resources.ApplyResources(Me.ColumnHeader15, "ColumnHeader15")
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
        'ColumnHeader14
        '
        resources.ApplyResources(Me.ColumnHeader14, "ColumnHeader14")
        '
        'ColumnHeader12
        '
        resources.ApplyResources(Me.ColumnHeader12, "ColumnHeader12")
        '
        'ColumnHeader13
        '
        resources.ApplyResources(Me.ColumnHeader13, "ColumnHeader13")
        '
        'chkTextQuery
        '
        resources.ApplyResources(Me.chkTextQuery, "chkTextQuery")
        Me.chkTextQuery.Name = "chkTextQuery"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtUserDefinedQueryDsc)
        Me.GroupBox3.Controls.Add(Me.chkTextQueryRuntimeDefaultChecked)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtQueryTextFilterString)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtUserDefinedQueryDsc
        '
        resources.ApplyResources(Me.txtUserDefinedQueryDsc, "txtUserDefinedQueryDsc")
        Me.txtUserDefinedQueryDsc.Name = "txtUserDefinedQueryDsc"
        '
        'chkTextQueryRuntimeDefaultChecked
        '
        resources.ApplyResources(Me.chkTextQueryRuntimeDefaultChecked, "chkTextQueryRuntimeDefaultChecked")
        Me.chkTextQueryRuntimeDefaultChecked.Name = "chkTextQueryRuntimeDefaultChecked"
        Me.chkTextQueryRuntimeDefaultChecked.UseVisualStyleBackColor = True
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtQueryTextFilterString
        '
        resources.ApplyResources(Me.txtQueryTextFilterString, "txtQueryTextFilterString")
        Me.txtQueryTextFilterString.Name = "txtQueryTextFilterString"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'btnApply
        '
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Name = "btnApply"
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
        'frmConfigQuery
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigQuery"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageQueryDateTime.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPageQueryDataField1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPageQueryDataField2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPageQueryDataField3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPageQueryTextFilter.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageQueryDateTime As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbQueryDateTimeFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDateTimeInitValueMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbQueryDateTimeSelect As System.Windows.Forms.ComboBox
    Friend WithEvents cmbQueryDateTimeFromTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnQueryDateTimeSelect As System.Windows.Forms.Button
    Friend WithEvents btnQueryDateTimeFromTo As System.Windows.Forms.Button
    Friend WithEvents btnGetDBFields As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdoQueryDateTimeSelect As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoQueryDateTime As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQueryDateTimeFromTo As System.Windows.Forms.RadioButton
    Friend WithEvents TabPageQueryDataField1 As System.Windows.Forms.TabPage
    Friend WithEvents chkFieldQuery1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbQueryDataFieldName1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents rdoContentListUserDifine1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoContentListAuto1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDeafultValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtConentList1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPromptText1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataLength1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbFieldType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnGetDBFields1 As System.Windows.Forms.Button
    Friend WithEvents TabPageQueryDataField2 As System.Windows.Forms.TabPage
    Friend WithEvents chkFieldQuery2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbQueryDataFieldName2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rdoContentListUserDifine2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoContentListAuto2 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDeafultValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtConentList2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPromptText2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataLength2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbFieldType2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnGetDBFields2 As System.Windows.Forms.Button
    Friend WithEvents TabPageQueryDataField3 As System.Windows.Forms.TabPage
    Friend WithEvents chkFieldQuery3 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbQueryDataFieldName3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdoContentListUserDifine3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoContentListAuto3 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDeafultValue3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtConentList3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPromptText3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDataLength3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbFieldType3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnGetDBFields3 As System.Windows.Forms.Button
    Friend WithEvents TabPageQueryTextFilter As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeleteVariable As System.Windows.Forms.Button
    Friend WithEvents btnEditVariable As System.Windows.Forms.Button
    Friend WithEvents btnAddNewVariable As System.Windows.Forms.Button
    Friend WithEvents lstVariables As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkTextQuery As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtQueryTextFilterString As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoContentNone1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoContentNone2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoContentNone3 As System.Windows.Forms.RadioButton
    Friend WithEvents chkTextQueryRuntimeDefaultChecked As System.Windows.Forms.CheckBox
    Friend WithEvents chkFieldQueryRuntimeDefaultChecked1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFieldQueryRuntimeDefaultChecked2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFieldQueryRuntimeDefaultChecked3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefinedQueryDsc As System.Windows.Forms.TextBox
End Class
