Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class DBReportMLMsgBox
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DBReport.DBReportMLMsgBox", GetType(DBReportMLMsgBox).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property msgAccessFilePathError() As String
            Get
                Return ResourceManager.GetString("msgAccessFilePathError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgAxisXLineWidthError() As String
            Get
                Return ResourceManager.GetString("msgAxisXLineWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgAxisXTickLineWidthError() As String
            Get
                Return ResourceManager.GetString("msgAxisXTickLineWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgAxisYLineWidthError() As String
            Get
                Return ResourceManager.GetString("msgAxisYLineWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgAxisYTickLineWidthError() As String
            Get
                Return ResourceManager.GetString("msgAxisYTickLineWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgBadCatCommandLineArg() As String
            Get
                Return ResourceManager.GetString("msgBadCatCommandLineArg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgBadCommandLineArg() As String
            Get
                Return ResourceManager.GetString("msgBadCommandLineArg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCatFilePathNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgCatFilePathNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCatFilePathNameNotExist() As String
            Get
                Return ResourceManager.GetString("msgCatFilePathNameNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCatSettingFileNotExist() As String
            Get
                Return ResourceManager.GetString("msgCatSettingFileNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgChartDataSeriesDelete() As String
            Get
                Return ResourceManager.GetString("msgChartDataSeriesDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgChartFieldNameError() As String
            Get
                Return ResourceManager.GetString("msgChartFieldNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgChartFieldNameExist() As String
            Get
                Return ResourceManager.GetString("msgChartFieldNameExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgChartReportAxisYMinMaxError() As String
            Get
                Return ResourceManager.GetString("msgChartReportAxisYMinMaxError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCommandLineArgGroupNameError() As String
            Get
                Return ResourceManager.GetString("msgCommandLineArgGroupNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCommandLineArgProjectNameError() As String
            Get
                Return ResourceManager.GetString("msgCommandLineArgProjectNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgCommandLineArgWksNameError() As String
            Get
                Return ResourceManager.GetString("msgCommandLineArgWksNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgConnectDBFalse() As String
            Get
                Return ResourceManager.GetString("msgConnectDBFalse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgConnectDBOK() As String
            Get
                Return ResourceManager.GetString("msgConnectDBOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDataLength1Error() As String
            Get
                Return ResourceManager.GetString("msgDataLength1Error", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDataLength2Error() As String
            Get
                Return ResourceManager.GetString("msgDataLength2Error", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDataLength3Error() As String
            Get
                Return ResourceManager.GetString("msgDataLength3Error", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDataLengthError() As String
            Get
                Return ResourceManager.GetString("msgDataLengthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardChartReportAggregation() As String
            Get
                Return ResourceManager.GetString("msgDiscardChartReportAggregation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardFieldQuery1() As String
            Get
                Return ResourceManager.GetString("msgDiscardFieldQuery1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardFieldQuery2() As String
            Get
                Return ResourceManager.GetString("msgDiscardFieldQuery2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardFieldQuery3() As String
            Get
                Return ResourceManager.GetString("msgDiscardFieldQuery3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardLegend() As String
            Get
                Return ResourceManager.GetString("msgDiscardLegend", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardTextReportAggregation() As String
            Get
                Return ResourceManager.GetString("msgDiscardTextReportAggregation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgDiscardUserDefinedQuery() As String
            Get
                Return ResourceManager.GetString("msgDiscardUserDefinedQuery", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToCSVFailed() As String
            Get
                Return ResourceManager.GetString("msgExportToCSVFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToCSVFilePathError() As String
            Get
                Return ResourceManager.GetString("msgExportToCSVFilePathError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToCSVOK() As String
            Get
                Return ResourceManager.GetString("msgExportToCSVOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToXMLFailed() As String
            Get
                Return ResourceManager.GetString("msgExportToXMLFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToXMLFilePathError() As String
            Get
                Return ResourceManager.GetString("msgExportToXMLFilePathError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgExportToXMLOK() As String
            Get
                Return ResourceManager.GetString("msgExportToXMLOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgFieldNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgFieldNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgFieldWidthError() As String
            Get
                Return ResourceManager.GetString("msgFieldWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgFixReportName() As String
            Get
                Return ResourceManager.GetString("msgFixReportName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgGroupDelete() As String
            Get
                Return ResourceManager.GetString("msgGroupDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgGroupNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgGroupNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgGroupNameExist() As String
            Get
                Return ResourceManager.GetString("msgGroupNameExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgGroupNameNotExist() As String
            Get
                Return ResourceManager.GetString("msgGroupNameNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgIconWidthError() As String
            Get
                Return ResourceManager.GetString("msgIconWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgInitFolderError() As String
            Get
                Return ResourceManager.GetString("msgInitFolderError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgIntervalEmpty() As String
            Get
                Return ResourceManager.GetString("msgIntervalEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgIntervalNotInteger() As String
            Get
                Return ResourceManager.GetString("msgIntervalNotInteger", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgInvalidDateTime() As String
            Get
                Return ResourceManager.GetString("msgInvalidDateTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgIsSaveProject() As String
            Get
                Return ResourceManager.GetString("msgIsSaveProject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgLegendBorderWidthError() As String
            Get
                Return ResourceManager.GetString("msgLegendBorderWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgLineWidthError() As String
            Get
                Return ResourceManager.GetString("msgLineWidthError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgMajorTickIntervalError() As String
            Get
                Return ResourceManager.GetString("msgMajorTickIntervalError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgMaxError() As String
            Get
                Return ResourceManager.GetString("msgMaxError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgMinError() As String
            Get
                Return ResourceManager.GetString("msgMinError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgMinMaxError() As String
            Get
                Return ResourceManager.GetString("msgMinMaxError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgMinorTickIntervalError() As String
            Get
                Return ResourceManager.GetString("msgMinorTickIntervalError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNeedMoreCatCommandLineArg() As String
            Get
                Return ResourceManager.GetString("msgNeedMoreCatCommandLineArg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNeedMoreCommandLineArg() As String
            Get
                Return ResourceManager.GetString("msgNeedMoreCommandLineArg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNoCommandLineArg() As String
            Get
                Return ResourceManager.GetString("msgNoCommandLineArg", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNoNodeTag() As String
            Get
                Return ResourceManager.GetString("msgNoNodeTag", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNotRunLabLINK() As String
            Get
                Return ResourceManager.GetString("msgNotRunLabLINK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgNotSelectedProject() As String
            Get
                Return ResourceManager.GetString("msgNotSelectedProject", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgOracleServiceNameError() As String
            Get
                Return ResourceManager.GetString("msgOracleServiceNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgProjectNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgProjectNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgProjectNameNotExist() As String
            Get
                Return ResourceManager.GetString("msgProjectNameNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryDataFieldName1Empty() As String
            Get
                Return ResourceManager.GetString("msgQueryDataFieldName1Empty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryDataFieldName2Empty() As String
            Get
                Return ResourceManager.GetString("msgQueryDataFieldName2Empty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryDataFieldName3Empty() As String
            Get
                Return ResourceManager.GetString("msgQueryDataFieldName3Empty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryDateTimeError() As String
            Get
                Return ResourceManager.GetString("msgQueryDateTimeError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryDateTimeFieldEmpty() As String
            Get
                Return ResourceManager.GetString("msgQueryDateTimeFieldEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgQueryFailed() As String
            Get
                Return ResourceManager.GetString("msgQueryFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportAxisFieldNameIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportAxisFieldNameIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportAxisXYFieldNameIsSame() As String
            Get
                Return ResourceManager.GetString("msgReportAxisXYFieldNameIsSame", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDataBaseIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportDataBaseIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBConnectIsNotOK() As String
            Get
                Return ResourceManager.GetString("msgReportDBConnectIsNotOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBFieldNameIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportDBFieldNameIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBFieldNameIsNotOK() As String
            Get
                Return ResourceManager.GetString("msgReportDBFieldNameIsNotOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBFilePathIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportDBFilePathIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBFilePathIsNotExist() As String
            Get
                Return ResourceManager.GetString("msgReportDBFilePathIsNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBTableIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportDBTableIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDBTableIsNotOK() As String
            Get
                Return ResourceManager.GetString("msgReportDBTableIsNotOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportDelete() As String
            Get
                Return ResourceManager.GetString("msgReportDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportKeyDateTimeFieldIsnotExitInAllFields() As String
            Get
                Return ResourceManager.GetString("msgReportKeyDateTimeFieldIsnotExitInAllFields", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportKeyDateTimeFieldNameIsEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportKeyDateTimeFieldNameIsEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportKeyDateTimeFieldNameIsNotOK() As String
            Get
                Return ResourceManager.GetString("msgReportKeyDateTimeFieldNameIsNotOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgReportNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportNameExist() As String
            Get
                Return ResourceManager.GetString("msgReportNameExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgReportSettingFileNotExist() As String
            Get
                Return ResourceManager.GetString("msgReportSettingFileNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgRptDscEmpty() As String
            Get
                Return ResourceManager.GetString("msgRptDscEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgRunFromToDateQuery() As String
            Get
                Return ResourceManager.GetString("msgRunFromToDateQuery", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSelectNoReportGroup() As String
            Get
                Return ResourceManager.GetString("msgSelectNoReportGroup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSelectNoWorkStation() As String
            Get
                Return ResourceManager.GetString("msgSelectNoWorkStation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSettingFileNotExist() As String
            Get
                Return ResourceManager.GetString("msgSettingFileNotExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSQLCommandFailed() As String
            Get
                Return ResourceManager.GetString("msgSQLCommandFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSQLDBNameError() As String
            Get
                Return ResourceManager.GetString("msgSQLDBNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSQLServerNameError() As String
            Get
                Return ResourceManager.GetString("msgSQLServerNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgSymbolSizeError() As String
            Get
                Return ResourceManager.GetString("msgSymbolSizeError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgTableNameError() As String
            Get
                Return ResourceManager.GetString("msgTableNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgTextDataColumnDelete() As String
            Get
                Return ResourceManager.GetString("msgTextDataColumnDelete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgTextFieldNameError() As String
            Get
                Return ResourceManager.GetString("msgTextFieldNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgTextFieldNameExist() As String
            Get
                Return ResourceManager.GetString("msgTextFieldNameExist", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgTimeUnitEmpty() As String
            Get
                Return ResourceManager.GetString("msgTimeUnitEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgUpgradeDBReportFail() As String
            Get
                Return ResourceManager.GetString("msgUpgradeDBReportFail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgUpgradeDBReportSuccess() As String
            Get
                Return ResourceManager.GetString("msgUpgradeDBReportSuccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgUserDefineQuery() As String
            Get
                Return ResourceManager.GetString("msgUserDefineQuery", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgVariableNameError() As String
            Get
                Return ResourceManager.GetString("msgVariableNameError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgWorkStationNameEmpty() As String
            Get
                Return ResourceManager.GetString("msgWorkStationNameEmpty", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property msgWorkStationNameNotExist() As String
            Get
                Return ResourceManager.GetString("msgWorkStationNameNotExist", resourceCulture)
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
    End Class
End Namespace
