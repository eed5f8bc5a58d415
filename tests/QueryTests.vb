Imports System.Globalization
Imports System.Text.RegularExpressions
Imports DBReport

Public Class QueryTests

    ''' <summary>
    ''' Each report built here first sets the thread culture to invariant, so the AM/PM and slash
    ''' forms in the expected strings don't depend on the machine's regional settings. The date
    ''' function name chosen by the caller decides how date literals are written in the filter.
    ''' </summary>
    Private Shared Function NewReport(ByVal tmpDateFunctionName As String) As DBReportInfoUtil.DBReportInfoReport
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim r As New DBReportInfoUtil.DBReportInfoReport
        r.DataSource.IsDateFunctionName = tmpDateFunctionName
        r.DateTimeDef.KeyDateTimeFieldName = "T"
        Return r
    End Function

    ''' <summary>
    ''' Converts a plain Date into the query date-time definition that the filter builders read,
    ''' using the same converter the configuration code has.
    ''' </summary>
    Private Shared Function QDate(ByVal d As Date) As QueryUtil.clsQueryDateTimeDef
        Return New DBReportConfigClassUtil().Date2QueryDateTimeDef(d)
    End Function

    ''' <summary>
    ''' The three rows show how the date function name picks the literal. An empty name gives #...#
    ''' with a 12-hour clock, a single quote wraps the same text in quotes, and TO_DATE gives a
    ''' 24-hour string with a format mask. Every form keeps the range half-open, &gt;= From and &lt;
    ''' To, so a row stamped exactly at the To time is left out.
    ''' </summary>
    <Theory>
    <InlineData("", "([T] >= #2024/03/05 02:00:00 PM#) AND ([T] < #2024/03/06 02:00:00 PM#)")>
    <InlineData("'", "([T] >= '2024/03/05 02:00:00 PM') AND ([T] < '2024/03/06 02:00:00 PM')")>
    <InlineData("TO_DATE", "([T] >= TO_DATE('2024/03/05 14:00:00', 'yyyy/mm/dd hh24:mi:ss')) AND ([T] < TO_DATE('2024/03/06 14:00:00', 'yyyy/mm/dd hh24:mi:ss'))")>
    Public Sub DatePartOfTheFilterFollowsTheDatabaseType(ByVal tmpDateFunctionName As String, ByVal tmpExpected As String)
        Dim r = NewReport(tmpDateFunctionName)
        r.DataQuery.QueryDateTimeFromDetailMode = QDate(#3/5/2024 2:00:00 PM#)
        r.DataQuery.QueryDateTimeToDetailMode = QDate(#3/6/2024 2:00:00 PM#)
        ' Mode 1 builds the date part from the From and To detail-mode values set just above.
        r.mkQueryDateTimeRowFilterStr(1)
        Assert.Equal(tmpExpected, r.DataQuery.QueryDateTimeRowFilterStr)
    End Sub

    <Fact>
    Public Sub OnePeriodEndsOneUnitAfterItsStartAndLeavesTheStartAsItWas()
        Dim r = NewReport("")
        ' With style MONTH, a start of 2024/01/31 must end on 2024/02/29: one month on, held to
        ' the last day of February since 2024 is a leap year. The second assert checks that
        ' working out the end leaves the start definition reading 2024/01/31.
        r.DataQuery.QueryDateTimeSelectStyle = "MONTH"
        r.DataQuery.QueryDateTimeSelectDetailMode = QDate(#1/31/2024#)
        r.mkQueryDateTimeRowFilterStr(2)
        Assert.Equal(#2/29/2024#, r.DataQuery.QueryDateTimeEnd)
        Assert.Equal("2024/01/31 00:00:00", r.DataQuery.QueryDateTimeSelectDetailMode.mkDateTimeStr())
    End Sub

    <Fact>
    Public Sub FieldPartJoinsTheEnabledFiltersThatHaveAValue()
        Dim r = NewReport("")
        ' Each string is field name, type, value, operator and enabled flag. Shift holds <NONE>
        ' and Area is disabled, so only Line, Qty and T reach the filter, joined by their PrefixOp
        ' AND. C values get quotes, N values stay bare and D values become #...# literals.
        Dim a() As String = {"Line,C,A1,=,1", "Qty,N,5,>,1", "Shift,C,<NONE>,=,1", "Area,C,X,=,0", "T,D,2024/03/05 14:00:00,>=,1"}
        ReDim r.DataQuery.aQueryFieldDataDef(a.Length - 1)
        For i = 0 To a.Length - 1
            Dim s = Split(a(i), ",")
            r.DataQuery.aQueryFieldDataDef(i) = New QueryForFormUtil.QueryFieldDataDef With {.FieldName = s(0), .FieldType = s(1), .FieldData = s(2), .Op = s(3), .IsEnabled = (s(4) = "1"), .PrefixOp = "AND"}
        Next
        r.mkQueryFieldDataRowFilterStr()
        ' Runs of whitespace are collapsed before comparing, so the test fixes the terms and their
        ' order but not the spacing the builder leaves between them.
        Assert.Equal("([Line] = 'A1' ) AND ([Qty] > 5 ) AND ([T] >= #2024/03/05 02:00:00 PM# )", Regex.Replace(r.DataQuery.QueryFieldDataRowFilterStr, "\s+", " ").Trim())
    End Sub

    <Fact>
    Public Sub TextPartPutsEachVariableInItsPlaceholderByType()
        Dim r = NewReport("")
        ' Each {n} placeholder is matched to the variable whose Name is n.
        r.DataQuery.UserDefFilterStr = "[Line] = {1} AND [Qty] > {2} AND {3} > 0 AND [T] > {4}"
        ' Type C quotes the content and N reads only its number, so 5x gives 5. F puts the content
        ' in as a bracketed field name, giving [Qty]. An empty D becomes Null.
        r.DataQuery.aQueryVariable = {New QueryForFormUtil.QueryVariable With {.Name = "1", .Type = "C", .Content = "A1"},
                                      New QueryForFormUtil.QueryVariable With {.Name = "2", .Type = "N", .Content = "5x"},
                                      New QueryForFormUtil.QueryVariable With {.Name = "3", .Type = "F", .Content = "Qty"},
                                      New QueryForFormUtil.QueryVariable With {.Name = "4", .Type = "D", .Content = ""}}
        r.mkQueryTextRowFilterStr(True)
        Assert.Equal("[Line] = 'A1' AND [Qty] > 5 AND [Qty] > 0 AND [T] > Null", r.DataQuery.QueryTextRowFilterStr)
        ' Passing False clears the text part instead of building it.
        r.mkQueryTextRowFilterStr(False)
        Assert.Equal("", r.DataQuery.QueryTextRowFilterStr)
    End Sub

    <Fact>
    Public Sub NewValueAndAutoListComeFromTheReportsTable()
        Dim r = NewReport("")
        Dim tmpPath As String = Path.Combine(Path.GetTempPath(), "QueryTestsReadings.mdb")
        ' {NewValue} asks for Line from the newest row by the key field T. The rows dated 03/04,
        ' 03/05 and 03/06 give A1 from 03/06, though B2 occurs twice. The auto list returns each
        ' value once: A1, B2, not in insertion order.
        Dim d As New QueryForFormUtil.QueryFieldDataDef With {.FieldName = "Line", .InitValueOrMarco = "{NewValue}", .bAutoCollectFieldDataList = True}
        File.WriteAllBytes(tmpPath, New Byte() {})
        Dim tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpPath, "", "")
        For Each tmpSQL In {"CREATE TABLE [Readings] ([T] DATETIME, [Line] TEXT)", "INSERT INTO [Readings] VALUES (#2024/03/05 10:00:00#, 'B2')",
                            "INSERT INTO [Readings] VALUES (#2024/03/06 10:00:00#, 'A1')", "INSERT INTO [Readings] VALUES (#2024/03/04 10:00:00#, 'B2')"}
            OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", tmpSQL, Nothing, Nothing)
        Next
        ' FindInitFieldData and mkAutoFieldDataList read through the report's connection string
        ' and SelectFromStr, not through tmpConn.
        r.DataSource.ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tmpPath
        r.DataSource.SelectFromStr = "Readings"
        Assert.Equal("A1", d.FindInitFieldData(r))
        d.mkAutoFieldDataList(r)
        Assert.Equal({"A1", "B2"}, d.aFieldDataList)
    End Sub

    <Fact>
    Public Sub TitleMacrosBecomeTheReportsValues()
        Dim r = NewReport("")
        Dim m As New MacroUtil
        ' DateOrderType 2 gives the year/month/day order seen in the expected texts. The end
        ' description is empty because no end time was set, and text that is not a macro name
        ' comes back unchanged.
        r.DateTimeDef.DateOrderType = 2
        r.DataQuery.QueryTextRowFilterStr = "[Line] = 'A1'"
        r.DataQuery.QueryDateTimeStart = #3/5/2024 2:00:00 PM#
        r.GenDateTime = #3/7/2024 9:30:00 AM#
        Assert.Equal("[Line] = 'A1'", m.SubstituteMacro(r, "QUERYTEXTDSC"))
        Assert.Equal("2024/03/05 14:00:00", m.SubstituteMacro(r, "QUERYSTARTDATETIMEDSC"))
        Assert.Equal("", m.SubstituteMacro(r, "QUERYENDDATETIMEDSC"))
        Assert.Equal("2024/03/07", m.SubstituteMacro(r, "REPORTDATE"))
        Assert.Equal("Daily report", m.SubstituteMacro(r, "Daily report"))
    End Sub

    <Fact>
    Public Sub QueryBarsMakeTheRowFilterAndRefuseAToBeforeTheFromOrADayThatDoesNotExist()
        Dim r = NewReport("")
        Dim tmpMemoryStream As New MemoryStream
        Dim tmpDateForm As New QueryForFormUtil.QueryDateTimeDefForForm
        ' An empty resource set is given to the message-box layer and message boxes are switched
        ' off, so a refused input doesn't stop the test on a dialog.
        Call New Resources.ResourceWriter(tmpMemoryStream).Generate()
        MLDNetUtil.mResourceSetMLMsgBox = New Resources.ResourceSet(New MemoryStream(tmpMemoryStream.ToArray()))
        MLDNetUtil.DisableMsgBox = MLDNetUtil.clsDisableMsgBox.Yes
        r.DataQuery.QueryDateTimeType = 1
        r.DateTimeDef.DateOrderType = 2
        r.DataQuery.QueryDateTimeFromDetailMode = QDate(#3/5/2024#)
        r.DataQuery.QueryDateTimeToDetailMode = QDate(#3/6/2024#)
        r.DataQuery.aQueryFieldDataDef = {New QueryForFormUtil.QueryFieldDataDef With {.FieldName = "Line", .FieldType = "C", .FieldData = "A1", .Op = "=", .PrefixOp = "AND", .IsEnabled = True}}
        r.DataQuery.UserDefFilterStr = "[Qty] > {1}"
        r.DataQuery.aQueryVariable = {New QueryForFormUtil.QueryVariable With {.Name = "1", .Type = "N", .Content = "5", .UIControl = ""}}
        DBReportRuntimeGlobal.gDBReportInfo.aReport = {r}
        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex = 0
        Using f As New frmRuntimeMain
            f.Show()
            ' Items 1 to 7 of bar A hold the From parts and items 14 to 20 the To parts. Items 14
            ' and 20 are set below, and they move the To year and the To hour.
            tmpDateForm.mkToolStripQueryDateTimeButtons(r.DataQuery.QueryDateTimeFromDetailMode, 2, False, f.ToolStripQueryDateTimeA, Nothing, 1, 7)
            tmpDateForm.mkToolStripQueryDateTimeButtons(r.DataQuery.QueryDateTimeToDetailMode, 2, False, f.ToolStripQueryDateTimeA, Nothing, 14, 20)
            f.ToolStripQueryDateTimeA.Visible = True
            f.ToolStripQueryDateTimeB.Visible = False
            f.ToolStripQueryFieldData2.Visible = False
            f.ToolStripQueryFieldData3.Visible = False
            f.mkToolStripQueryFieldData()
            f.mkToolStripQueryText()
            ' Item 20 set to 12 moves the To time from midnight to 12:00 PM. The query text box
            ' gets 7, which replaces the variable's content of 5.
            f.ToolStripQueryDateTimeA.Items(20).Text = "12"
            f.ToolStripQueryText.Items("ToolStriptxtQueryText1").Text = "7"
            Assert.True(f.mkToolStripQueryRowFilterStr(True))
            ' The date range, the field filters and the text filter are each put in parentheses
            ' and joined by AND, in that order.
            Assert.Equal("((([T] >= #2024/03/05 12:00:00 AM#) AND ([T] < #2024/03/06 12:00:00 PM#)) AND ( ([Line] = 'A1' ) )) AND ([Qty] > 7)", Regex.Replace(r.DataQuery.RowFilterStr, "\s+", " "))
            ' The first pass sets the To year to 2023, before the From. The second pass restores
            ' 2024 and gives From parts that name a day that doesn't exist. Both are refused, and
            ' the date part still holds the range built by the last successful call.
            For Each tmpItems In {"14:2023", "14:2024,3:02,5:30"}
                For Each tmpItem In Split(tmpItems, ",")
                    f.ToolStripQueryDateTimeA.Items(CInt(Split(tmpItem, ":")(0))).Text = Split(tmpItem, ":")(1)
                Next
                Assert.False(f.mkToolStripQueryRowFilterStr(True))
                Assert.Equal("([T] >= #2024/03/05 12:00:00 AM#) AND ([T] < #2024/03/06 12:00:00 PM#)", r.DataQuery.QueryDateTimeRowFilterStr)
            Next
        End Using
    End Sub

End Class
