Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class DBReportMLText
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DBReport.DBReportMLText", GetType(DBReportMLText).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnPrinter() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnPrinter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeAll() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeAll", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeFirstDay() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeFirstDay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeFirstHour() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeFirstHour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeFirstMinute() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeFirstMinute", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeFirstMonth() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeFirstMonth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeFirstYear() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeFirstYear", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeLastDay() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeLastDay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeLastHour() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeLastHour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeLastMinute() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeLastMinute", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeLastMonth() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeLastMonth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryDateTimeLastYear() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryDateTimeLastYear", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_btnQueryReport() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_btnQueryReport", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_Caption() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_Caption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblOraclePassword() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblOraclePassword", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblOracleServiceName() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblOracleServiceName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblOracleUserName() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblOracleUserName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value0() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value0", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value1() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value2() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value3() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value4() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value4", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblPageSize_Value5() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblPageSize_Value5", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblSQLServerDabaseName() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblSQLServerDabaseName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblSQLServerName() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblSQLServerName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblSQLServerPassword() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblSQLServerPassword", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_lblSQLServerUserID() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_lblSQLServerUserID", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFile() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFile", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFileExit() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFileExit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFileExportCSV() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFileExportCSV", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFileExportXML() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFileExportXML", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFilePrint() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFilePrint", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuFilePrintPreview() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuFilePrintPreview", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuHelp() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuHelp", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuHelpAbout() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuHelpAbout", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuHelpContents() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuHelpContents", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuHelpIndex() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuHelpIndex", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuHelpSearch() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuHelpSearch", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuView() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuView", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuViewRefresh() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuViewRefresh", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_mnuWindows() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_mnuWindows", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripButtonSelectMDBFilePath_ToolTrip() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripButtonSelectMDBFilePath_ToolTrip", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel1() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel2() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel20() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel20", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel21() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel21", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel3() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRuntimeMain_ToolStripLabel9() As String
        Get
            Return ResourceManager.GetString("frmRuntimeMain_ToolStripLabel9", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property KeyInOrSelectBox_btnOK() As String
        Get
            Return ResourceManager.GetString("KeyInOrSelectBox_btnOK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strAddNewGroup() As String
        Get
            Return ResourceManager.GetString("strAddNewGroup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strAddNewReport() As String
        Get
            Return ResourceManager.GetString("strAddNewReport", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strbtnDisplayQueryUI() As String
        Get
            Return ResourceManager.GetString("strbtnDisplayQueryUI", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strbtnNoDisplayQueryUI() As String
        Get
            Return ResourceManager.GetString("strbtnNoDisplayQueryUI", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Average() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Average", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Int() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Int", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Maximum() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Maximum", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Minimum() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Minimum", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Newest() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Newest", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_None() As String
        Get
            Return ResourceManager.GetString("strCalMethod_None", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Oldest() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Oldest", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCalMethod_Sum() As String
        Get
            Return ResourceManager.GetString("strCalMethod_Sum", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCloseProjectAction() As String
        Get
            Return ResourceManager.GetString("strCloseProjectAction", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCloseProjectCaption() As String
        Get
            Return ResourceManager.GetString("strCloseProjectCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuDeleteDataColumn() As String
        Get
            Return ResourceManager.GetString("strcmnuDeleteDataColumn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuDeleteDataSeries() As String
        Get
            Return ResourceManager.GetString("strcmnuDeleteDataSeries", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuDeleteGroup() As String
        Get
            Return ResourceManager.GetString("strcmnuDeleteGroup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuDeleteReport() As String
        Get
            Return ResourceManager.GetString("strcmnuDeleteReport", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuModifyDataColumn() As String
        Get
            Return ResourceManager.GetString("strcmnuModifyDataColumn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuModifyDataSeries() As String
        Get
            Return ResourceManager.GetString("strcmnuModifyDataSeries", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuModifyGroup() As String
        Get
            Return ResourceManager.GetString("strcmnuModifyGroup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strcmnuModifyReport() As String
        Get
            Return ResourceManager.GetString("strcmnuModifyReport", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strConnectDBFalse() As String
        Get
            Return ResourceManager.GetString("strConnectDBFalse", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strConnectDBOK() As String
        Get
            Return ResourceManager.GetString("strConnectDBOK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strCopy() As String
        Get
            Return ResourceManager.GetString("strCopy", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDataBaseType() As String
        Get
            Return ResourceManager.GetString("strDataBaseType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDataError() As String
        Get
            Return ResourceManager.GetString("strDataError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDataRecords() As String
        Get
            Return ResourceManager.GetString("strDataRecords", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDateTime() As String
        Get
            Return ResourceManager.GetString("strDateTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDateTimeQueryString() As String
        Get
            Return ResourceManager.GetString("strDateTimeQueryString", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDBReportStartCaption() As String
        Get
            Return ResourceManager.GetString("strDBReportStartCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDBReportStartMessage() As String
        Get
            Return ResourceManager.GetString("strDBReportStartMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDemoButton() As String
        Get
            Return ResourceManager.GetString("strDemoButton", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDemoCaption() As String
        Get
            Return ResourceManager.GetString("strDemoCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strDemoMsg() As String
        Get
            Return ResourceManager.GetString("strDemoMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strEnableOpenFileDialog() As String
        Get
            Return ResourceManager.GetString("strEnableOpenFileDialog", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisDateTime() As String
        Get
            Return ResourceManager.GetString("strfdAxisDateTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisPenColor() As String
        Get
            Return ResourceManager.GetString("strfdAxisPenColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisPenWidth() As String
        Get
            Return ResourceManager.GetString("strfdAxisPenWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisTitle() As String
        Get
            Return ResourceManager.GetString("strfdAxisTitle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisTitleAttr() As String
        Get
            Return ResourceManager.GetString("strfdAxisTitleAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisX() As String
        Get
            Return ResourceManager.GetString("strfdAxisX", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdAxisY() As String
        Get
            Return ResourceManager.GetString("strfdAxisY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdBottomMargin() As String
        Get
            Return ResourceManager.GetString("strfdBottomMargin", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnCalMethod() As String
        Get
            Return ResourceManager.GetString("strfdColumnCalMethod", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnDataAttr() As String
        Get
            Return ResourceManager.GetString("strfdColumnDataAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnFieldName() As String
        Get
            Return ResourceManager.GetString("strfdColumnFieldName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnFormatStyle() As String
        Get
            Return ResourceManager.GetString("strfdColumnFormatStyle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnList() As String
        Get
            Return ResourceManager.GetString("strfdColumnList", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnStaticsCode() As String
        Get
            Return ResourceManager.GetString("strfdColumnStaticsCode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnTextType() As String
        Get
            Return ResourceManager.GetString("strfdColumnTextType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnTitle1() As String
        Get
            Return ResourceManager.GetString("strfdColumnTitle1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnTitle1Attr() As String
        Get
            Return ResourceManager.GetString("strfdColumnTitle1Attr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnTitle2() As String
        Get
            Return ResourceManager.GetString("strfdColumnTitle2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnTitle2Attr() As String
        Get
            Return ResourceManager.GetString("strfdColumnTitle2Attr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdColumnWidth() As String
        Get
            Return ResourceManager.GetString("strfdColumnWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataBaseType() As String
        Get
            Return ResourceManager.GetString("strfdDataBaseType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesbDataLabel() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesbDataLabel", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesbLine() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesbLine", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesColumnName() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesColumnName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesDataLabelAttr() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesDataLabelAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesDataLabelFormatStyle() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesDataLabelFormatStyle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesLegendText() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesLegendText", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesLinePenColor() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesLinePenColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesLinePenWidth() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesLinePenWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolbBoder() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolbBoder", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolbFill() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolbFill", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolBrushColor() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolBrushColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolPenColor() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolPenColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolShapeID() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolShapeID", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesSymbolSize() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesSymbolSize", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesXColumnName() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesXColumnName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSeriesYColumnName() As String
        Get
            Return ResourceManager.GetString("strfdDataSeriesYColumnName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataSource() As String
        Get
            Return ResourceManager.GetString("strfdDataSource", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDataType() As String
        Get
            Return ResourceManager.GetString("strfdDataType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateFunctionName() As String
        Get
            Return ResourceManager.GetString("strfdDateFunctionName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateOrderType() As String
        Get
            Return ResourceManager.GetString("strfdDateOrderType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateTimeQuery() As String
        Get
            Return ResourceManager.GetString("strfdDateTimeQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateTimeQuery_0() As String
        Get
            Return ResourceManager.GetString("strfdDateTimeQuery_0", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateTimeQuery_1() As String
        Get
            Return ResourceManager.GetString("strfdDateTimeQuery_1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateTimeQuery_2() As String
        Get
            Return ResourceManager.GetString("strfdDateTimeQuery_2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdDateTimeQueryMode() As String
        Get
            Return ResourceManager.GetString("strfdDateTimeQueryMode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdErrorMessage() As String
        Get
            Return ResourceManager.GetString("strfdErrorMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdFieldQuery() As String
        Get
            Return ResourceManager.GetString("strfdFieldQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdFieldQuery1() As String
        Get
            Return ResourceManager.GetString("strfdFieldQuery1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdFieldQuery2() As String
        Get
            Return ResourceManager.GetString("strfdFieldQuery2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdFieldQuery3() As String
        Get
            Return ResourceManager.GetString("strfdFieldQuery3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdFilePath() As String
        Get
            Return ResourceManager.GetString("strfdFilePath", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdGridLineColor() As String
        Get
            Return ResourceManager.GetString("strfdGridLineColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdGridLineWidth() As String
        Get
            Return ResourceManager.GetString("strfdGridLineWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdInitialCatalog() As String
        Get
            Return ResourceManager.GetString("strfdInitialCatalog", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdInitValue() As String
        Get
            Return ResourceManager.GetString("strfdInitValue", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdIsMustKeyIn() As String
        Get
            Return ResourceManager.GetString("strfdIsMustKeyIn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdIsTaiwanYear() As String
        Get
            Return ResourceManager.GetString("strfdIsTaiwanYear", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLandscape() As String
        Get
            Return ResourceManager.GetString("strfdLandscape", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLeftMargin() As String
        Get
            Return ResourceManager.GetString("strfdLeftMargin", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegend() As String
        Get
            Return ResourceManager.GetString("strfdLegend", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendBoderColor() As String
        Get
            Return ResourceManager.GetString("strfdLegendBoderColor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendBoderWidth() As String
        Get
            Return ResourceManager.GetString("strfdLegendBoderWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendCaption() As String
        Get
            Return ResourceManager.GetString("strfdLegendCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendCaptionAttr() As String
        Get
            Return ResourceManager.GetString("strfdLegendCaptionAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendIconWidth() As String
        Get
            Return ResourceManager.GetString("strfdLegendIconWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLegendTextAttr() As String
        Get
            Return ResourceManager.GetString("strfdLegendTextAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdLength() As String
        Get
            Return ResourceManager.GetString("strfdLength", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdListItems() As String
        Get
            Return ResourceManager.GetString("strfdListItems", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdNoFieldNameDelimiter() As String
        Get
            Return ResourceManager.GetString("strfdNoFieldNameDelimiter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdNoTableNmaeDelimiter() As String
        Get
            Return ResourceManager.GetString("strfdNoTableNmaeDelimiter", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdPassword() As String
        Get
            Return ResourceManager.GetString("strfdPassword", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdPersistSecuryityInfo() As String
        Get
            Return ResourceManager.GetString("strfdPersistSecuryityInfo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdPromptText() As String
        Get
            Return ResourceManager.GetString("strfdPromptText", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdProvider() As String
        Get
            Return ResourceManager.GetString("strfdProvider", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryDateTimeFieldName() As String
        Get
            Return ResourceManager.GetString("strfdQueryDateTimeFieldName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryDateTimeFromToStyle() As String
        Get
            Return ResourceManager.GetString("strfdQueryDateTimeFromToStyle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryDateTimeInitValueMode() As String
        Get
            Return ResourceManager.GetString("strfdQueryDateTimeInitValueMode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryDateTimeSelectStyle() As String
        Get
            Return ResourceManager.GetString("strfdQueryDateTimeSelectStyle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldAutoCollectFieldDataList() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldAutoCollectFieldDataList", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldDefaultValue() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldDefaultValue", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldInputFieldWidth() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldInputFieldWidth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldName() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldPromptText() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldPromptText", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdQueryFieldType() As String
        Get
            Return ResourceManager.GetString("strfdQueryFieldType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdReportTitle1() As String
        Get
            Return ResourceManager.GetString("strfdReportTitle1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdReportTitle1Attr() As String
        Get
            Return ResourceManager.GetString("strfdReportTitle1Attr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdReportTitle2() As String
        Get
            Return ResourceManager.GetString("strfdReportTitle2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdReportTitle2Attr() As String
        Get
            Return ResourceManager.GetString("strfdReportTitle2Attr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdRightMargin() As String
        Get
            Return ResourceManager.GetString("strfdRightMargin", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTableName() As String
        Get
            Return ResourceManager.GetString("strfdTableName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTagDataSeries() As String
        Get
            Return ResourceManager.GetString("strfdTagDataSeries", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTextQuery() As String
        Get
            Return ResourceManager.GetString("strfdTextQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTextQueryString() As String
        Get
            Return ResourceManager.GetString("strfdTextQueryString", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTickCalcMode() As String
        Get
            Return ResourceManager.GetString("strfdTickCalcMode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTickLabelFormatStyle() As String
        Get
            Return ResourceManager.GetString("strfdTickLabelFormatStyle", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTickLabelTextAttr() As String
        Get
            Return ResourceManager.GetString("strfdTickLabelTextAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdTopMargin() As String
        Get
            Return ResourceManager.GetString("strfdTopMargin", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdUIControl() As String
        Get
            Return ResourceManager.GetString("strfdUIControl", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdUseID() As String
        Get
            Return ResourceManager.GetString("strfdUseID", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strfdVariableName() As String
        Get
            Return ResourceManager.GetString("strfdVariableName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFieldsQueryString() As String
        Get
            Return ResourceManager.GetString("strFieldsQueryString", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFilePath() As String
        Get
            Return ResourceManager.GetString("strFilePath", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontAlignment_Center() As String
        Get
            Return ResourceManager.GetString("strFontAlignment_Center", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontAlignment_Left() As String
        Get
            Return ResourceManager.GetString("strFontAlignment_Left", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontAlignment_Right() As String
        Get
            Return ResourceManager.GetString("strFontAlignment_Right", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontName() As String
        Get
            Return ResourceManager.GetString("strFontName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontStyle_Bold() As String
        Get
            Return ResourceManager.GetString("strFontStyle_Bold", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontStyle_BoldItalic() As String
        Get
            Return ResourceManager.GetString("strFontStyle_BoldItalic", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontStyle_Italic() As String
        Get
            Return ResourceManager.GetString("strFontStyle_Italic", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strFontStyle_Regular() As String
        Get
            Return ResourceManager.GetString("strFontStyle_Regular", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strGroupName() As String
        Get
            Return ResourceManager.GetString("strGroupName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strHorizontal() As String
        Get
            Return ResourceManager.GetString("strHorizontal", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property String1frmRuntimeMain_btnQueryDateTimeLastDay() As String
        Get
            Return ResourceManager.GetString("String1frmRuntimeMain_btnQueryDateTimeLastDay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Day() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Day", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Hour() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Hour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Minute() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Minute", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Month() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Month", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Second() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Second", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strIntervalUnit_Year() As String
        Get
            Return ResourceManager.GetString("strIntervalUnit_Year", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strLinearRegression() As String
        Get
            Return ResourceManager.GetString("strLinearRegression", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryDsc() As String
        Get
            Return ResourceManager.GetString("strMacroQueryDsc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryEndDateTimeDsc() As String
        Get
            Return ResourceManager.GetString("strMacroQueryEndDateTimeDsc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryFieldDataDsc() As String
        Get
            Return ResourceManager.GetString("strMacroQueryFieldDataDsc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryReportDate() As String
        Get
            Return ResourceManager.GetString("strMacroQueryReportDate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryReportDateTime() As String
        Get
            Return ResourceManager.GetString("strMacroQueryReportDateTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryReportTime() As String
        Get
            Return ResourceManager.GetString("strMacroQueryReportTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryStartDateTimeDsc() As String
        Get
            Return ResourceManager.GetString("strMacroQueryStartDateTimeDsc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMacroQueryTextDsc() As String
        Get
            Return ResourceManager.GetString("strMacroQueryTextDsc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMarcoNewValue() As String
        Get
            Return ResourceManager.GetString("strMarcoNewValue", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strMLFontSize() As String
        Get
            Return ResourceManager.GetString("strMLFontSize", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strNo() As String
        Get
            Return ResourceManager.GetString("strNo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strNoRegression() As String
        Get
            Return ResourceManager.GetString("strNoRegression", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strNumeric() As String
        Get
            Return ResourceManager.GetString("strNumeric", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strOpenFileDialogInitialFolder() As String
        Get
            Return ResourceManager.GetString("strOpenFileDialogInitialFolder", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strOracleServiceName() As String
        Get
            Return ResourceManager.GetString("strOracleServiceName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strPassword() As String
        Get
            Return ResourceManager.GetString("strPassword", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strProjCloseAction() As String
        Get
            Return ResourceManager.GetString("strProjCloseAction", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strProjCloseCaption() As String
        Get
            Return ResourceManager.GetString("strProjCloseCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strProjOpenAction() As String
        Get
            Return ResourceManager.GetString("strProjOpenAction", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strProjOpenCaption() As String
        Get
            Return ResourceManager.GetString("strProjOpenCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strRecord() As String
        Get
            Return ResourceManager.GetString("strRecord", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strRenameReport() As String
        Get
            Return ResourceManager.GetString("strRenameReport", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strRenameReportGroup() As String
        Get
            Return ResourceManager.GetString("strRenameReportGroup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strReportName() As String
        Get
            Return ResourceManager.GetString("strReportName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strReportPreviewCaption() As String
        Get
            Return ResourceManager.GetString("strReportPreviewCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strSQLServerDBName() As String
        Get
            Return ResourceManager.GetString("strSQLServerDBName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strSQLServerServerName() As String
        Get
            Return ResourceManager.GetString("strSQLServerServerName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strSysExitAction() As String
        Get
            Return ResourceManager.GetString("strSysExitAction", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strSysExitCaption() As String
        Get
            Return ResourceManager.GetString("strSysExitCaption", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strTableName() As String
        Get
            Return ResourceManager.GetString("strTableName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strText() As String
        Get
            Return ResourceManager.GetString("strText", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagAxisX() As String
        Get
            Return ResourceManager.GetString("strtvTagAxisX", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagAxisY() As String
        Get
            Return ResourceManager.GetString("strtvTagAxisY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagBasicsettings() As String
        Get
            Return ResourceManager.GetString("strtvTagBasicsettings", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagChart() As String
        Get
            Return ResourceManager.GetString("strtvTagChart", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagColumnAttr() As String
        Get
            Return ResourceManager.GetString("strtvTagColumnAttr", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagColumnList() As String
        Get
            Return ResourceManager.GetString("strtvTagColumnList", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagDataSeries() As String
        Get
            Return ResourceManager.GetString("strtvTagDataSeries", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagDateTimeQuery() As String
        Get
            Return ResourceManager.GetString("strtvTagDateTimeQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagFieldQuery1() As String
        Get
            Return ResourceManager.GetString("strtvTagFieldQuery1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagFieldQuery2() As String
        Get
            Return ResourceManager.GetString("strtvTagFieldQuery2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagFieldQuery3() As String
        Get
            Return ResourceManager.GetString("strtvTagFieldQuery3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagLegend() As String
        Get
            Return ResourceManager.GetString("strtvTagLegend", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagQuery() As String
        Get
            Return ResourceManager.GetString("strtvTagQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagText() As String
        Get
            Return ResourceManager.GetString("strtvTagText", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagTextQuery() As String
        Get
            Return ResourceManager.GetString("strtvTagTextQuery", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagXY_AxisX() As String
        Get
            Return ResourceManager.GetString("strtvTagXY_AxisX", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagXY_AxisY() As String
        Get
            Return ResourceManager.GetString("strtvTagXY_AxisY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strtvTagXY_DataSeries() As String
        Get
            Return ResourceManager.GetString("strtvTagXY_DataSeries", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strUserDefineQueryString() As String
        Get
            Return ResourceManager.GetString("strUserDefineQueryString", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strUserID() As String
        Get
            Return ResourceManager.GetString("strUserID", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValFromToStyle_FromDayToDay() As String
        Get
            Return ResourceManager.GetString("strValFromToStyle_FromDayToDay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValFromToStyle_FromHourToHour() As String
        Get
            Return ResourceManager.GetString("strValFromToStyle_FromHourToHour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValFromToStyle_FromMinuteToMinute() As String
        Get
            Return ResourceManager.GetString("strValFromToStyle_FromMinuteToMinute", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValFromToStyle_FromMonthToMonth() As String
        Get
            Return ResourceManager.GetString("strValFromToStyle_FromMonthToMonth", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValFromToStyle_FromYearToYear() As String
        Get
            Return ResourceManager.GetString("strValFromToStyle_FromYearToYear", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValSelectStyle_Day() As String
        Get
            Return ResourceManager.GetString("strValSelectStyle_Day", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValSelectStyle_Hour() As String
        Get
            Return ResourceManager.GetString("strValSelectStyle_Hour", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValSelectStyle_Month() As String
        Get
            Return ResourceManager.GetString("strValSelectStyle_Month", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strValSelectStyle_Year() As String
        Get
            Return ResourceManager.GetString("strValSelectStyle_Year", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strVersion() As String
        Get
            Return ResourceManager.GetString("strVersion", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strVertical() As String
        Get
            Return ResourceManager.GetString("strVertical", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property strYes() As String
        Get
            Return ResourceManager.GetString("strYes", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TickCalcMode_Auto() As String
        Get
            Return ResourceManager.GetString("TickCalcMode_Auto", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TickCalcMode_UserDefine() As String
        Get
            Return ResourceManager.GetString("TickCalcMode_UserDefine", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtChartReportAxisYMinMaxError() As String
        Get
            Return ResourceManager.GetString("txtChartReportAxisYMinMaxError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtDay() As String
        Get
            Return ResourceManager.GetString("txtDay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportAxisXFieldNameIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportAxisXFieldNameIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportAxisYFieldNameIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportAxisYFieldNameIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDataBaseIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportDataBaseIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBConnectIsNotOK() As String
        Get
            Return ResourceManager.GetString("txtReportDBConnectIsNotOK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBFieldNameIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportDBFieldNameIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBFieldNameIsNotOK() As String
        Get
            Return ResourceManager.GetString("txtReportDBFieldNameIsNotOK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBFilePathIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportDBFilePathIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBFilePathIsNotExist() As String
        Get
            Return ResourceManager.GetString("txtReportDBFilePathIsNotExist", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBTableIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportDBTableIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportDBTableIsNotOK() As String
        Get
            Return ResourceManager.GetString("txtReportDBTableIsNotOK", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportKeyDateTimeFieldIsnotExitInAllFields() As String
        Get
            Return ResourceManager.GetString("txtReportKeyDateTimeFieldIsnotExitInAllFields", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportKeyDateTimeFieldNameIsEmpty() As String
        Get
            Return ResourceManager.GetString("txtReportKeyDateTimeFieldNameIsEmpty", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property txtReportKeyDateTimeFieldNameIsNotOK() As String
        Get
            Return ResourceManager.GetString("txtReportKeyDateTimeFieldNameIsNotOK", resourceCulture)
        End Get
    End Property
End Class
