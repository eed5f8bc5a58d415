' Declares the state of a partial Windows Forms dialog class that derives from Form: a public
' Boolean flag, two private integer indices, seven DBReportConfigTextAttr holders, one
' DBReportConfigGcf object, two Object-typed slots, and the WithEvents control references the form
' lays out. No logic lives here, and each field starts at its type default (False, 0 or Nothing)
' until code elsewhere in the class assigns it. The controls are tab pages, group boxes, a list
' view with its column headers, buttons, check boxes, radio buttons, combo boxes, text boxes,
' labels and one color dialog. Because the class is Partial, these declarations merge with the
' class's other parts into one type.
Imports DBReportConfigClassUtil

<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=False)> _
    Partial Public Class frmConfigGcf
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' This field is Public, so code outside the class can read or write it. As a Boolean it is
    ''' False until something sets it, so any path that never assigns it reads as False.
    ''' </summary>
    Public mIsOK As Boolean
    ''' <summary>
    ''' Dim at class level makes this field Private. Integer fields start at 0, which is also a
    ''' valid first index, so a value of 0 alone cannot show that the index was never set.
    ''' </summary>
    Dim mGroupIndex As Integer
    Dim mReportIndex As Integer
    ''' <summary>
    ''' These seven fields share the DBReportConfigTextAttr type and start as Nothing. Reading a
    ''' member through one before it is assigned raises a NullReferenceException.
    ''' </summary>
    Dim mAxisYTitleAttr As DBReportConfigTextAttr
    Dim mAxisYTickLabelAttr As DBReportConfigTextAttr
    Dim mAxisXTitleAttr As DBReportConfigTextAttr
    Dim mAxisXTickLabelAttr As DBReportConfigTextAttr
    Dim mAxisDateTimeDataLabelAttr As DBReportConfigTextAttr
    Dim mLegendTitleAttr As DBReportConfigTextAttr
    Dim mLegendFontAttr As DBReportConfigTextAttr
    ''' <summary>
    ''' The declaration has no New clause, so this reference stays Nothing until some member of the
    ''' class assigns it.
    ''' </summary>
    Dim mDBReportConfigGcf As DBReportConfigGcf
    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the control's events. Assigning a
    ''' different control to the field moves those handlers to the new instance, and assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents lblAxisYTitleFontColor As System.Windows.Forms.Label
    Friend WithEvents lblAxisYMajorTickLabelFontColor As System.Windows.Forms.Label
    Friend WithEvents lblAxisXMajorTickLabelFontColor As System.Windows.Forms.Label
    Friend WithEvents lblAxisXTitleFontColor As System.Windows.Forms.Label
    Friend WithEvents lblLegendFontColor As System.Windows.Forms.Label
    Friend WithEvents lblLegendTitleFontColor As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the neighbouring buttons, this one is Private, so only code inside this class can
    ''' reach it, while the Friend controls are visible to the whole assembly.
    ''' </summary>
    Private WithEvents btnMoveButtom As System.Windows.Forms.Button
    Friend WithEvents btnMoveNext As System.Windows.Forms.Button
    Friend WithEvents btnMovePre As System.Windows.Forms.Button
    Friend WithEvents btnMoveTop As System.Windows.Forms.Button
    Friend WithEvents btnSelectAxisYFormat As System.Windows.Forms.Button
    ''' <summary>
    ''' Typed as Object, so calls on its members are late-bound and resolve at run time. Such calls
    ''' compile only with Option Strict Off, and a wrong member name fails only when that line runs.
    ''' </summary>
    Dim mFocusObj As Object
    Friend WithEvents tabPageAggregate As System.Windows.Forms.TabPage
    Friend WithEvents groupInterval As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetInterval As System.Windows.Forms.Button
    Friend WithEvents cmbIntervalValue As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIntervalUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is a Boolean, while CheckState also has an Indeterminate value that a user can reach
    ''' only when ThreeState is True.
    ''' </summary>
    Friend WithEvents chkEnableAggregation As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDataLabelAttrFontColor As System.Windows.Forms.Label
    Friend WithEvents lblDataLabelAttr As System.Windows.Forms.Label
    Friend WithEvents btnSetDataLabelAttr As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkDataLabel As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDataLabel As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Also typed as Object, so it can hold a value of any type, and a value type stored here is
    ''' boxed.
    ''' </summary>
    Dim mHelpID As Object
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' An IContainer that can hold non-visual components. It is Private, unlike the control fields
    ''' that follow, which are Friend.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' The TabPage fields are meant as pages of this control, but a page shows only after it is
    ''' added to the control's TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPageDataSeries As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeleteField As System.Windows.Forms.Button
    Friend WithEvents btnEditField As System.Windows.Forms.Button
    Friend WithEvents btnAddNewField As System.Windows.Forms.Button
    Friend WithEvents tabPageY As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tabPageX As System.Windows.Forms.TabPage
    Friend WithEvents tabPageLegend As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' The ColumnHeader fields declared nearby exist as separate fields so each column can be
    ''' referenced by name. A header appears only once it is added to the list view's Columns
    ''' collection.
    ''' </summary>
    Friend WithEvents lstDataSeries As System.Windows.Forms.ListView
    Friend WithEvents btnAxisYSetMajorTickLabel As System.Windows.Forms.Button
    Friend WithEvents btnAxisYSetLine As System.Windows.Forms.Button
    Friend WithEvents chkAxisYMajorTickLabel As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsAxisYLine As System.Windows.Forms.CheckBox
    Friend WithEvents btnAxisYCalcTick As System.Windows.Forms.Button
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive by default, so checking
    ''' one unchecks the other while both sit in the same group box or tab page.
    ''' </summary>
    Friend WithEvents rdoAxisYUserDefine As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAxisYAutoScale As System.Windows.Forms.RadioButton
    Friend WithEvents lblAxisYTitleAttr As System.Windows.Forms.Label
    Friend WithEvents txtAxisYTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtAxisXTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnAxisYSetTitleAttr As System.Windows.Forms.Button
    Friend WithEvents lblAxisXTitleAttr As System.Windows.Forms.Label
    Friend WithEvents btnAxisXSetTitleAttr As System.Windows.Forms.Button
    Friend WithEvents btnAxisXSetMajorTickLabel As System.Windows.Forms.Button
    Friend WithEvents btnAxisXSetLine As System.Windows.Forms.Button
    Friend WithEvents chkAxisXMajorTickLabel As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsAxisXLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsLegend As System.Windows.Forms.CheckBox
    Friend WithEvents btnLegendSetFont As System.Windows.Forms.Button
    Friend WithEvents lblLegendTitleAttr As System.Windows.Forms.Label
    Friend WithEvents txtLegendText As System.Windows.Forms.TextBox
    Friend WithEvents btnLegendSetTitleAttr As System.Windows.Forms.Button
    ''' <summary>
    ''' Text boxes expose Text as a String, so numeric entries such as widths need conversion before
    ''' use, and converting non-numeric text to Integer throws an InvalidCastException.
    ''' </summary>
    Friend WithEvents txtIconWidth As System.Windows.Forms.TextBox
    Friend WithEvents chkIsLegendBorder As System.Windows.Forms.CheckBox
    Friend WithEvents btnLegendSetBorderColor As System.Windows.Forms.Button
    Friend WithEvents txtLegendBorderWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYSetLineColor As System.Windows.Forms.Button
    Friend WithEvents lblAxisXLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXSetLineColor As System.Windows.Forms.Button
    Friend WithEvents txtAxisYLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtAxisXLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtAxisYTickLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYTickLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisYSetTickLineColor As System.Windows.Forms.Button
    Friend WithEvents txtAxisXTickLineWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisXTickLineColor As System.Windows.Forms.Label
    Friend WithEvents btnAxisXSetTickLineColor As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAxisYTickLabelFormat As System.Windows.Forms.TextBox
    Friend WithEvents lblAxisYMajorTickLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblAxisXMajorTickLabelAttr As System.Windows.Forms.Label
    Friend WithEvents lblLegendFontAttr As System.Windows.Forms.Label
    Friend WithEvents lblLegendBorderColor As System.Windows.Forms.Label
    ''' <summary>
    ''' One ColorDialog serves the whole form. Its Color property keeps the last pick between
    ''' ShowDialog calls, so each new pick starts from the previous colour unless Color is set
    ''' first.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents tabPageOption As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDataContinuityDefinition As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SelectedIndex is -1 when no item is selected, so code reading SelectedItem must allow for
    ''' Nothing in that case.
    ''' </summary>
    Friend WithEvents cmbDataTimeIntervalForContionousData As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Eighteen numbered ColumnHeader fields, plus the two declared before the designer region.
    ''' Their order in a ListView's Columns collection, not their numbering, decides display order.
    ''' </summary>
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
    ''' <summary>
    ''' Labels are declared WithEvents like the other controls. WithEvents has effect only where a
    ''' Handles clause or AddHandler names the field.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
#End Region
End Class
