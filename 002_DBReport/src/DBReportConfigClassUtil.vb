' Holds the report definitions read from configuration and turns the current group's entries into
' the runtime report list. A group holds DBReportConfigReportInfo entries, each carrying a text
' layout (DBReportConfigTcf), a chart layout (DBReportConfigGcf), titles, column text attributes
' and query settings. CreategDBReportInfo walks gCurDBReportGroup.aDBReport and fills one
' gDBReportInfo.aReport item per entry. For each item it sets the data source, then runs
' GenTextReportDef or GenChartReportDef, then builds the query defaults with
' mkDateTimeFromToDetail or mkDateTimeSelectDetail, and last the row filter strings. The Copy
' methods build new definition objects, but several reference members are handed over rather than
' duplicated.
Imports System.Data.OleDb
Imports ChartReport

Public Class DBReportConfigClassUtil

    ''' <summary>
    ''' Top-level container that holds the groups of report definitions and one OleDbConnection
    ''' created with the object.
    ''' </summary>
    Public Class DBReportConfig
        Public aGroup() As DBReportGroup
        Public Conn As New OleDbConnection
    End Class

    ''' <summary>
    ''' A named, ordered set of report definitions. CreategDBReportInfo reads aDBReport of
    ''' gCurDBReportGroup entry by entry from index 0 to Length - 1 and builds one runtime report
    ''' per entry in the same order.
    ''' </summary>
    Public Class DBReportGroup
        Public GroupName As String
        Public Seq As Integer
        Public GroupDsc As String

        Public aDBReport() As DBReportConfigReportInfo
    End Class

    ''' <summary>
    ''' A field name with an integer data type code. Copy returns a separate object with both
    ''' values, which is a full copy because a String cannot be changed in place and the code is a
    ''' value.
    ''' </summary>
    Public Class FieldInfo
        Public FieldName As String
        Public DataType As Integer

        Public Function Copy() As FieldInfo
            Dim tmpFieldInfo As New FieldInfo

            With tmpFieldInfo
                .FieldName = Me.FieldName
                .DataType = Me.DataType
            End With

            Return tmpFieldInfo
        End Function
    End Class

    ''' <summary>
    ''' One report definition as configured. CreategDBReportInfo treats a ReportType of "TEXT", in
    ''' any case, as a text report that uses DBReportConfigTcf. Every other value, empty included,
    ''' is treated as a chart report that uses DBReportConfigGcf. The query members feed the runtime
    ''' DataQuery. Both date-time builders read the style strings stored on this object rather than
    ''' taking them as arguments, so they must be called on the definition whose style is wanted.
    ''' </summary>
    Public Class DBReportConfigReportInfo
        Public Name As String
        Public ReportType As String
        Public TcfFilePath As String
        Public GcfFilePath As String
        ''' <summary>
        ''' Both layouts exist on every definition, and ReportType alone decides which one
        ''' CreategDBReportInfo reads.
        ''' </summary>
        Public DBReportConfigTcf As New DBReportConfigTcf
        Public DBReportConfigGcf As New DBReportConfigGcf
        Public IsDisabled As Boolean

        Public ReportDsc As String
        Public ReportSettings As String
        Public Seq As Integer
        Public IsDBOnline As Boolean
        Public conn As New OleDbConnection
        Public Fields() As FieldInfo

        Public ReportName As String

        ''' <summary>
        ''' Copied to DataSource.OpenMode. Only the value 1 makes CreategDBReportInfo build a
        ''' connection string from DataBaseInfo; any other value leaves the connection string empty.
        ''' </summary>
        Public dbDataSourceDefineType As Integer
        Public dbDBTypeName As String
        ''' <summary>
        ''' Source of the runtime connection settings. CreategDBReportInfo copies its members one by
        ''' one, credentials included, and in OpenMode 1 builds the connection string from it. Its
        ''' table name serves both as TableName and as the FROM source.
        ''' </summary>
        Public DataBaseInfo As New DBUtil.DataBaseInfo
        Public dbUdlFilePath As String
        Public dbSQLSelectCmd As String

        ''' <summary>
        ''' Both titles go into the text or chart definition as macro text with their font, brush
        ''' and alignment. The font and brush objects are passed on as the same objects, not
        ''' duplicated.
        ''' </summary>
        Public ReportTitle1 As New DBReportConfigText
        Public ReportTitle2 As New DBReportConfigText

        Public keyDateTimeFieldName As String

        ''' <summary>
        ''' Unit and count are passed unchanged to TextReportDef; GenChartReportDef does not read
        ''' them.
        ''' </summary>
        Public FixReportRecordTimeIntervalUnit As String
        Public FixReportRecordTimeInterval As Integer

        ''' <summary>
        ''' Applied to every column of a text report. The two title attributes give the two caption
        ''' rows their font, alignment letter and brush colour. ColumnDataAttr gives only the font
        ''' for the data cells, whose brush is always a new black one.
        ''' </summary>
        Public ColumnTitle1Attr As New DBReportConfigTextAttr
        Public ColumnTitle2Attr As New DBReportConfigTextAttr
        Public ColumnDataAttr As New DBReportConfigTextAttr
        '************ DB Extend
        Public IsTaiwanYear As Boolean
        ''' <summary>
        ''' Copied together with IsTaiwanYear into the runtime report's DateTimeDef.
        ''' </summary>
        Public DateOrderType As Integer
        Public PaperDirection As Boolean
        ''' <summary>
        ''' Handed as the same object to TextReportDef.PageSettings or ChartReportDef.PageSettings,
        ''' so a page change made through the runtime report also lands here.
        ''' </summary>
        Public PrinterPageSetting As New Drawing.Printing.PageSettings
        '******************************* Define Open File Dialog
        Public EnableOpenFileDialog As Boolean
        ''' <summary>
        ''' These open-file-dialog values are copied unchanged onto the runtime report by
        ''' CreategDBReportInfo.
        ''' </summary>
        Public OpenFileDialogInitialFolder As String
        Public OpenFileDialogSkeleton As String
        Public OpenFileDialogSkeletonDescription As String
        '********************************* DateTime Query
        Public DateTimeQueryMode As Integer
        ''' <summary>
        ''' Comma-separated. The first item names the span: FromYearToYear, FromMonthToMonth,
        ''' FromDayToDay, FromHourToHour or FromMinuteToMinute. The following items give the finer
        ''' parts in order, and a leading minus keeps a part's value but hides it. DateTimeQueryMode
        ''' 1 uses this style, mode 2 uses QueryDateTimeSelectStyle, and mode 3 builds neither.
        ''' </summary>
        Public QueryDateTimeFromToStyle As String
        ''' <summary>
        ''' The first item is Year, Month, Day or Hour, followed by the finer parts as plain
        ''' numbers. Parts given here always stay hidden, and this style has no minus marker.
        ''' </summary>
        Public QueryDateTimeSelectStyle As String
        ''' <summary>
        ''' Read case-insensitively. LastYear, LastMonth, LastDay or LastHour (matching the span)
        ''' moves the starting point one unit back compared with the default; any other value keeps
        ''' the default.
        ''' </summary>
        Public QueryDateTimeInitValueMode As String
        Public QueryDateTimeFieldName As String
        '************** Add QueryField to Query Form
        Public QueryaDataField() As QueryForFormUtil.QueryFieldDataDef
        '***************** add QueryText to QUery Form
        Public QueryTextFilterStrDsc As String
        ''' <summary>
        ''' CreategDBReportInfo builds the runtime query variables from aQueryTextVariableDef only
        ''' when this string is non-empty.
        ''' </summary>
        Public QueryTextFilterStr As String
        Public aQueryTextVariableDef() As QueryTextVariableDef
        ''' <summary>
        ''' Applied, negated, as the IsDisabled flag of the first runtime query variable.
        ''' </summary>
        Public QueryTextFilterRuntimeDefaultChecked As Boolean


        ''' <summary>
        ''' Returns a new report definition. Tcf, Gcf, titles, column attributes, fields, query
        ''' fields, text variables and PrinterPageSetting go through their own Copy or Clone methods.
        ''' conn is assigned, so the copy holds the same connection as the source.
        ''' </summary>
        Public Function Copy() As DBReportConfigReportInfo
            Dim i As Integer = 0
            Dim tmpDBReportConfigReportInfo As New DBReportConfigReportInfo
            Dim tmpFieldInfo As New FieldInfo
            Dim tmpQueryFieldDataDef As New QueryForFormUtil.QueryFieldDataDef
            Dim tmpQueryTextVariableDef As QueryTextVariableDef

            With tmpDBReportConfigReportInfo
                .Name = Me.Name
                .ReportType = Me.ReportType
                .TcfFilePath = Me.TcfFilePath
                .GcfFilePath = Me.GcfFilePath
                .DBReportConfigTcf = Me.DBReportConfigTcf.Copy
                .DBReportConfigGcf = Me.DBReportConfigGcf.Copy
                .IsDisabled = Me.IsDisabled
                .ReportDsc = Me.ReportDsc
                .ReportSettings = Me.ReportSettings
                .Seq = Me.Seq
                .IsDBOnline = Me.IsDBOnline
                .conn = Me.conn
                i = 0
                ' Each array is rebuilt one element at a time with ReDim Preserve, so a non-empty
                ' source gives a new array of equal length holding copies. A source array of
                ' length zero leaves the copy's array Nothing rather than empty, because the array
                ' is cleared first and the loop never runs.
                If Not IsNothing(Me.Fields) Then
                    .Fields = Nothing
                    For Each tmpFieldInfo In Me.Fields
                        ReDim Preserve .Fields(i)
                        .Fields(i) = tmpFieldInfo.Copy
                        i += 1
                    Next
                End If
                .ReportName = Me.ReportName
                .dbDataSourceDefineType = Me.dbDataSourceDefineType
                .dbDBTypeName = Me.dbDBTypeName
                ' Called on the copy's own DataBaseInfo with the source passed in, whereas the
                ' other members are assigned. That Copy leaves out the user ID and password.
                .DataBaseInfo.Copy(Me.DataBaseInfo)
                .DataBaseInfo.dbUserID = Me.DataBaseInfo.dbUserID
                .DataBaseInfo.dbPassword = Me.DataBaseInfo.dbPassword
                .dbUdlFilePath = Me.dbUdlFilePath
                .dbSQLSelectCmd = Me.dbSQLSelectCmd
                .ReportTitle1 = Me.ReportTitle1.Copy
                .ReportTitle2 = Me.ReportTitle2.Copy
                .keyDateTimeFieldName = Me.keyDateTimeFieldName
                .FixReportRecordTimeIntervalUnit = Me.FixReportRecordTimeIntervalUnit
                .FixReportRecordTimeInterval = Me.FixReportRecordTimeInterval
                .ColumnTitle1Attr = Me.ColumnTitle1Attr.Copy
                .ColumnTitle2Attr = Me.ColumnTitle2Attr.Copy
                .ColumnDataAttr = Me.ColumnDataAttr.Copy
                .IsTaiwanYear = Me.IsTaiwanYear
                .DateOrderType = Me.DateOrderType
                .PaperDirection = Me.PaperDirection
                .PrinterPageSetting = Me.PrinterPageSetting.Clone
                .EnableOpenFileDialog = Me.EnableOpenFileDialog
                .OpenFileDialogInitialFolder = Me.OpenFileDialogInitialFolder
                .OpenFileDialogSkeleton = Me.OpenFileDialogSkeleton
                .OpenFileDialogSkeletonDescription = Me.OpenFileDialogSkeletonDescription
                .DateTimeQueryMode = Me.DateTimeQueryMode
                .QueryDateTimeFromToStyle = Me.QueryDateTimeFromToStyle
                .QueryDateTimeSelectStyle = Me.QueryDateTimeSelectStyle
                .QueryDateTimeInitValueMode = Me.QueryDateTimeInitValueMode
                .QueryDateTimeFieldName = Me.QueryDateTimeFieldName
                i = 0
                If Not IsNothing(Me.QueryaDataField) Then
                    .QueryaDataField = Nothing
                    For Each tmpQueryFieldDataDef In Me.QueryaDataField
                        ReDim Preserve .QueryaDataField(i)
                        ' Each query field goes through its own Copy, so the copy's list shares no
                        ' entries with the source. CreategDBReportInfo, by contrast, places the
                        ' source's entries themselves into the runtime report.
                        .QueryaDataField(i) = tmpQueryFieldDataDef.Copy
                        i += 1
                    Next
                End If
                .QueryTextFilterStr = Me.QueryTextFilterStr
                .QueryTextFilterStrDsc = Me.QueryTextFilterStrDsc
                i = 0
                If Not IsNothing(Me.aQueryTextVariableDef) Then
                    .aQueryTextVariableDef = Nothing
                    For Each tmpQueryTextVariableDef In Me.aQueryTextVariableDef
                        ReDim Preserve .aQueryTextVariableDef(i)
                        .aQueryTextVariableDef(i) = tmpQueryTextVariableDef.Copy
                        i += 1
                    Next
                End If
                .QueryTextFilterRuntimeDefaultChecked = Me.QueryTextFilterRuntimeDefaultChecked
            End With

            Return tmpDBReportConfigReportInfo

        End Function

        ''' <summary>
        ''' Builds the six-part start or end (year down to second) of a from-to date-time query. A
        ''' tmpmkDateTimeType of "From", in any case, selects the start; anything else selects the
        ''' end. Parts covered by the span come from the clock and are shown. Finer parts come from
        ''' the style items or keep their defaults: month and day 1, hour, minute and second 0.
        ''' </summary>
        Public Function mkDateTimeFromToDetail(ByVal tmpmkDateTimeType As String, ByVal tmpQueryDateTimeInitValueMode As String) As clsQueryDateTimeDef
            Dim tmpDateTime As Date
            Dim tmpDateTimeType As String
            Dim tmpQueryDateTime As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Month As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Day As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Hour As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Miniute As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Second As New clsQueryDateTimeFieldDef
            Dim tmpClsDateTime As New clsQueryDateTimeDef

            Dim tmpQueryDateTimeFromToStyle As String
            Dim Items() As String

            ' The style is read from this object's field. Split on an empty style yields one empty
            ' item, which matches no case below.
            tmpQueryDateTimeFromToStyle = QueryDateTimeFromToStyle
            tmpDateTimeType = UCase(tmpmkDateTimeType)
            Items = Split(tmpQueryDateTimeFromToStyle, ",")

            '*************************************Set Default Value
            tmpQueryDateTime.Value = Year(Now())

            ' Every part starts hidden and not fixed, and each case below unhides the parts it
            ' covers. The year part gets no InitValue anywhere in this method.
            tmpQueryDateTime.IsHide = True
            tmpQueryDateTime.IsFixed = False
            '*************************Set Default
            tmpQueryDateTime_Month.Value = 1
            tmpQueryDateTime_Month.IsHide = True
            tmpQueryDateTime_Month.IsFixed = False
            tmpQueryDateTime_Month.InitValue = 1
            tmpQueryDateTime_Day.Value = 1
            tmpQueryDateTime_Day.IsHide = True
            tmpQueryDateTime_Day.IsFixed = False
            tmpQueryDateTime_Day.InitValue = 1
            tmpQueryDateTime_Hour.Value = 0
            tmpQueryDateTime_Hour.IsHide = True
            tmpQueryDateTime_Hour.IsFixed = False
            tmpQueryDateTime_Hour.InitValue = 0
            tmpQueryDateTime_Miniute.Value = 0
            tmpQueryDateTime_Miniute.IsHide = True
            tmpQueryDateTime_Miniute.IsFixed = False
            tmpQueryDateTime_Miniute.InitValue = 0
            tmpQueryDateTime_Second.Value = 0
            tmpQueryDateTime_Second.IsHide = True
            tmpQueryDateTime_Second.IsFixed = False
            tmpQueryDateTime_Second.InitValue = 0


            ' Items(0) chooses the span, and the remaining items are read by position. Item 1 is
            ' always the first part finer than the span: month for a year span, day for a month
            ' span, and so on.
            Select Case UCase(Items(0))
                Case "FROMYEARTOYEAR"
                    tmpQueryDateTime.IsHide = False
                    ' With current year Y, the default gives To = Y + 1 and From = Y. LastYear
                    ' gives To = Y and From = Y - 1. The From side is always one below the To
                    ' side.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTYEAR"
                            tmpQueryDateTime.Value = Year(Now())
                        Case Else
                            tmpQueryDateTime.Value = Year(Now()) + 1
                    End Select
                    If tmpDateTimeType = "FROM" Then
                        tmpQueryDateTime.Value = tmpQueryDateTime.Value - 1
                    End If
                    ' For each trailing part, an empty item keeps the default. "-4" sets the month
                    ' to 4 but leaves it hidden; "4" sets the month to 4 and shows it. Val reads
                    ' the leading number, so "4x" gives 4 and "x" gives 0. Whenever an item is
                    ' present, the part's InitValue is set to its Value.
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            If Left(Items(1), 1) = "-" Then
                                tmpQueryDateTime_Month.Value = Val(Mid(Items(1), 2))
                            Else
                                tmpQueryDateTime_Month.IsHide = False
                                tmpQueryDateTime_Month.Value = Val(Items(1))
                            End If
                            tmpQueryDateTime_Month.InitValue = tmpQueryDateTime_Month.Value
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            If Left(Items(2), 1) = "-" Then
                                tmpQueryDateTime_Day.Value = Val(Mid(Items(2), 2))
                            Else
                                tmpQueryDateTime_Day.IsHide = False
                                tmpQueryDateTime_Day.Value = Val(Items(2))
                            End If
                            tmpQueryDateTime_Day.InitValue = tmpQueryDateTime_Day.Value
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            If Left(Items(3), 1) = "-" Then
                                tmpQueryDateTime_Hour.Value = Val(Mid(Items(3), 2))
                            Else
                                tmpQueryDateTime_Hour.IsHide = False
                                tmpQueryDateTime_Hour.Value = Val(Items(3))
                            End If
                            tmpQueryDateTime_Hour.InitValue = tmpQueryDateTime_Hour.Value
                        End If
                    End If
                    If Items.Length > 4 Then
                        If Len(Items(4)) > 0 Then
                            If Left(Items(4), 1) = "-" Then
                                tmpQueryDateTime_Miniute.Value = Val(Mid(Items(4), 2))
                            Else
                                tmpQueryDateTime_Miniute.IsHide = False
                                tmpQueryDateTime_Miniute.Value = Val(Items(4))
                            End If
                            tmpQueryDateTime_Miniute.InitValue = tmpQueryDateTime_Miniute.Value
                        End If
                    End If
                    If Items.Length > 5 Then
                        If Len(Items(5)) > 0 Then
                            If Left(Items(5), 1) = "-" Then
                                tmpQueryDateTime_Second.Value = Val(Mid(Items(5), 2))
                            Else
                                tmpQueryDateTime_Second.IsHide = False
                                tmpQueryDateTime_Second.Value = Val(Items(5))
                            End If
                            tmpQueryDateTime_Second.InitValue = tmpQueryDateTime_Second.Value
                        End If
                    End If

                Case "FROMMONTHTOMONTH"
                    ' The To side defaults to one month after now, and LastMonth makes it now;
                    ' From is one month before To. DateAdd carries into the year, so in month 12
                    ' the default To is month 1 of the next year, and the year part follows it.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTMONTH"
                            tmpDateTime = Now()
                        Case Else
                            tmpDateTime = DateAdd(DateInterval.Month, 1, Now())
                    End Select
                    If tmpDateTimeType = "FROM" Then
                        tmpDateTime = DateAdd(DateInterval.Month, -1, tmpDateTime)
                    End If
                    tmpQueryDateTime.IsHide = False
                    tmpQueryDateTime.Value = Year(tmpDateTime)

                    ' Month and year come from the clock and are shown, but their InitValue is
                    ' left at the defaults. Only parts read from the style items below get
                    ' InitValue updated.
                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    ' Items are shifted one place compared with the year span: item 1 is the day,
                    ' item 2 the hour, item 3 the minute and item 4 the second.
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            If Left(Items(1), 1) = "-" Then
                                tmpQueryDateTime_Day.Value = Val(Mid(Items(1), 2))
                            Else
                                tmpQueryDateTime_Day.IsHide = False
                                tmpQueryDateTime_Day.Value = Val(Items(1))
                            End If
                            tmpQueryDateTime_Day.InitValue = tmpQueryDateTime_Day.Value
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            If Left(Items(2), 1) = "-" Then
                                tmpQueryDateTime_Hour.Value = Val(Mid(Items(2), 2))
                            Else
                                tmpQueryDateTime_Hour.IsHide = False
                                tmpQueryDateTime_Hour.Value = Val(Items(2))
                            End If
                            tmpQueryDateTime_Hour.InitValue = tmpQueryDateTime_Hour.Value
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            If Left(Items(3), 1) = "-" Then
                                tmpQueryDateTime_Miniute.Value = Val(Mid(Items(3), 2))
                            Else
                                tmpQueryDateTime_Miniute.IsHide = False
                                tmpQueryDateTime_Miniute.Value = Val(Items(3))
                            End If
                            tmpQueryDateTime_Miniute.InitValue = tmpQueryDateTime_Miniute.Value
                        End If
                    End If
                    If Items.Length > 4 Then
                        If Len(Items(4)) > 0 Then
                            If Left(Items(4), 1) = "-" Then
                                tmpQueryDateTime_Second.Value = Val(Mid(Items(4), 2))
                            Else
                                tmpQueryDateTime_Second.IsHide = False
                                tmpQueryDateTime_Second.Value = Val(Items(4))
                            End If
                            tmpQueryDateTime_Second.InitValue = tmpQueryDateTime_Second.Value
                        End If
                    End If
                Case "FROMDAYTODAY"

                    ' Same pattern at day grain. To defaults to tomorrow, LastDay makes it today,
                    ' and From is one day earlier. Item 1 is the hour, item 2 the minute and item
                    ' 3 the second.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTDAY"
                            tmpDateTime = Now()
                        Case Else
                            tmpDateTime = DateAdd(DateInterval.Day, 1, Now())
                    End Select
                    If tmpDateTimeType = "FROM" Then
                        tmpDateTime = DateAdd(DateInterval.Day, -1, tmpDateTime)
                    End If
                    tmpQueryDateTime.IsHide = False
                    tmpQueryDateTime.Value = Year(tmpDateTime)

                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    tmpQueryDateTime_Day.IsHide = False
                    tmpQueryDateTime_Day.Value = DateAndTime.Day(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            If Left(Items(1), 1) = "-" Then
                                tmpQueryDateTime_Hour.Value = Val(Mid(Items(1), 2))
                            Else
                                tmpQueryDateTime_Hour.IsHide = False
                                tmpQueryDateTime_Hour.Value = Val(Items(1))
                            End If
                            tmpQueryDateTime_Hour.InitValue = tmpQueryDateTime_Hour.Value
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            If Left(Items(2), 1) = "-" Then
                                tmpQueryDateTime_Miniute.Value = Val(Mid(Items(2), 2))
                            Else
                                tmpQueryDateTime_Miniute.IsHide = False
                                tmpQueryDateTime_Miniute.Value = Val(Items(2))
                            End If
                            tmpQueryDateTime_Miniute.InitValue = tmpQueryDateTime_Miniute.Value
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            If Left(Items(3), 1) = "-" Then
                                tmpQueryDateTime_Second.Value = Val(Mid(Items(3), 2))
                            Else
                                tmpQueryDateTime_Second.IsHide = False
                                tmpQueryDateTime_Second.Value = Val(Items(3))
                            End If
                            tmpQueryDateTime_Second.InitValue = tmpQueryDateTime_Second.Value
                        End If
                    End If
                Case "FROMHOURTOHOUR"
                    ' Hour grain. To defaults to one hour ahead, LastHour makes it the current
                    ' hour, and From is one hour earlier. Crossing midnight moves the day, month
                    ' and year with it through DateAdd. Item 1 is the minute and item 2 the
                    ' second.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTHOUR"
                            tmpDateTime = Now()
                        Case Else
                            tmpDateTime = DateAdd(DateInterval.Hour, 1, Now())
                    End Select
                    If tmpDateTimeType = "FROM" Then
                        tmpDateTime = DateAdd(DateInterval.Hour, -1, tmpDateTime)
                    End If
                    tmpQueryDateTime.IsHide = False
                    tmpQueryDateTime.Value = Year(tmpDateTime)
                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    tmpQueryDateTime_Day.IsHide = False
                    tmpQueryDateTime_Day.Value = DateAndTime.Day(tmpDateTime)
                    tmpQueryDateTime_Hour.IsHide = False
                    tmpQueryDateTime_Hour.Value = Hour(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            If Left(Items(1), 1) = "-" Then
                                tmpQueryDateTime_Miniute.Value = Val(Mid(Items(1), 2))
                            Else
                                tmpQueryDateTime_Miniute.IsHide = False
                                tmpQueryDateTime_Miniute.Value = Val(Items(1))
                            End If
                            tmpQueryDateTime_Miniute.InitValue = tmpQueryDateTime_Miniute.Value
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            If Left(Items(2), 1) = "-" Then
                                tmpQueryDateTime_Second.Value = Val(Mid(Items(2), 2))
                            Else
                                tmpQueryDateTime_Second.IsHide = False
                                tmpQueryDateTime_Second.Value = Val(Items(2))
                            End If
                            tmpQueryDateTime_Second.InitValue = tmpQueryDateTime_Second.Value
                        End If
                    End If
                Case "FROMMINUTETOMINUTE"
                    ' The minute span takes no init mode. To is the current minute and From the
                    ' minute before. Only item 1, the second, is read from the style.
                    tmpDateTime = Now
                    If tmpDateTimeType = "FROM" Then
                        tmpDateTime = DateAdd(DateInterval.Minute, -1, tmpDateTime)
                    End If
                    tmpQueryDateTime.IsHide = False
                    tmpQueryDateTime.Value = Year(tmpDateTime)
                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    tmpQueryDateTime_Day.IsHide = False
                    tmpQueryDateTime_Day.Value = DateAndTime.Day(tmpDateTime)
                    tmpQueryDateTime_Hour.IsHide = False
                    tmpQueryDateTime_Hour.Value = Hour(tmpDateTime)
                    tmpQueryDateTime_Miniute.IsHide = False
                    tmpQueryDateTime_Miniute.Value = Minute(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            If Left(Items(1), 1) = "-" Then
                                tmpQueryDateTime_Second.Value = Val(Mid(Items(1), 2))
                            Else
                                tmpQueryDateTime_Second.IsHide = False
                                tmpQueryDateTime_Second.Value = Val(Items(1))
                            End If
                            tmpQueryDateTime_Second.InitValue = tmpQueryDateTime_Second.Value
                        End If
                    End If
                ' An unknown span returns the fresh result object with none of the parts prepared
                ' above attached to it.
                Case Else
                    Return tmpClsDateTime
            End Select
            ' The part objects are attached to the result as built. Each call creates new ones, so
            ' the From result and the To result share no part objects.
            With tmpClsDateTime
                .Year = tmpQueryDateTime
                .Month = tmpQueryDateTime_Month
                .Day = tmpQueryDateTime_Day
                .Hour = tmpQueryDateTime_Hour
                .Miniute = tmpQueryDateTime_Miniute
                .Second = tmpQueryDateTime_Second
            End With

            Return tmpClsDateTime


        End Function

        ''' <summary>
        ''' Builds the single date-time of a select-style query from QueryDateTimeSelectStyle on
        ''' this object. The first item (Year, Month, Day or Hour, any case) sets how many leading
        ''' parts come from the clock and are shown. Later items set the finer parts by position but
        ''' leave them hidden. On success the ByRef tmpDateTimeSelectStyle receives the matching
        ''' word Year, Month, Day or Hour.
        ''' </summary>
        Public Function mkDateTimeSelectDetail(ByRef tmpDateTimeSelectStyle As String, ByVal tmpQueryDateTimeInitValueMode As String) As clsQueryDateTimeDef
            Dim tmpDateTime As Date
            Dim strYear As String
            Dim tmpQueryDateTime As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Month As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Day As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Hour As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Miniute As New clsQueryDateTimeFieldDef
            Dim tmpQueryDateTime_Second As New clsQueryDateTimeFieldDef
            Dim tmpClsDateTime As New clsQueryDateTimeDef

            Dim tmpQueryDateTimeSelectStyle As String
            Dim Items() As String
            strYear = Space(0)
            tmpQueryDateTimeSelectStyle = QueryDateTimeSelectStyle
            Items = Split(tmpQueryDateTimeSelectStyle, ",")

            '*************************************Set Default Value
            tmpQueryDateTime.Value = Year(Now())

            ' Unlike the from-to builder, no InitValue is set at this point. All six InitValues
            ' are set from the final values at the end.
            tmpQueryDateTime.IsHide = True
            tmpQueryDateTime.IsFixed = False
            '*************************Set Default
            tmpQueryDateTime_Month.Value = 1
            tmpQueryDateTime_Month.IsHide = True
            tmpQueryDateTime_Month.IsFixed = False
            tmpQueryDateTime_Day.Value = 1
            tmpQueryDateTime_Day.IsHide = True
            tmpQueryDateTime_Day.IsFixed = False
            tmpQueryDateTime_Hour.Value = 0
            tmpQueryDateTime_Hour.IsHide = True
            tmpQueryDateTime_Hour.IsFixed = False
            tmpQueryDateTime_Miniute.Value = 0
            tmpQueryDateTime_Miniute.IsHide = True
            tmpQueryDateTime_Miniute.IsFixed = False
            tmpQueryDateTime_Second.Value = 0
            tmpQueryDateTime_Second.IsHide = True
            tmpQueryDateTime_Second.IsFixed = False


            Select Case UCase(Items(0))
                Case "YEAR"
                    strYear = "Year"
                    tmpQueryDateTime.IsHide = False
                    ' LastYear steps back one year from now; anything else uses now. The select
                    ' style has no From/To pair, so no further shift follows. With current year Y,
                    ' the default shows Y and LastYear shows Y - 1.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTYEAR"
                            tmpDateTime = DateAdd(DateInterval.Year, -1, Now())
                        Case Else
                            tmpDateTime = Now()
                    End Select
                    tmpQueryDateTime.Value = Year(tmpDateTime)
                    ' An item's value is taken as written, with no minus marker: Val of "-3" is
                    ' -3. Parts set this way stay hidden.
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            tmpQueryDateTime_Month.Value = Val(Items(1))
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            tmpQueryDateTime_Day.Value = Val(Items(2))
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            tmpQueryDateTime_Hour.Value = Val(Items(3))
                        End If
                    End If
                    If Items.Length > 4 Then
                        If Len(Items(4)) > 0 Then
                            tmpQueryDateTime_Miniute.Value = Val(Items(4))
                        End If
                    End If
                    If Items.Length > 5 Then
                        If Len(Items(5)) > 0 Then
                            tmpQueryDateTime_Second.Value = Val(Items(5))
                        End If
                    End If

                Case "MONTH"
                    strYear = "Month"
                    ' LastMonth goes one month back through DateAdd, so in month 1 it yields month
                    ' 12 of the previous year. Item 1 is then the day, item 2 the hour, item 3 the
                    ' minute and item 4 the second.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTMONTH"
                            tmpDateTime = DateAdd(DateInterval.Month, -1, Now())
                        Case Else
                            tmpDateTime = Now()
                    End Select
                    tmpQueryDateTime.IsHide = False

                    tmpQueryDateTime.Value = Year(tmpDateTime)

                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            tmpQueryDateTime_Day.Value = Val(Items(1))
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            tmpQueryDateTime_Hour.Value = Val(Items(2))
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            tmpQueryDateTime_Miniute.Value = Val(Items(3))
                        End If
                    End If
                    If Items.Length > 4 Then
                        If Len(Items(4)) > 0 Then
                            tmpQueryDateTime_Second.Value = Val(Items(4))
                        End If
                    End If
                Case "DAY"
                    strYear = "Day"
                    ' Day grain: LastDay means yesterday, and items 1 to 3 give the hour, minute
                    ' and second.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTDAY"
                            tmpDateTime = DateAdd(DateInterval.Day, -1, Now())
                        Case Else
                            tmpDateTime = Now()
                    End Select
                    tmpQueryDateTime.IsHide = False

                    tmpQueryDateTime.Value = Year(tmpDateTime)

                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    tmpQueryDateTime_Day.IsHide = False
                    tmpQueryDateTime_Day.Value = DateAndTime.Day(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            tmpQueryDateTime_Hour.Value = Val(Items(1))
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            tmpQueryDateTime_Miniute.Value = Val(Items(2))
                        End If
                    End If
                    If Items.Length > 3 Then
                        If Len(Items(3)) > 0 Then
                            tmpQueryDateTime_Second.Value = Val(Items(3))
                        End If
                    End If
                Case "HOUR"
                    strYear = "Hour"
                    ' Hour grain: LastHour is one hour back, which can move the day, month and
                    ' year. Items 1 and 2 give the minute and second. This builder has no minute
                    ' span, so "Minute" falls to Case Else.
                    Select Case UCase(tmpQueryDateTimeInitValueMode)
                        Case "LASTHOUR"
                            tmpDateTime = DateAdd(DateInterval.Hour, -1, Now())
                        Case Else
                            tmpDateTime = Now()
                    End Select
                    tmpQueryDateTime.IsHide = False

                    tmpQueryDateTime.Value = Year(tmpDateTime)

                    tmpQueryDateTime_Month.IsHide = False
                    tmpQueryDateTime_Month.Value = Month(tmpDateTime)
                    tmpQueryDateTime_Day.IsHide = False
                    tmpQueryDateTime_Day.Value = DateAndTime.Day(tmpDateTime)
                    tmpQueryDateTime_Hour.IsHide = False
                    tmpQueryDateTime_Hour.Value = Hour(tmpDateTime)
                    If Items.Length > 1 Then
                        If Len(Items(1)) > 0 Then
                            tmpQueryDateTime_Miniute.Value = Val(Items(1))
                        End If
                    End If
                    If Items.Length > 2 Then
                        If Len(Items(2)) > 0 Then
                            tmpQueryDateTime_Second.Value = Val(Items(2))
                        End If
                    End If
                ' Returning here skips the write-back at the end, so the caller's style argument
                ' keeps its old value.
                Case Else
                    Return tmpClsDateTime
            End Select
            ' Each part's InitValue is set to its final Value, so the initial selection equals
            ' what the clock and the style produced.
            With tmpClsDateTime
                .Year = tmpQueryDateTime
                .Year.InitValue = .Year.Value
                .Month = tmpQueryDateTime_Month
                .Month.InitValue = .Month.Value
                .Day = tmpQueryDateTime_Day
                .Day.InitValue = .Day.Value
                .Hour = tmpQueryDateTime_Hour
                .Hour.InitValue = .Hour.Value
                .Miniute = tmpQueryDateTime_Miniute
                .Miniute.InitValue = .Miniute.Value
                .Second = tmpQueryDateTime_Second
                .Second.InitValue = .Second.Value
            End With
            ' Written only after a recognised span. CreategDBReportInfo passes
            ' DataQuery.QueryDateTimeSelectStyle here, then assigns the full configured style to
            ' that same field on the next line.
            tmpDateTimeSelectStyle = strYear

            Return tmpClsDateTime


        End Function

    End Class

    ''' <summary>
    ''' Text report layout: the columns plus the aggregation, regression and blank-replacement
    ''' settings. GenTextReportDef reads it from the report definition, and CreategDBReportInfo
    ''' takes the needed field names from its columns' FieldName values.
    ''' </summary>
    Public Class DBReportConfigTcf
        Public aColumn() As DBReportConfigColumnInfo
        Public AggregationDef As New DBReportInfoUtil.DBReportInfoReportAggregationDef
        Public RegressionDef As New AggregateUtil.RegressUtil
        Public ReplaceBlankDef As New AggregateUtil.ReplaceBlankUtil

        ''' <summary>
        ''' Columns go through their own Copy, and the three settings objects through theirs. A
        ''' zero-length column array ends up Nothing in the copy, as in the other array copies here.
        ''' </summary>
        Public Function Copy() As DBReportConfigTcf
            Dim tmpDBReportConfigTcf As New DBReportConfigTcf, i As Integer = 0
            Dim tmpDBReportConfigColumnInfo As DBReportConfigColumnInfo
            With tmpDBReportConfigTcf
                i = 0
                If Not IsNothing(Me.aColumn) Then
                    .aColumn = Nothing
                    For Each tmpDBReportConfigColumnInfo In Me.aColumn
                        ReDim Preserve .aColumn(i)
                        .aColumn(i) = tmpDBReportConfigColumnInfo.Copy
                        i += 1
                    Next
                End If
                .AggregationDef = Me.AggregationDef.Copy
                .RegressionDef = Me.RegressionDef.Copy
                .ReplaceBlankDef = Me.ReplaceBlankDef.Copy
            End With

            Return tmpDBReportConfigTcf
        End Function

    End Class

    ''' <summary>
    ''' Font, alignment letter, brush and angle for a block of text. For titles, GetFontAlignment
    ''' turns the letter into a number. For column captions, the L/C/R switch in GenTextReportDef
    ''' does so.
    ''' </summary>
    Public Class DBReportConfigTextAttr
        Public Font As Drawing.Font
        Public Alignment As String
        Public Brush As Drawing.SolidBrush
        Public Angle As Single

        ''' <summary>
        ''' Defaults are the font named by MLText for "strFontName" at 12 point regular, centred
        ''' alignment, a black brush and no rotation. Every New of this class creates its own Font
        ''' and SolidBrush.
        ''' </summary>
        Public Sub New()
            Dim strFontName As String
            strFontName = MLText("strFontName", False)
            Font = New Drawing.Font(strFontName, 12, Drawing.FontStyle.Regular)
            Alignment = "C"
            Brush = New Drawing.SolidBrush(Drawing.Color.Black)
            Angle = 0
        End Sub

        ''' <summary>
        ''' The new object's constructor first builds its own Font and Brush, which are then
        ''' replaced by the source's. The copy therefore shares the same Font and SolidBrush objects
        ''' with the source, and disposing one of them through either object affects both.
        ''' </summary>
        Public Function Copy() As DBReportConfigTextAttr
            Dim tmpDBReportConfigTextAttr As New DBReportConfigTextAttr
            With tmpDBReportConfigTextAttr
                .Font = Me.Font
                .Alignment = Me.Alignment
                .Brush = Me.Brush
                .Angle = Me.Angle
            End With

            Return tmpDBReportConfigTextAttr
        End Function

    End Class

    ''' <summary>
    ''' A title text with its attributes. The attribute object is created by the field initializer
    ''' and again in New, so each instance ends with the second one.
    ''' </summary>
    Public Class DBReportConfigText
        Public Text As String
        Public Attr As New DBReportConfigTextAttr

        Public Sub New()
            Text = Space(0)
            Attr = New DBReportConfigTextAttr
        End Sub

        ''' <summary>
        ''' Text is copied, but Attr is assigned, so the copy and the source share one
        ''' DBReportConfigTextAttr. Changing the font or alignment through the copy's Attr also
        ''' changes the source.
        ''' </summary>
        Public Function Copy() As DBReportConfigText
            Dim tmpDBReportConfigText As New DBReportConfigText
            With tmpDBReportConfigText
                .Text = Me.Text
                .Attr = Me.Attr
            End With

            Return tmpDBReportConfigText

        End Function

    End Class

    ''' <summary>
    ''' One text report column. CalMethod is a code from 0 to 6 that GenTextReportDef maps to New,
    ''' Old, Avg, Max, Min, Sum or Int. StaticsCode is a bit set (1 sum, 2 average, 4 min, 8 max),
    ''' and TextType is C, N or D.
    ''' </summary>
    Public Class DBReportConfigColumnInfo
        Public FieldName As String
        Public Title1 As String
        Public Title2 As String
        Public CalMethod As Integer
        Public Width As Integer
        Public FormatStyle As String
        Public TextType As String
        Public StaticsCode As Integer
        Public FieldIndex As Integer
        Public aNotAvailableString() As Object
        Public bIgnoreNoData As Boolean
        Public bIgnoreNotAvailableData As Boolean

        ''' <summary>
        ''' All scalar members are copied. aNotAvailableString gets a new array of the same length
        ''' holding the same element objects, and a zero-length source becomes Nothing.
        ''' </summary>
        Public Function Copy() As DBReportConfigColumnInfo
            Dim tmpDBReportConfigColumnInfo As New DBReportConfigColumnInfo
            Dim i As Integer = 0
            Dim tmpNotAvailableString As Object
            With tmpDBReportConfigColumnInfo
                .FieldName = Me.FieldName
                .Title1 = Me.Title1
                .Title2 = Me.Title2
                .CalMethod = Me.CalMethod
                .Width = Me.Width
                .FormatStyle = Me.FormatStyle
                .TextType = Me.TextType
                .StaticsCode = Me.StaticsCode
                .FieldIndex = Me.FieldIndex

                If Not IsNothing(Me.aNotAvailableString) Then
                    .aNotAvailableString = Nothing

                    For Each tmpNotAvailableString In Me.aNotAvailableString
                        ReDim Preserve .aNotAvailableString(i)
                        .aNotAvailableString(i) = tmpNotAvailableString
                        i += 1
                    Next
                End If

                .bIgnoreNoData = Me.bIgnoreNoData
                .bIgnoreNotAvailableData = Me.bIgnoreNotAvailableData

            End With

            Return tmpDBReportConfigColumnInfo
        End Function

    End Class

    ''' <summary>
    ''' Chart report layout read by GenChartReportDef. For an XYChart only AxisX, XYDataSeriesDef
    ''' and AxisY are used. For other chart types, Legend, AxisDateTime, the data series,
    ''' regression, blank replacement, aggregation and AxisY are used. DateTimeSpanPerPage starts as
    ''' "All".
    ''' </summary>
    Public Class DBReportConfigGcf
        Public ChartType As String
        Public Title1 As New Label
        Public Title2 As New Label
        Public Legend As New Legend
        Public PageSettings As New Drawing.Printing.PageSettings
        Public DateTimeSpanPerPage As String = "All"
        Public DateTimeOffsetPerPage As New DateTimeUtil.DateTimeInterval
        Public DateTimeIntervalForContinuousData As New DateTimeUtil.DateTimeInterval
        Public aDataSeriesDef() As ChartReport.DataSeriesDef
        Public XYDataSeriesDef As New XYDataSeriesDef
        Public AxisY As New Axis
        Public AxisX As New Axis
        Public AxisDateTime As New DateTimeAxis
        Public AggregationDef As New DBReportInfoUtil.DBReportInfoReportAggregationDef
        Public RegressionDef As New AggregateUtil.RegressUtil
        Public ReplaceBlankDef As New AggregateUtil.ReplaceBlankUtil

        ''' <summary>
        ''' Legend, DateTimeIntervalForContinuousData, the axes, the series and the settings objects
        ''' go through their own copy methods. Title1, Title2, DateTimeOffsetPerPage and
        ''' PageSettings are assigned. PageSettings is a class, so the copy and the source share
        ''' that object.
        ''' </summary>
        Public Function Copy() As DBReportConfigGcf
            Dim tmpDBReportConfigGcf As New DBReportConfigGcf
            Dim tmpDataSeriesDef As ChartReport.DataSeriesDef
            Dim i As Integer = 0
            With tmpDBReportConfigGcf
                .ChartType = Me.ChartType
                .Title1 = Me.Title1
                .Title2 = Me.Title2
                .Legend = Me.Legend.Copy
                .PageSettings = Me.PageSettings
                .DateTimeSpanPerPage = Me.DateTimeSpanPerPage
                .DateTimeOffsetPerPage = Me.DateTimeOffsetPerPage
                .DateTimeIntervalForContinuousData = Me.DateTimeIntervalForContinuousData.Copy

                i = 0
                If Not IsNothing(Me.aDataSeriesDef) Then
                    .aDataSeriesDef = Nothing
                    For Each tmpDataSeriesDef In Me.aDataSeriesDef
                        ReDim Preserve .aDataSeriesDef(i)
                        .aDataSeriesDef(i) = tmpDataSeriesDef.CopyTo
                        i += 1
                    Next
                End If
                .XYDataSeriesDef = Me.XYDataSeriesDef.CopyTo(Me.XYDataSeriesDef)
                .AxisY = Me.AxisY.Copy
                .AxisX = Me.AxisX.Copy
                .AxisDateTime = Me.AxisDateTime.Copy
                .AggregationDef = Me.AggregationDef.Copy
                .RegressionDef = Me.RegressionDef.Copy
                .ReplaceBlankDef = Me.ReplaceBlankDef.Copy
            End With
            Return tmpDBReportConfigGcf
        End Function
    End Class

    ''' <summary>
    ''' One user-entered variable of the text filter. CreategDBReportInfo turns each one into a
    ''' QueryForFormUtil.QueryVariable. Initial value, prompt and type come from QueryFieldDataDef;
    ''' control kind, length, style, required flag and empty-input message come from the other
    ''' fields.
    ''' </summary>
    Public Class QueryTextVariableDef
        '************** Type drop down window
        '**************** type entry windows
        '*************** type Date Time entry windows
        Public QueryFieldDataDef As New QueryForFormUtil.QueryFieldDataDef
        Public UIControl As String
        Public aItemList() As String
        Public UIControl_Length As Integer
        Public Style As String
        Public bMustInput As Boolean
        Public EmptyErrorMessage As String

        ''' <summary>
        ''' QueryFieldDataDef goes through its own Copy. aItemList becomes a new array of the same
        ''' strings, and a zero-length list becomes Nothing.
        ''' </summary>
        Public Function Copy() As QueryTextVariableDef
            Dim tmpQueryTextVariableDef As New QueryTextVariableDef
            Dim i As Integer = 0, tmpItem As String
            With tmpQueryTextVariableDef
                .QueryFieldDataDef = Me.QueryFieldDataDef.Copy
                .UIControl = Me.UIControl
                i = 0
                If Not IsNothing(Me.aItemList) Then
                    .aItemList = Nothing
                    For Each tmpItem In Me.aItemList
                        ReDim Preserve .aItemList(i)
                        .aItemList(i) = tmpItem
                        i += 1
                    Next
                End If
                .UIControl_Length = Me.UIControl_Length
                .Style = Me.Style
                .bMustInput = Me.bMustInput
                .EmptyErrorMessage = Me.EmptyErrorMessage

            End With
            Return tmpQueryTextVariableDef
        End Function

    End Class

    ''' <summary>
    ''' Rebuilds gDBReportInfo.aReport from gCurDBReportGroup.aDBReport, one runtime report per
    ''' definition in the same order, and resets CurReportIndex to 0. For each entry it fills the
    ''' names and data source, then the text or chart layout, then the query. The row filter strings
    ''' come last and are built from the finished query.
    ''' </summary>
    Public Sub CreategDBReportInfo()
        Dim Items() As String
        Dim i As Integer, j As Integer
        Dim iField As Integer, iQuery As Integer
        Dim tmpDBReportConfigColumnInfo As New DBReportConfigColumnInfo
        Dim KeyDateTimeFiled As String
        Dim tmpQueryFieldDataDef As QueryForFormUtil.QueryFieldDataDef
        Dim tmpSelcetFieldNameStr As String
        Dim tmpReportType As String
        Dim tmpQueryDateTimeInitValueMode As String
        Dim tmpQueryTextVariableDef As QueryTextVariableDef
        Dim tmpDataSeriesDef As New ChartReport.DataSeriesDef
        ' With no definitions in the current group there is nothing to build, and sysExit is
        ' called.
        If IsNothing(gCurDBReportGroup.aDBReport) Then
            sysExit()
        End If
        ' j only counts the passes from 1 to Length. i is the 0-based index into both arrays and
        ' is advanced at the end of each pass, so it always equals j - 1.
        i = 0
        ' Clearing the array drops every report built by an earlier call; the array then grows by
        ' one element per definition.
        gDBReportInfo.aReport = Nothing
        gDBReportInfo.CurReportIndex = 0
        For j = 1 To gCurDBReportGroup.aDBReport.Length
            ReDim Preserve gDBReportInfo.aReport(i)
            gDBReportInfo.aReport(i) = New DBReportInfoUtil.DBReportInfoReport
            With gDBReportInfo.aReport(i)
                .Name = gCurDBReportGroup.aDBReport(i).ReportName
                .Dsc = gCurDBReportGroup.aDBReport(i).ReportDsc
                .ReportType = gCurDBReportGroup.aDBReport(i).ReportType
                tmpReportType = .ReportType
                '************Define OpenFileDialog information
                .EnableOpenFileDialog = gCurDBReportGroup.aDBReport(i).EnableOpenFileDialog
                .OpenFileDialogInitialFolder = gCurDBReportGroup.aDBReport(i).OpenFileDialogInitialFolder
                .OpenFileDialogSkeleton = gCurDBReportGroup.aDBReport(i).OpenFileDialogSkeleton
                .OpenFileDialogSkeletonDescription = gCurDBReportGroup.aDBReport(i).OpenFileDialogSkeletonDescription
                ' Database settings are copied member by member, credentials included, into the
                ' runtime report's own DataBaseInfo.
                With .DataBaseInfo
                    .dbDataSource = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbDataSource
                    .dbDateFunctionName = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbDateFunctionName
                    .dbDBType = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbDBType
                    .dbDriver = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbDriver
                    .dbFilePath = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbFilePath
                    .dbInitialCatalog = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbInitialCatalog
                    .dbNoFieldNameDelimiter = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbNoFieldNameDelimiter
                    .dbNoOLEDB = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbNoOLEDB
                    .dbNoTableNameDelimiter = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbNoTableNameDelimiter
                    .dbPassword = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbPassword
                    .dbPersistSecurityInfo = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbPersistSecurityInfo
                    .dbProvider = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbProvider
                    .dbTableName = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbTableName
                    .dbUserID = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbUserID
                End With
                With .DateTimeDef
                    ' The runtime key date-time field is taken from QueryDateTimeFieldName.
                    .KeyDateTimeFieldName = gCurDBReportGroup.aDBReport(i).QueryDateTimeFieldName
                    .IsTaiwanYear = gCurDBReportGroup.aDBReport(i).IsTaiwanYear
                    .DateOrderType = gCurDBReportGroup.aDBReport(i).DateOrderType
                    KeyDateTimeFiled = .KeyDateTimeFieldName
                End With
                With .DataSource
                    .TableName = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbTableName
                    .OpenMode = gCurDBReportGroup.aDBReport(i).dbDataSourceDefineType
                    ' OpenMode 1 builds the connection string through
                    ' DataBaseInfo.mkConnectionString; any other mode leaves it empty.
                    If .OpenMode = 1 Then
                        .ConnectString = gCurDBReportGroup.aDBReport(i).DataBaseInfo.mkConnectionString
                    Else
                        .ConnectString = ""
                    End If
                    ' The select command is not given as text. SelectMode is 1 with the table name
                    ' as the FROM source, and further below "*" is the field list with empty group
                    ' and where parts.
                    .SelectMode = 1
                    .SelectCommandStr = Space(0)
                    .SelectFromStr = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbTableName
                    .IsNoTableNameDelimiter = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbNoTableNameDelimiter
                    .IsNoFieldNameDelimiter = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbNoFieldNameDelimiter
                    .IsDateFunctionName = gCurDBReportGroup.aDBReport(i).DataBaseInfo.dbDateFunctionName
                    '******************************************** Prepare Field Array
                    tmpSelcetFieldNameStr = Space(0)
                    ' aFieldName lists the columns the report needs, in definition order. For a
                    ' text report these are each Tcf column's FieldName; otherwise they are each
                    ' chart series' DataColumnName. With no columns or series the list stays
                    ' Nothing.
                    .aFieldName = Nothing
                    iField = 0
                    If UCase(tmpReportType) = "TEXT" Then
                        If Not IsNothing(gCurDBReportGroup.aDBReport(i).DBReportConfigTcf.aColumn) Then

                            For Each tmpDBReportConfigColumnInfo In gCurDBReportGroup.aDBReport(i).DBReportConfigTcf.aColumn
                                ReDim Preserve .aFieldName(iField)
                                .aFieldName(iField) = tmpDBReportConfigColumnInfo.FieldName
                                iField += 1
                            Next
                        End If

                    Else
                        If Not IsNothing(gCurDBReportGroup.aDBReport(i).DBReportConfigGcf.aDataSeriesDef) Then
                            For Each tmpDataSeriesDef In gCurDBReportGroup.aDBReport(i).DBReportConfigGcf.aDataSeriesDef
                                ReDim Preserve .aFieldName(iField)
                                .aFieldName(iField) = tmpDataSeriesDef.DataColumnName
                                iField += 1
                            Next
                        End If
                    End If

                    ' The field list is always "*", so every column is selected whatever
                    ' aFieldName holds.
                    .SelectFieldNameStr = "*"
                    .SelectGroupOnStr = Space(0)

                    .SelectWhereStr = Space(0)


                End With
                ' The layout is generated before DataQuery is prepared. The query field helpers
                ' below therefore receive this report with its data source and layout already set.
                If UCase(tmpReportType) = "TEXT" Then
                    GenTextReportDef(gDBReportInfo.aReport(i), gCurDBReportGroup.aDBReport(i))
                Else
                    GenChartReportDef(gDBReportInfo.aReport(i), gCurDBReportGroup.aDBReport(i))
                End If

                '*************************Prepare gDBReportInfo.aReport(i).DataQuery
                With .DataQuery
                    ' Starts at 1 and is raised further down once the field filters and text
                    ' variables are known.
                    .DataQueryMode = 1
                    .QueryDateTimeType = gCurDBReportGroup.aDBReport(i).DateTimeQueryMode
                    tmpQueryDateTimeInitValueMode = gCurDBReportGroup.aDBReport(i).QueryDateTimeInitValueMode
                    .QueryDateTimeInitValueMode = tmpQueryDateTimeInitValueMode

                    ' Mode 1 builds a From detail and a To detail from QueryDateTimeFromToStyle.
                    ' Mode 2 builds one select detail. Mode 3 and any other value build neither.
                    Select Case .QueryDateTimeType
                        Case 1
                            .QueryDateTimeFromDetailMode = gCurDBReportGroup.aDBReport(i).mkDateTimeFromToDetail("From", tmpQueryDateTimeInitValueMode)
                            .QueryDateTimeToDetailMode = gCurDBReportGroup.aDBReport(i).mkDateTimeFromToDetail("To", tmpQueryDateTimeInitValueMode)
                            ' The runtime style keeps only the span name before the first comma.
                            ' The finer-part items were already read by the two detail builders.
                            Items = Split(gCurDBReportGroup.aDBReport(i).QueryDateTimeFromToStyle, ",")
                            .QueryDateTimeFromToStyle = Items(0)
                        Case 2
                            .QueryDateTimeSelectDetailMode = gCurDBReportGroup.aDBReport(i).mkDateTimeSelectDetail(.QueryDateTimeSelectStyle, tmpQueryDateTimeInitValueMode)
                            .QueryDateTimeSelectStyle = gCurDBReportGroup.aDBReport(i).QueryDateTimeSelectStyle
                        Case 3

                    End Select
                    .aQueryFieldDataDef = Nothing
                    iQuery = 0
                    If Not IsNothing(gCurDBReportGroup.aDBReport(i).QueryaDataField) Then
                        For Each tmpQueryFieldDataDef In gCurDBReportGroup.aDBReport(i).QueryaDataField
                            ReDim Preserve .aQueryFieldDataDef(iQuery)
                            .aQueryFieldDataDef(iQuery) = New QueryForFormUtil.QueryFieldDataDef
                            ' The runtime list holds the definition's own QueryFieldDataDef
                            ' objects, not copies, because the New on the line above is replaced
                            ' at once. The PrefixOp, Op and IsEnabled values set next are
                            ' therefore written into the configuration objects too.
                            .aQueryFieldDataDef(iQuery) = tmpQueryFieldDataDef
                            With .aQueryFieldDataDef(iQuery)
                                ' Every field filter is joined with AND and compares with =. It is
                                ' enabled only if its RuntimeDefaultChecked flag is set.
                                .PrefixOp = "AND"
                                .Op = "="
                                .IsEnabled = .RuntimeDefaultChecked
                            End With
                            '*********************************** Find RunTime Init Field Data
                            .aQueryFieldDataDef(iQuery).FindInitFieldData(gDBReportInfo.aReport(i))
                            '***********************What is FieldData List
                            .aQueryFieldDataDef(iQuery).mkAutoFieldDataList(gDBReportInfo.aReport(i))
                            iQuery += 1
                        Next
                    End If
                    ' The filter text and its description are copied whether or not any variables
                    ' follow.
                    .UserDefFilterStr = gCurDBReportGroup.aDBReport(i).QueryTextFilterStr
                    .UserDefFilterStrDsc = gCurDBReportGroup.aDBReport(i).QueryTextFilterStrDsc
                    ' Text variables are built only when the filter string is non-empty. An empty
                    ' filter string leaves aQueryVariable as the new report has it, and the
                    ' variable definitions are not read.
                    If Len(.UserDefFilterStr) > 0 Then

                        .aQueryVariable = Nothing
                        iQuery = 0
                        If Not IsNothing(gCurDBReportGroup.aDBReport(i).aQueryTextVariableDef) Then
                            For Each tmpQueryTextVariableDef In gCurDBReportGroup.aDBReport(i).aQueryTextVariableDef

                                ReDim Preserve .aQueryVariable(iQuery)
                                ' A new QueryVariable is made for each definition. On every pass
                                ' the next line sets IsDisabled on element 0 from the report-wide
                                ' QueryTextFilterRuntimeDefaultChecked, so only the first variable
                                ' carries that flag.
                                .aQueryVariable(iQuery) = New QueryForFormUtil.QueryVariable
                                '************Set Default value from Config File .aQueryVariable(0)
                                .aQueryVariable(0).IsDisabled = Not gCurDBReportGroup.aDBReport(i).QueryTextFilterRuntimeDefaultChecked
                                With .aQueryVariable(iQuery)
                                    .InitValue = tmpQueryTextVariableDef.QueryFieldDataDef.FieldData
                                    ' InitValue is set first, before FindInitFieldData is called
                                    ' on this same variable with the report, and its result
                                    ' becomes Content.
                                    .Content = .FindInitFieldData(gDBReportInfo.aReport(i))

                                    .Length = tmpQueryTextVariableDef.UIControl_Length
                                    ' Variables are named by their position counting from 1, so
                                    ' the first definition becomes 1 and the second becomes 2.
                                    .Name = iQuery + 1
                                    .PromptText = tmpQueryTextVariableDef.QueryFieldDataDef.FieldPromptMsg
                                    .Type = tmpQueryTextVariableDef.QueryFieldDataDef.FieldType
                                    .UIControl = tmpQueryTextVariableDef.UIControl
                                    .Style = tmpQueryTextVariableDef.Style
                                    .bMustInput = tmpQueryTextVariableDef.bMustInput
                                    .EmptyErrorMessage = tmpQueryTextVariableDef.EmptyErrorMessage

                                End With

                                iQuery += 1
                            Next
                        End If


                    End If
                    ' DataQueryMode ends as 1, plus 2 when at least one field filter exists, plus
                    ' 4 when at least one text variable exists. That gives 1 for neither, 3 for
                    ' fields only, 5 for variables only and 7 for both. A zero-length array counts
                    ' as none.
                    If Not IsNothing(.aQueryFieldDataDef) Then
                        If .aQueryFieldDataDef.Length > 0 Then
                            .DataQueryMode = 3
                            If Not IsNothing(.aQueryVariable) Then
                                If .aQueryVariable.Length > 0 Then

                                    .DataQueryMode = 7
                                End If
                            End If

                        Else
                            .DataQueryMode = 1
                            If Not IsNothing(.aQueryVariable) Then
                                If .aQueryVariable.Length > 0 Then
                                    .DataQueryMode = 5
                                End If
                            End If
                        End If
                    Else
                        .DataQueryMode = 1
                        If Not IsNothing(.aQueryVariable) Then
                            If .aQueryVariable.Length > 0 Then
                                .DataQueryMode = 5
                            End If
                        End If
                    End If
                End With

                '*********************Prepare "gDBReportInfo.aReport(i).RowFilter"
                .mkQueryDateTimeRowFilterStr(.DataQuery.QueryDateTimeType)

                .mkQueryFieldDataRowFilterStr()
                .mkQueryTextRowFilterStr(True)

                ' Called after the date-time, field and text filter strings have been made for
                ' this report from its completed DataQuery.
                .PrepareRowFilterStr()

            End With
            ' Advances the index shared by both arrays; the For counter j indexes nothing.
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Fills tmpDBReportInfoReport.TextReportDef from a text report definition. It sets the record
    ''' interval, page settings, the two titles and the aggregation, regression and
    ''' blank-replacement settings, then one ReportColumnDef per Tcf column. Titles, page settings
    ''' and the per-column aNotAvailableString arrays are passed on as the same objects. Regression
    ''' and blank-replacement entries and caption brushes are new objects.
    ''' </summary>
    Public Sub GenTextReportDef(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpDBReportConfigReportInfo As DBReportConfigReportInfo)
        Dim i As Integer
        Dim tmpColumnDataAttr As DBReportConfigTextAttr
        Dim tmpColumnTitle1Attr As DBReportConfigTextAttr, tmpColumnTitle2Attr As DBReportConfigTextAttr
        Dim tmpDBReportConfigTcf As New DBReportConfigTcf
        Dim tmpColumnRegressionDef As New AggregateUtil.ColumnRegressionDef
        Dim tmpColumnReplaceBlankDef As New AggregateUtil.ColumnReplaceBlankDef
        Dim tmpReportTitle1 As DBReportConfigText, tmpReportTitle2 As DBReportConfigText
        Dim tmpStaticsCode As Integer
        Dim tmpTextType As String
        Dim j As Integer

        ' tmpDBReportConfigTcf first holds a new empty object from its declaration, then the
        ' definition's own Tcf. Nothing here writes to it.
        tmpDBReportConfigTcf = tmpDBReportConfigReportInfo.DBReportConfigTcf
        With tmpDBReportInfoReport
            With .TextReportDef
                ' Record interval, unit and page settings come from the report definition, not
                ' from the Tcf.
                .FixReportRecordTimeInterval = tmpDBReportConfigReportInfo.FixReportRecordTimeInterval
                .FixReportRecordTimeIntervalUnit = tmpDBReportConfigReportInfo.FixReportRecordTimeIntervalUnit
                .PageSettings = tmpDBReportConfigReportInfo.PrinterPageSetting
                tmpReportTitle1 = tmpDBReportConfigReportInfo.ReportTitle1
                With .Title1
                    .MacroText = tmpReportTitle1.Text
                    .Font = tmpReportTitle1.Attr.Font
                    ' GetFontAlignment turns the letter into 1 for left, 2 for centre or 3 for
                    ' right, with 2 for anything else.
                    .Alignment = GetFontAlignment(tmpReportTitle1.Attr.Alignment)
                    .TextType = Space(0)
                    .Brush = tmpReportTitle1.Attr.Brush
                    .FormatStyle = Space(0)
                End With
                tmpReportTitle2 = tmpDBReportConfigReportInfo.ReportTitle2
                With .Title2
                    .MacroText = tmpReportTitle2.Text
                    .Font = tmpReportTitle2.Attr.Font
                    .Alignment = GetFontAlignment(tmpReportTitle2.Attr.Alignment)
                    .TextType = Space(0)
                    .Brush = tmpReportTitle2.Attr.Brush
                    .FormatStyle = Space(0)
                End With
                ' The interval, start, end and field name are copied only when aggregation is
                ' enabled. Otherwise those members keep what the text definition already held.
                With .AggregationDef
                    .bIsEnabled = tmpDBReportConfigTcf.AggregationDef.bIsEnabled
                    If .bIsEnabled Then
                        .ReportDateTimeInterval.Unit = tmpDBReportConfigTcf.AggregationDef.ReportDateTimeInterval.Unit
                        .ReportDateTimeInterval.Value = tmpDBReportConfigTcf.AggregationDef.ReportDateTimeInterval.Value
                        .ReportStartDateTime = tmpDBReportConfigTcf.AggregationDef.ReportStartDateTime
                        .ReportEndDateTime = tmpDBReportConfigTcf.AggregationDef.ReportEndDateTime
                        .DateTimeFieldName = tmpDBReportConfigTcf.AggregationDef.DateTimeFieldName
                    End If
                End With
                i = 0
                With .RegressDef
                    .bIsEnabled = tmpDBReportConfigTcf.RegressionDef.bIsEnabled
                    ' The target array is cleared, then rebuilt with new ColumnRegressionDef
                    ' objects holding the copied flags and method, so the runtime list shares no
                    ' entries with the configuration. A Nothing source leaves it Nothing.
                    .aColumnRegressDef = Nothing
                    If tmpDBReportConfigTcf.RegressionDef.aColumnRegressDef IsNot Nothing Then
                        For Each tmpColumnRegressionDef In tmpDBReportConfigTcf.RegressionDef.aColumnRegressDef
                            ReDim Preserve .aColumnRegressDef(i)
                            .aColumnRegressDef(i) = New AggregateUtil.ColumnRegressionDef
                            .aColumnRegressDef(i).bIsEnabled = tmpColumnRegressionDef.bIsEnabled
                            .aColumnRegressDef(i).RegressMethod = tmpColumnRegressionDef.RegressMethod
                            .aColumnRegressDef(i).bAutoRegressionForNoRecord = tmpColumnRegressionDef.bAutoRegressionForNoRecord
                            .aColumnRegressDef(i).bAutoRegressionForNoData = tmpColumnRegressionDef.bAutoRegressionForNoData
                            .aColumnRegressDef(i).bAutoRegressionForNotAvailableData = tmpColumnRegressionDef.bAutoRegressionForNotAvailableData
                            i += 1
                        Next
                    End If
                End With
                i = 0
                ' Blank replacement is rebuilt the same way. The enable flag and the two display
                ' flags are copied, then one new ColumnReplaceBlankDef is made per configured
                ' entry with its three marks.
                With .ReplaceBlankDef
                    .bIsEnabled = tmpDBReportConfigTcf.ReplaceBlankDef.bIsEnabled
                    .bDisplayNoRecordDataRow = tmpDBReportConfigTcf.ReplaceBlankDef.bDisplayNoRecordDataRow
                    .bDisplayNotAvailableDataRow = tmpDBReportConfigTcf.ReplaceBlankDef.bDisplayNotAvailableDataRow
                    .aColumnReplaceBlankDef = Nothing
                    If tmpDBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef IsNot Nothing Then
                        For Each tmpColumnReplaceBlankDef In tmpDBReportConfigTcf.ReplaceBlankDef.aColumnReplaceBlankDef
                            ReDim Preserve .aColumnReplaceBlankDef(i)
                            .aColumnReplaceBlankDef(i) = New AggregateUtil.ColumnReplaceBlankDef
                            .aColumnReplaceBlankDef(i).NoRecordMark = tmpColumnReplaceBlankDef.NoRecordMark
                            .aColumnReplaceBlankDef(i).NoDataMark = tmpColumnReplaceBlankDef.NoDataMark
                            .aColumnReplaceBlankDef(i).NotAvailableDataMark = tmpColumnReplaceBlankDef.NotAvailableDataMark
                            i += 1
                        Next
                    End If
                End With
                tmpColumnDataAttr = tmpDBReportConfigReportInfo.ColumnDataAttr
                tmpColumnTitle1Attr = tmpDBReportConfigReportInfo.ColumnTitle1Attr
                tmpColumnTitle2Attr = tmpDBReportConfigReportInfo.ColumnTitle2Attr
                ' Columns are rebuilt only when the Tcf has any. When aColumn is Nothing,
                ' aColumnDef is left untouched and keeps whatever the text definition had.
                If Not IsNothing(tmpDBReportConfigTcf.aColumn) Then
                    j = 0
                    .aColumnDef = Nothing
                    For j = 1 To tmpDBReportConfigTcf.aColumn.Length
                        ReDim Preserve .aColumnDef(j - 1)
                        .aColumnDef(j - 1) = New TextReportUtil.ReportColumnDef
                        With .aColumnDef(j - 1)
                            ' Data cells always get a new black brush and ColumnDataAttr's font.
                            ' ColumnDataAttr's brush and alignment are not used here.
                            .Brush = New Drawing.SolidBrush(Drawing.Color.Black)
                            .FieldName = tmpDBReportConfigTcf.aColumn(j - 1).FieldName
                            .Font = tmpColumnDataAttr.Font
                            tmpTextType = Space(0)
                            ' TextType C gives no type and alignment 1, N gives Numeric and
                            ' alignment 3, and D gives DateTime and alignment 1. Any other letter
                            ' leaves TextType empty and Alignment as the new ReportColumnDef has
                            ' it.
                            Select Case UCase(tmpDBReportConfigTcf.aColumn(j - 1).TextType)
                                Case "C"
                                    tmpTextType = Space(0)
                                    .Alignment = 1
                                Case "N"
                                    tmpTextType = "Numeric"
                                    .Alignment = 3
                                Case "D"
                                    tmpTextType = "DateTime"
                                    .Alignment = 1
                            End Select
                            .TextType = tmpTextType
                            .FormatStyle = tmpDBReportConfigTcf.aColumn(j - 1).FormatStyle
                            With .Caption1
                                .TextType = Space(0)
                                .Font = tmpColumnTitle1Attr.Font
                                ' Caption alignment maps L to 1, C to 2, R to 3 and anything else
                                ' to 0, unlike GetFontAlignment, which falls back to 2.
                                Select Case UCase(tmpColumnTitle1Attr.Alignment)
                                    Case "L"
                                        .Alignment = 1
                                    Case "C"
                                        .Alignment = 2
                                    Case "R"
                                        .Alignment = 3
                                    Case Else
                                        .Alignment = 0
                                End Select
                                .Text = tmpDBReportConfigTcf.aColumn(j - 1).Title1
                                .FormatStyle = tmpDBReportConfigTcf.aColumn(j - 1).FormatStyle
                                ' Each caption gets a new brush of the same colour, so captions do
                                ' not share the attribute's brush object.
                                .Brush = New Drawing.SolidBrush(tmpColumnTitle1Attr.Brush.Color)
                            End With
                            With .Caption2
                                .TextType = Space(0)
                                .Font = tmpColumnTitle2Attr.Font
                                Select Case UCase(tmpColumnTitle2Attr.Alignment)
                                    Case "L"
                                        .Alignment = 1
                                    Case "C"
                                        .Alignment = 2
                                    Case "R"
                                        .Alignment = 3
                                    Case Else
                                        .Alignment = 0
                                End Select
                                .Text = tmpDBReportConfigTcf.aColumn(j - 1).Title2
                                .FormatStyle = tmpDBReportConfigTcf.aColumn(j - 1).FormatStyle
                                .Brush = New Drawing.SolidBrush(tmpColumnTitle2Attr.Brush.Color)
                            End With
                            ' CalMethod 2 becomes Avg and 6 becomes Int. A code outside 0 to 6
                            ' falls back to New, the same result as 0.
                            Select Case tmpDBReportConfigTcf.aColumn(j - 1).CalMethod
                                Case 0
                                    .CalMethod = "New"
                                Case 1
                                    .CalMethod = "Old"
                                Case 2
                                    .CalMethod = "Avg"
                                Case 3
                                    .CalMethod = "Max"
                                Case 4
                                    .CalMethod = "Min"
                                Case 5
                                    .CalMethod = "Sum"
                                Case 6
                                    .CalMethod = "Int"
                                Case Else
                                    .CalMethod = "New"
                            End Select
                            .WidthByNumChar = tmpDBReportConfigTcf.aColumn(j - 1).Width
                            ' StaticsCode is read as bits: 1 for sum, 2 for average, 4 for min and
                            ' 8 for max. A code of 5 turns on sum and min, 15 turns on all four,
                            ' and 0 turns on none.
                            tmpStaticsCode = tmpDBReportConfigTcf.aColumn(j - 1).StaticsCode
                            With .StaticsDef
                                If (tmpStaticsCode And 1) <> 0 Then
                                    .bSum = True
                                Else
                                    .bSum = False
                                End If
                                If (tmpStaticsCode And 2) <> 0 Then
                                    .bAverage = True
                                Else
                                    .bAverage = False
                                End If
                                If (tmpStaticsCode And 4) <> 0 Then
                                    .bMin = True
                                Else
                                    .bMin = False
                                End If
                                If (tmpStaticsCode And 8) <> 0 Then
                                    .bMax = True
                                Else
                                    .bMax = False
                                End If
                            End With
                            ' The array is assigned, so the runtime column and the configured
                            ' column share it.
                            .aNotAvailableString = tmpDBReportConfigTcf.aColumn(j - 1).aNotAvailableString
                            .bIgnoreNoData = tmpDBReportConfigTcf.aColumn(j - 1).bIgnoreNoData
                            .bIgnoreNotAvailableData = tmpDBReportConfigTcf.aColumn(j - 1).bIgnoreNotAvailableData
                        End With
                    Next
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Replaces tmpDBReportInfoReport.ChartReportDef with a new ChartReportDef filled from the
    ''' definition's Gcf. It sets the paging intervals, page settings, titles and chart type, then
    ''' either the XY members or the date-time chart members, and AxisY in both cases.
    ''' </summary>
    Public Sub GenChartReportDef(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport, ByVal tmpDBReportConfigReportInfo As DBReportConfigReportInfo)
        Dim i As Integer
        Dim tmpColumnRegressionDef As New AggregateUtil.ColumnRegressionDef
        Dim tmpColumnReplaceBlankDef As New AggregateUtil.ColumnReplaceBlankDef
        Dim tmpDataSeriesDef As ChartReport.DataSeriesDef
        Dim tmpDBReportConfigGcf As DBReportConfigGcf = tmpDBReportConfigReportInfo.DBReportConfigGcf
        Dim tmpReportTitle1 As DBReportConfigText, tmpReportTitle2 As DBReportConfigText

        With tmpDBReportInfoReport
            .ChartReportDef = New ChartReport.ChartReportDef
            With .ChartReportDef
                .DateTimeSpanPerPage = tmpDBReportConfigGcf.DateTimeSpanPerPage
                .DateTimeOffsetPerPage = tmpDBReportConfigGcf.DateTimeOffsetPerPage
                .DateTimeIntervalForContinuousData = tmpDBReportConfigGcf.DateTimeIntervalForContinuousData
                ' The report's PrinterPageSetting is used, not the Gcf's own PageSettings, and it
                ' is passed on as the same object.
                .PageSettings = tmpDBReportConfigReportInfo.PrinterPageSetting
                tmpReportTitle1 = tmpDBReportConfigReportInfo.ReportTitle1
                With .Title1
                    .MacroText = tmpReportTitle1.Text
                    .Font = tmpReportTitle1.Attr.Font
                    .Alignment = GetFontAlignment(tmpReportTitle1.Attr.Alignment)
                    .TextType = Space(0)
                    .Brush = tmpReportTitle1.Attr.Brush
                    .FormatStyle = Space(0)
                End With
                tmpReportTitle2 = tmpDBReportConfigReportInfo.ReportTitle2
                With .Title2
                    .MacroText = tmpReportTitle2.Text
                    .Font = tmpReportTitle2.Attr.Font
                    .Alignment = GetFontAlignment(tmpReportTitle2.Attr.Alignment)
                    .TextType = Space(0)
                    .Brush = tmpReportTitle2.Attr.Brush
                    .FormatStyle = Space(0)
                End With
                .ChartType = tmpDBReportConfigGcf.ChartType
                ' For an XYChart only AxisX and XYDataSeriesDef are taken. Legend, series list,
                ' date-time axis, regression, blank replacement and aggregation are left as the
                ' new ChartReportDef has them.
                If .ChartType = "XYChart" Then
                    .AxisX = tmpDBReportConfigGcf.AxisX
                    .XYDataSeriesDef = tmpDBReportConfigGcf.XYDataSeriesDef
                Else
                    .Legend = tmpDBReportConfigGcf.Legend
                    .AxisDateTime = tmpDBReportConfigGcf.AxisDateTime
                    ' A configured 1 becomes "Old"; any other value becomes "New". The axis is the
                    ' configuration's own, so a later run finds the word written here.
                    Select Case tmpDBReportConfigGcf.AxisDateTime.CalMethod
                        Case "1", "Old"
                            .AxisDateTime.CalMethod = "Old"
                        Case Else
                            .AxisDateTime.CalMethod = "New"
                    End Select
                    i = 0
                    .aDataSeriesDef = Nothing
                    If Not IsNothing(tmpDBReportConfigGcf.aDataSeriesDef) Then
                        For Each tmpDataSeriesDef In tmpDBReportConfigGcf.aDataSeriesDef
                            ' Each series becomes a fresh element from CopyTo; the New on the next
                            ' line is replaced at once.
                            ReDim Preserve .aDataSeriesDef(i)
                            .aDataSeriesDef(i) = New ChartReport.DataSeriesDef
                            .aDataSeriesDef(i) = tmpDataSeriesDef.CopyTo
                            i += 1
                        Next
                    End If
                    ' Regression settings are rebuilt into new ColumnRegressionDef objects, the
                    ' same way as for text reports.
                    .RegressDef.bIsEnabled = tmpDBReportConfigGcf.RegressionDef.bIsEnabled
                    .RegressDef.aColumnRegressDef = Nothing
                    i = 0
                    With .RegressDef
                        If tmpDBReportConfigGcf.RegressionDef.aColumnRegressDef IsNot Nothing Then
                            For Each tmpColumnRegressionDef In tmpDBReportConfigGcf.RegressionDef.aColumnRegressDef
                                ReDim Preserve .aColumnRegressDef(i)
                                .aColumnRegressDef(i) = New AggregateUtil.ColumnRegressionDef
                                .aColumnRegressDef(i).bIsEnabled = tmpColumnRegressionDef.bIsEnabled
                                .aColumnRegressDef(i).RegressMethod = tmpColumnRegressionDef.RegressMethod
                                .aColumnRegressDef(i).bAutoRegressionForNoRecord = tmpColumnRegressionDef.bAutoRegressionForNoRecord
                                .aColumnRegressDef(i).bAutoRegressionForNoData = tmpColumnRegressionDef.bAutoRegressionForNoData
                                .aColumnRegressDef(i).bAutoRegressionForNotAvailableData = tmpColumnRegressionDef.bAutoRegressionForNotAvailableData
                                i += 1
                            Next
                        End If
                    End With
                    i = 0
                    With .ReplaceBlankDef
                        .bIsEnabled = tmpDBReportConfigGcf.ReplaceBlankDef.bIsEnabled
                        .bDisplayNoRecordDataRow = tmpDBReportConfigGcf.ReplaceBlankDef.bDisplayNoRecordDataRow
                        .bDisplayNotAvailableDataRow = tmpDBReportConfigGcf.ReplaceBlankDef.bDisplayNotAvailableDataRow
                        .aColumnReplaceBlankDef = Nothing
                        If tmpDBReportConfigGcf.ReplaceBlankDef.aColumnReplaceBlankDef IsNot Nothing Then
                            For Each tmpColumnReplaceBlankDef In tmpDBReportConfigGcf.ReplaceBlankDef.aColumnReplaceBlankDef
                                ReDim Preserve .aColumnReplaceBlankDef(i)
                                .aColumnReplaceBlankDef(i) = New AggregateUtil.ColumnReplaceBlankDef
                                .aColumnReplaceBlankDef(i).NoRecordMark = tmpColumnReplaceBlankDef.NoRecordMark
                                .aColumnReplaceBlankDef(i).NoDataMark = tmpColumnReplaceBlankDef.NoDataMark
                                .aColumnReplaceBlankDef(i).NotAvailableDataMark = tmpColumnReplaceBlankDef.NotAvailableDataMark
                                i += 1
                            Next
                        End If
                    End With
                    ' As in the text layout, the aggregation interval, start, end and field name
                    ' are copied only when aggregation is enabled.
                    With .AggregationDef
                        .bIsEnabled = tmpDBReportConfigGcf.AggregationDef.bIsEnabled
                        If .bIsEnabled Then
                            .ReportDateTimeInterval.Unit = tmpDBReportConfigGcf.AggregationDef.ReportDateTimeInterval.Unit
                            .ReportDateTimeInterval.Value = tmpDBReportConfigGcf.AggregationDef.ReportDateTimeInterval.Value
                            .ReportStartDateTime = tmpDBReportConfigGcf.AggregationDef.ReportStartDateTime
                            .ReportEndDateTime = tmpDBReportConfigGcf.AggregationDef.ReportEndDateTime
                            .DateTimeFieldName = tmpDBReportConfigGcf.AggregationDef.DateTimeFieldName
                        End If
                    End With
                End If
                ' AxisY is set for every chart type.
                .AxisY = tmpDBReportConfigGcf.AxisY
            End With
        End With
    End Sub

    ''' <summary>
    ''' Turns a colour text into a Color. Empty text gives Black, and one of eleven names (trimmed,
    ''' any case) gives that colour. Otherwise, a brace-enclosed list of four numbers separated by
    ''' colons gives an ARGB colour, and a brace list with any other count gives Black. Text without
    ''' a proper brace pair goes to Color.FromName.
    ''' </summary>
    Public Function GetFontColor(ByVal tmpColor As String) As Drawing.Color
        Dim r As Integer, g As Integer, b As Integer, a As Integer, tmpColors() As Object, tmpText As String
        Dim ii As Integer, ij As Integer
        Dim tmpColorValue As Drawing.Color = Drawing.Color.Black
        If Len(tmpColor) = 0 Then
            Return tmpColorValue
        End If
        Select Case UCase(Trim(tmpColor))
            Case "WHITE"
                tmpColorValue = Drawing.Color.White
            Case "RED"
                tmpColorValue = Drawing.Color.Red
            Case "BLUE"
                tmpColorValue = Drawing.Color.Blue
            Case "YELLOW"
                tmpColorValue = Drawing.Color.Yellow
            Case "BROWN"
                tmpColorValue = Drawing.Color.Brown
            Case "CYAN"
                tmpColorValue = Drawing.Color.Cyan
            Case "GRAY"
                tmpColorValue = Drawing.Color.Gray
            Case "ORANGE"
                tmpColorValue = Drawing.Color.Orange
            Case "MAGENTA"
                tmpColorValue = Drawing.Color.Magenta
            Case "GREEN"
                tmpColorValue = Drawing.Color.Green
            Case "BLACK"
                tmpColorValue = Drawing.Color.Black

            Case Else
                ii = InStr(tmpColor, "{")
                ij = InStr(tmpColor, "}")
                ' Both braces must exist, with the closing one after the opening one. InStr
                ' positions are 1-based, so the text between them starts at ii + 1 and has ij - ii
                ' - 1 characters.
                If ii > 0 And ij > ii Then

                    tmpText = Mid(tmpColor, ii + 1, ij - ii - 1)
                    tmpColors = Split(tmpText, ":")
                    ' The four numbers are passed in written order to Color.FromArgb, whose
                    ' parameters are alpha, red, green and blue. For example, {255:0:128:0} gives
                    ' an opaque colour with green 128. FromArgb throws ArgumentException for any
                    ' value outside 0 to 255.
                    If tmpColors.Length = 4 Then
                        a = Val(tmpColors(0))
                        b = Val(tmpColors(1))
                        g = Val(tmpColors(2))
                        r = Val(tmpColors(3))
                        tmpColorValue = Drawing.Color.FromArgb(a, b, g, r)
                    Else
                        tmpColorValue = Drawing.Color.Black
                    End If
                Else
                    ' FromName receives the untrimmed text. A name it does not know gives a colour
                    ' with all components zero rather than an error.
                    tmpColorValue = Drawing.Color.FromName(tmpColor)
                End If
        End Select

        Return tmpColorValue
    End Function

    ''' <summary>
    ''' Maps an alignment letter or word, trimmed and in any case, to 1 for left, 2 for centre or 3
    ''' for right. Empty or unknown text gives 2.
    ''' </summary>
    Public Function GetFontAlignment(ByVal tmpAlignment As String) As Integer
        GetFontAlignment = 2
        If Len(tmpAlignment) = 0 Then
            Exit Function
        End If
        Select Case UCase(Trim(tmpAlignment))
            Case "C", "CENTER"
                GetFontAlignment = 2
            Case "L", "LEFT"
                GetFontAlignment = 1

            Case "R", "RIGHT"
                GetFontAlignment = 3
        End Select
    End Function

    ''' <summary>
    ''' Fills only the Value of each of the six parts from the given Date. IsHide, IsFixed and
    ''' InitValue stay as the new clsQueryDateTimeDef sets them.
    ''' </summary>
    Public Function Date2QueryDateTimeDef(tmpDate As Date) As clsQueryDateTimeDef
        Date2QueryDateTimeDef = New clsQueryDateTimeDef
        With Date2QueryDateTimeDef
            .Year.Value = tmpDate.Year
            .Month.Value = tmpDate.Month
            .Day.Value = tmpDate.Day
            .Hour.Value = tmpDate.Hour
            .Miniute.Value = tmpDate.Minute
            .Second.Value = tmpDate.Second
        End With

    End Function

End Class
