' SCRATCH: placeholders for the four missing dialogs so the build gets through; forms001 writes the real ones.
Public Class frmConfigBasic
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer)
        mIsOK = False
    End Sub
End Class

Public Class frmConfigTcfColumnList
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, ByVal tmpSelectedTabPageIndex As Integer)
        mIsOK = False
    End Sub
End Class

Public Class frmConfigGcf_XY
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, ByVal tmpSelectedTabPageIndex As Integer)
        mIsOK = False
    End Sub
End Class

Public Class frmConfigDataSeries
    Inherits System.Windows.Forms.Form
    Public mIsOK As Boolean
    Public mTextAttr As New DBReportConfigClassUtil.DBReportConfigTextAttr
    Friend cmbFieldName As New ComboBox
    Friend txtLegendText As New TextBox
    Friend chkIsLine As New CheckBox
    Friend txtLineWidth As New TextBox
    Friend lblLineBolor As New Label
    Friend rdoSymbol0 As New RadioButton
    Friend rdoSymbol1 As New RadioButton
    Friend rdoSymbol2 As New RadioButton
    Friend rdoSymbol3 As New RadioButton
    Friend rdoSymbol4 As New RadioButton
    Friend rdoSymbol5 As New RadioButton
    Friend rdoSymbol6 As New RadioButton
    Friend rdoSymbol7 As New RadioButton
    Friend rdoSymbol8 As New RadioButton
    Friend txtSymbolSize As New TextBox
    Friend chkFillColor As New CheckBox
    Friend lblFillColor As New Label
    Friend chkBorder As New CheckBox
    Friend lblSymbolBoderColor As New Label
    Friend chkDataLabel As New CheckBox
    Friend lblDataLabelFormat As New Label
    Friend cmbFieldCalMethod As New ComboBox
    Friend chkIgnoreNoData As New CheckBox
    Friend chkIgnoreNotAvailableData As New CheckBox
    Friend txtNotAvailableData As New TextBox
    Friend chkEnabledRegression As New CheckBox
    Friend chkRegressNoRecord As New CheckBox
    Friend chkRegressNoData As New CheckBox
    Friend chkRegressNotAvailableData As New CheckBox
    Public Sub LoadFormObj(ByVal tmpGroupIndex As Integer, ByVal tmpReportIndex As Integer, ByVal tmpIsNew As Boolean, ByVal tmpIsItem As Boolean, ByVal tmpEnabledAggregation As Boolean, ByVal tmpEnabledRegression As Boolean, ByVal tmpColumnIndex As Integer, ByVal tmpIsSaveClass As Boolean, ByVal tmpListView As ListView, ByVal tmpItem As ListViewItem)
        mIsOK = False
    End Sub
End Class
