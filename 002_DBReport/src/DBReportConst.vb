''' <summary>
''' Constants shared by the viewer and the editor.
''' </summary>
Public Module DBReportConst

    ''' <summary>Which query bars a report has: bit 1 date, bit 2 field, bit 4 text.</summary>
    Public Enum eDataQueryMode
        None = 0
        DateTimeQuery = 1
        FieldDataQuery = 2
        FieldDataDateTimeQuery = 3
        QueryText = 4
        QueryTextDateTimeQuery = 5
        QueryTextFieldDataQuery = 6
        QueryTextFieldDataDateTimeQuery = 7
    End Enum

    ''' <summary>0 none, 1 from/to, 2 one period, 3 keep the existing range.</summary>
    Public Enum eQueryDateTimeType
        None = 0
        KeyByDateTime = 1
        KeyByInterval = 2
        KeyByPeriod = 3
    End Enum

    ''' <summary>gVersionMode: 0 demo, 1 licensed.</summary>
    Public Enum eVersionMode
        Demo = 0
    End Enum

    ''' <summary>Aggregation method codes, in the order of the Tcf CalMethod codes 0 to 6.</summary>
    Public Enum CalMethodEnum
        kCalLatest = 0
        kCalOldest = 1
        kCalAverage = 2
        kCalMax = 3
        kCalMin = 4
        kCalSum = 5
        kCalSlope = 6
    End Enum

    ''' <summary>gRunTimeMode: 0 the upgrade tool, 1 the viewer, 2 the editor.</summary>
    Public Enum RunTimeModeConst
        DBREPORT_APP_RUNTIME = 1
        DBREPORT_APP_CONFIG = 2
    End Enum

    ''' <summary>gUpgradeSettingsMode: 0 as the upgrade tool sets it.</summary>
    Public Enum UpgradeSettingsModeConst
        DBREPORT_UPGRADESETTINGS_FAYAUTONUMBER = 0
    End Enum

    ' Tags of the editor's tree nodes, built as head & name and split on LEVEL_TAG_SEPERATOR.
    Public Const LEVEL_TAG_SEPERATOR As String = ":"
    Public Const DBREPORT_GROUPHEAD As String = "GROUP:"
    Public Const DBREPORT_REPORTHEAD As String = "REPORT:"
    Public Const DBREPORT_BASICSETTINGS As String = "BASICSETTINGS:"
    Public Const DBREPORT_QUERY As String = "QUERYSETTINGS:"
    Public Const DBREPORT_TCF As String = "TCF:"
    Public Const DBREPORT_COLUMNSETTINGS As String = "COLUMNSETTINGS:"
    Public Const DBREPORT_COLUMNLIST As String = "COLUMNLIST:"
    Public Const DBREPORT_GCF As String = "GCF:"
    Public Const DBREPORT_DATASERIESLIST As String = "DATASERIESLIST:"
    Public Const DBREPORT_ALLQUERY As String = "ALL"
    Public Const DBREPORT_ALLGCF As String = "ALL"
    Public Const DBREPORT_DATETIMEQUERY As String = "DateTimeQuery"
    Public Const DBREPORT_FIELDQUERY1 As String = "FieldQuery1"
    Public Const DBREPORT_FIELDQUERY2 As String = "FieldQuery2"
    Public Const DBREPORT_FIELDQUERY3 As String = "FieldQuery3"
    Public Const DBREPORT_TEXTQUERY As String = "TextQuery"
    Public Const DBREPORT_TEXT As String = "TEXT"
    Public Const DBREPORT_CHART As String = "CHART"
    Public Const DBREPORT_XYCHART As String = "XYChart"
    Public Const DBREPORT_DATETIMECHART As String = "DateTimeChart"
    Public Const DBREPORT_AXISY As String = "AxisY"
    Public Const DBREPORT_AXISX As String = "AxisX"
    Public Const DBREPORT_AXISDATETIME As String = "AxisDateTime"
    Public Const DBREPORT_LEGEND As String = "Legend"

End Module
