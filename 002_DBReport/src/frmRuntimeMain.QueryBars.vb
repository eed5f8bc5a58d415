' Builds the query toolbars on the runtime form from the current report's query definition, and
' reads them back into that definition. The mk routines fill each strip's controls from
' gDBReportInfo.aReport(CurReportIndex).DataQuery and stack each shown strip 32 pixels below the
' last one through mLastToolStripPoint. The Save routines read the controls back into the same
' objects, check the input, and then have the report rebuild its row filter string. The text strip
' is tied to the report's filter string through {Name} placeholders. Date-time strip A holds a
' From/To pair in item slots 1–7 and 14–20, strip B a single value in slots 1–7, and both go
' through QueryDateTimeDefForForm. Control names and slot numbers are shared by the mk and Save
' sides, so changing one side means changing the other.
Imports System.Data.SqlClient
Imports System.Security
Imports System.DateTime
Imports System.Threading.Thread
Imports System.Data.DataTable
Imports System.Data.OleDb
Imports System.Object
Imports System.String
Partial Public Class frmRuntimeMain
    Inherits System.Windows.Forms.Form

#Region "MakeToolStrip SubRouting"
    ''' <summary>
    ''' Fills the query-text strip for the current report. Each query variable whose {Name}
    ''' placeholder appears in the user-defined filter string gets its prompt label and input
    ''' control shown, and that control is loaded with the variable's stored Content. The strip is
    ''' then placed below the previous strip, and the enable check button is set from the first
    ''' variable's IsDisabled flag.
    ''' </summary>
    Public Sub mkToolStripQueryText()
        Dim tmpTP As Point
        Dim tmpQueryText As Boolean
        Dim I As Integer
        Dim tmpPromptText As String
        Dim tmpTextValue As String
        Dim tmpUIControl As String
        Dim JCount As Integer
        Dim tmpToolStripItemName As String
        Dim tmpQueryVariableName As String

        JCount = 1

        ' All state read and written here belongs to the current report, so CurReportIndex must
        ' already point at the report being shown.
        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery

            ' When the filter string is Nothing or empty, nothing is shown, positioned or stacked,
            ' and mLastToolStripPoint stays where it was.
            If IsNothing(.UserDefFilterStr) = False AndAlso Len(.UserDefFilterStr) > 0 Then
                tmpTextValue = .UserDefFilterStr

                ' Cleared first so that a report with no description does not keep the label left
                ' by an earlier report.
                chkEnableQueryText.Text = ""

                If IsNothing(.UserDefFilterStrDsc) = False AndAlso .UserDefFilterStrDsc.Length > 0 Then
                    chkEnableQueryText.Text = .UserDefFilterStrDsc
                End If

                If IsNothing(.aQueryVariable) = False Then
                    ' The enable state of the whole text filter is taken from the first variable
                    ' alone. The other variables' IsDisabled flags are not consulted here.
                    tmpQueryText = Not .aQueryVariable(0).IsDisabled

                    For I = 0 To .aQueryVariable.Length - 1
                        ' For a variable named Dept the placeholder searched for is {Dept}.
                        ' Variables whose placeholder does not occur in the filter string leave
                        ' their controls untouched.
                        tmpQueryVariableName = "{" & .aQueryVariable(I).Name & "}"
                        If InStr(tmpTextValue, tmpQueryVariableName) > 0 Then
                            tmpUIControl = .aQueryVariable(I).UIControl
                            'JiraID:CP-5891 
                            ' Format: ToolStriptxtQueryText+Index & ToolStripcmbQueryText+Index
                            Select Case UCase(tmpUIControl)
                                'CP-7983
                                Case "COMBOBOX", "SIMPLECOMBOBOX", "COMBOX"
                                    ' The control suffix is the variable's index plus one, not a
                                    ' count of shown controls. With variables A, B, C and a filter
                                    ' using only {A} and {C}, controls 1 and 3 are shown and
                                    ' control 2 is left alone. SaveToolStripQueryText builds the
                                    ' same names.
                                    tmpToolStripItemName = "ToolStripcmbQueryText" & I + 1
                                Case Else
                                    tmpToolStripItemName = "ToolStriptxtQueryText" & I + 1
                            End Select

                            With ToolStripQueryText.Items(tmpToolStripItemName)
                                .Visible = True
                            End With

                            tmpPromptText = .aQueryVariable(I).PromptText
                            With ToolStripQueryText.Items("ToolStriplblQueryTextPromptMsg" & I + 1)
                                .Text = tmpPromptText
                                .Visible = True
                            End With

                            ' Only the three combo types load an item list. SIMPLECOMBOBOX passes
                            ' True to the button builder, while COMBOBOX and COMBOX pass False.
                            ' Any other control type just receives the stored text.
                            Select Case UCase(tmpUIControl)
                                Case "COMBOBOX", "COMBOX"
                                    .aQueryVariable(I).mkAutoFieldDataList(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex))
                                    .aQueryVariable(I).mkToolStripQueryTextComboBoxButtons(CType(ToolStripQueryText.Items(tmpToolStripItemName), ToolStripComboBox), False)
                                Case "SIMPLECOMBOBOX"
                                    .aQueryVariable(I).mkAutoFieldDataList(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex))
                                    .aQueryVariable(I).mkToolStripQueryTextComboBoxButtons(CType(ToolStripQueryText.Items(tmpToolStripItemName), ToolStripComboBox), True)
                            End Select
                            ' Set after the list is built, so the stored Content ends up as the
                            ' control's shown text.
                            ToolStripQueryText.Items(tmpToolStripItemName).Text = .aQueryVariable(I).Content

                            JCount = JCount + 1
                        End If

                    Next

                    ' Reached whenever the variable array exists, even when no placeholder
                    ' matched, so the strip can be shown with only the check button visible.
                    ToolStripQueryText.Visible = True
                    ' Each strip goes at x 0 and 32 pixels below the last placed strip. If
                    ' mLastToolStripPoint.Y is 32, this strip lands at 64 and the next one at 96,
                    ' so strips stack in the order these routines are called.
                    tmpTP = New Point(0, mLastToolStripPoint.Y + 32)
                    ToolStripQueryText.Location = tmpTP
                    mLastToolStripPoint = tmpTP

                    ' The Tag "YES"/"NO" is what SaveToolStripQueryText reads to decide whether
                    ' the text filter is enabled. Image 1 marks enabled and image 0 marks
                    ' disabled.
                    If tmpQueryText = True Then
                        chkEnableQueryText.Image = ImageList1.Images.Item(1)
                        chkEnableQueryText.Tag = "YES"
                    Else
                        chkEnableQueryText.Image = ImageList1.Images.Item(0)
                        chkEnableQueryText.Tag = "NO"
                    End If
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Fills the From/To date-time strip. With tmpIsInitialValue True, the controls are built from
    ''' the stored From and To detail modes as they are. Otherwise, any From or To value passed in
    ''' is first copied into the matching detail mode and cut down to the FromTo style's unit before
    ''' the controls are rebuilt.
    ''' </summary>
    Private Sub mkToolStripQueryDataTimeA(ByVal tmpIsInitialValue As Boolean, Optional ByVal tmpDateTimeFromValue As clsQueryDateTimeDef = Nothing, Optional ByVal tmpDateTimeToValue As clsQueryDateTimeDef = Nothing)
        Dim tmpTP As Point
        Dim tmpQueryDateTimeFromForm As New QueryDateTimeDefForForm
        Dim tmpQueryDateTimeToForm As New QueryDateTimeDefForForm

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery

            With ToolStripQueryDateTimeA
                .Items.Item("btnQueryDateTimeAAll").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeAll", False)
                ' The style text is compared in upper case. A style outside these five leaves the
                ' first/last button tooltips as they were.
                Select Case UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                    Case "FROMYEARTOYEAR"
                        .Items.Item("btnQueryDateTimeAFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstYear", False)
                        .Items.Item("btnQueryDateTimeALast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastYear", False)
                    Case "FROMMONTHTOMONTH"
                        .Items.Item("btnQueryDateTimeAFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstMonth", False)
                        .Items.Item("btnQueryDateTimeALast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastMonth", False)
                    Case "FROMDAYTODAY"
                        .Items.Item("btnQueryDateTimeAFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstDay", False)
                        .Items.Item("btnQueryDateTimeALast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastDay", False)
                    Case "FROMHOURTOHOUR"
                        .Items.Item("btnQueryDateTimeAFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstHour", False)
                        .Items.Item("btnQueryDateTimeALast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastHour", False)
                    Case "FROMMINUTETOMINUTE"
                        .Items.Item("btnQueryDateTimeAFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstMinute", False)
                        .Items.Item("btnQueryDateTimeALast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastMinute", False)
                End Select
            End With

            If tmpIsInitialValue = True Then
                With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
                    ' From and To share one strip. The From value occupies item slots 1–7 and the
                    ' To value slots 14–20, the same ranges SaveToolStripQueryDateTimeA reads
                    ' back.
                    tmpQueryDateTimeFromForm.mkToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeFromDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, ToolTipMain, 1, 7)
                    tmpQueryDateTimeToForm.mkToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeToDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, ToolTipMain, 14, 20)
                End With
            Else
                'JiraID:CP-4812,CP-4580
                Dim tmpFromToStyle As String

                ' A From value of Nothing leaves the stored From detail mode unchanged, and its
                ' current contents are shown.
                If tmpDateTimeFromValue IsNot Nothing Then
                    '1.Set From Date Time(Detail Mode)
                    With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromDetailMode
                        '1.1Save Original Value By Query Condition 1
                        .Year.Value = tmpDateTimeFromValue.Year.Value
                        .Month.Value = tmpDateTimeFromValue.Month.Value
                        .Day.Value = tmpDateTimeFromValue.Day.Value
                        .Hour.Value = tmpDateTimeFromValue.Hour.Value
                        .Miniute.Value = tmpDateTimeFromValue.Miniute.Value
                        .Second.Value = tmpDateTimeFromValue.Second.Value

                        '1.2Set Minimum Value
                        '1.2.1Get User Set FromTo Style
                        tmpFromToStyle = UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                        '1.2.2Set Minimum Value By FromTo Style List
                        Select Case tmpFromToStyle
                            ' Every field finer than the style's unit goes back to its InitValue.
                            ' With FROMDAYTODAY, a value at 14:35:20 keeps its year, month and day
                            ' but takes the hour, minute and second InitValues. An unknown style
                            ' keeps the whole copied value.
                            Case "FROMYEARTOYEAR"
                                .Month.Value = .Month.InitValue
                                .Day.Value = .Day.InitValue
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMMONTHTOMONTH"
                                .Day.Value = .Day.InitValue
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMDAYTODAY"
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMHOURTOHOUR"
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMMINUTETOMINUTE"
                                .Second.Value = .Second.InitValue
                        End Select
                    End With
                End If

                ' A To value of Nothing leaves the stored To detail mode unchanged.
                If tmpDateTimeToValue IsNot Nothing Then
                    '2.Set To Date Time(Detail Mode)
                    With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeToDetailMode

                        '2.1Save Original Value By Query Condition 2
                        .Year.Value = tmpDateTimeToValue.Year.Value
                        .Month.Value = tmpDateTimeToValue.Month.Value
                        .Day.Value = tmpDateTimeToValue.Day.Value
                        .Hour.Value = tmpDateTimeToValue.Hour.Value
                        .Miniute.Value = tmpDateTimeToValue.Miniute.Value
                        .Second.Value = tmpDateTimeToValue.Second.Value

                        '2.2Set Minimum Value
                        '2.2.1Get User Set FromTo Style
                        tmpFromToStyle = UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromToStyle)
                        '2.2.2Set Minimum Value By FromTo Style List
                        Select Case tmpFromToStyle
                            ' The To value is cut down exactly like the From value, to InitValue,
                            ' so both ends of the range sit at the start of their unit.
                            Case "FROMYEARTOYEAR"
                                .Month.Value = .Month.InitValue
                                .Day.Value = .Day.InitValue
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMMONTHTOMONTH"
                                .Day.Value = .Day.InitValue
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMDAYTODAY"
                                .Hour.Value = .Hour.InitValue
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMHOURTOHOUR"
                                .Miniute.Value = .Miniute.InitValue
                                .Second.Value = .Second.InitValue
                            Case "FROMMINUTETOMINUTE"
                                .Second.Value = .Second.InitValue
                        End Select
                    End With
                End If

                ' The controls are rebuilt from the detail modes just updated, so the strip shows
                ' the cut-down values.
                With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
                    tmpQueryDateTimeFromForm.mkToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeFromDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, ToolTipMain, 1, 7)
                    tmpQueryDateTimeToForm.mkToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeToDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, ToolTipMain, 14, 20)
                End With
            End If

            ' Stacked below the previous strip in the same way as the text strip.
            ToolStripQueryDateTimeA.Visible = True
            tmpTP = New Point(0, mLastToolStripPoint.Y + 32)
            ToolStripQueryDateTimeA.Location = tmpTP
            mLastToolStripPoint = tmpTP
        End With

    End Sub

    ''' <summary>
    ''' Fills the single date-time strip B. Tooltips come from QueryDateTimeSelectStyle, which is
    ''' separate from the From/To style. The stored select detail mode is either reset or
    ''' overwritten, then shown in slots 1–7.
    ''' </summary>
    Private Sub mkToolStripQueryDataTimeB(ByVal tmpIsInitialValue As Boolean, Optional ByVal tmpDateTimeSelectValue As clsQueryDateTimeDef = Nothing)
        Dim tmpTP As Point
        Dim tmpQueryDateTimeSelect As QueryDateTimeDefForForm = New QueryDateTimeDefForForm

        With ToolStripQueryDateTimeB
            Select Case UCase(gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeSelectStyle)
                Case "YEAR"
                    .Items.Item("btnQueryDateTimeBFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstYear", False)
                    .Items.Item("btnQueryDateTimeBLast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastYear", False)
                Case "MONTH"
                    .Items.Item("btnQueryDateTimeBFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstMonth", False)
                    .Items.Item("btnQueryDateTimeBLast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastMonth", False)
                Case "DAY"
                    .Items.Item("btnQueryDateTimeBFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstDay", False)
                    .Items.Item("btnQueryDateTimeBLast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastDay", False)
                Case "HOUR"
                    .Items.Item("btnQueryDateTimeBFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstHour", False)
                    .Items.Item("btnQueryDateTimeBLast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastHour", False)
                Case "MINUTE"
                    .Items.Item("btnQueryDateTimeBFirst").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeFirstMinute", False)
                    .Items.Item("btnQueryDateTimeBLast").ToolTipText = MLDNetUtil.MLText("frmRuntimeMain_btnQueryDateTimeLastMinute", False)
            End Select
        End With

        ' The initial path resets all six fields, Year included, to their InitValue. Strip A's
        ' initial path instead shows whatever is stored.
        If tmpIsInitialValue = True Then
            With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeSelectDetailMode
                .Year.Value = .Year.InitValue
                .Month.Value = .Month.InitValue
                .Day.Value = .Day.InitValue
                .Hour.Value = .Hour.InitValue
                .Miniute.Value = .Miniute.InitValue
                .Second.Value = .Second.InitValue
            End With
        Else
            ' A passed value is copied whole, with no cutting by the select style. Nothing leaves
            ' the stored value unchanged.
            If tmpDateTimeSelectValue IsNot Nothing Then
                With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeSelectDetailMode
                    .Year.Value = tmpDateTimeSelectValue.Year.Value
                    .Month.Value = tmpDateTimeSelectValue.Month.Value
                    .Day.Value = tmpDateTimeSelectValue.Day.Value
                    .Hour.Value = tmpDateTimeSelectValue.Hour.Value
                    .Miniute.Value = tmpDateTimeSelectValue.Miniute.Value
                    .Second.Value = tmpDateTimeSelectValue.Second.Value
                End With
            End If
        End If

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            ' Slots 1–7 of strip B, matching what SaveToolStripQueryDateTimeB reads.
            tmpQueryDateTimeSelect.mkToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeSelectDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeB, ToolTipMain, 1, 7)
        End With

        ToolStripQueryDateTimeB.Visible = True
        tmpTP = New Point(0, mLastToolStripPoint.Y + 32)
        ToolStripQueryDateTimeB.Location = tmpTP
        mLastToolStripPoint = tmpTP
    End Sub


    ''' <summary>
    ''' Only resets the QueryDateTimeFromForDetailMode fields to their InitValue when
    ''' tmpIsInitialValue is True. No strip is shown or positioned, so mLastToolStripPoint is
    ''' unchanged.
    ''' </summary>
    Private Sub mkToolStripQueryDataTimeC(ByVal tmpIsInitialValue As Boolean)
        If tmpIsInitialValue = True Then
            With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).DataQuery.QueryDateTimeFromForDetailMode
                .Year.Value = .Year.InitValue
                .Month.Value = .Month.InitValue
                .Day.Value = .Day.InitValue
                .Hour.Value = .Hour.InitValue
                .Miniute.Value = .Miniute.InitValue
                .Second.Value = .Second.InitValue
            End With
        End If

    End Sub
#End Region

#Region "SaveToolStrip SubRouting"
    ''' <summary>
    ''' Reads the From/To controls of strip A back into the report's detail modes and rejects a
    ''' range whose start is later than its end. On success it rebuilds the date-time row filter and
    ''' returns True. On any failure it returns False with the filter untouched.
    ''' </summary>
    Public Function SaveToolStripQueryDateTimeA(Optional ByVal tmpReportStartDate As DateTime = #12:00:00 AM#, Optional ByVal tmpReportEndDate As DateTime = #12:00:00 AM#) As Boolean
        Dim tmpMsgBoxResult As MsgBoxResult
        Dim tmpSaveToolStripQueryDateTimeA As Boolean = False

        'Save Query DateTime From
        Dim tmpQueryDateTimeFromForm As QueryDateTimeDefForForm = New QueryDateTimeDefForForm
        Dim tmpQueryDateTimeToForm As QueryDateTimeDefForForm = New QueryDateTimeDefForForm
        Dim tmpReportStartDateTimeStr As String
        Dim tmpReportEndDateTimeStr As String
        Dim tmpReportStartDateTime As DateTime
        Dim tmpReportEndDateTime As DateTime

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            ' Each Save call writes straight into its detail mode. If either call returns False,
            ' the routine skips the range check and the filter rebuild and returns False.
            If tmpQueryDateTimeFromForm.SaveToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeFromDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, 1, 7) = False Then
                GoTo EndOfRoutine
            End If

            If tmpQueryDateTimeToForm.SaveToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeToDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeA, 14, 20) = False Then
                GoTo EndOfRoutine
            End If

            tmpReportStartDateTimeStr = .DataQuery.QueryDateTimeFromDetailMode.mkDateTimeStr()
            tmpReportEndDateTimeStr = .DataQuery.QueryDateTimeToDetailMode.mkDateTimeStr()

            ' Each date-time string is wrapped in # date-literal delimiters before CDate parses
            ' it.
            tmpReportStartDateTime = CDate("#" & tmpReportStartDateTimeStr & "#")
            tmpReportEndDateTime = CDate("#" & tmpReportEndDateTimeStr & "#")

            ' Equal start and end pass. A start later than the end shows msgQueryDateTimeError
            ' with both strings and returns False. By this point both detail modes already hold
            ' the newly read values.
            If tmpReportStartDateTime > tmpReportEndDateTime Then
                MLDNetUtil.MLMsgBox(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "msgQueryDateTimeError", tmpMsgBoxResult, tmpReportStartDateTimeStr, tmpReportEndDateTimeStr)
                GoTo EndOfRoutine
            End If

            ' The row filter is rebuilt only after both reads and the range check have succeeded,
            ' using the report's configured date-time type.
            .mkQueryDateTimeRowFilterStr(.DataQuery.QueryDateTimeType)
        End With
        tmpSaveToolStripQueryDateTimeA = True
        tmpReportStartDate = tmpReportStartDateTime
        tmpReportEndDate = tmpReportEndDateTime
EndOfRoutine:
        Return tmpSaveToolStripQueryDateTimeA
    End Function


    ''' <summary>
    ''' Reads strip B's slots 1–7 into the select detail mode. No range check applies to a single
    ''' value. The date-time row filter is rebuilt only if the read succeeds, and that success is
    ''' the result.
    ''' </summary>
    Public Function SaveToolStripQueryDateTimeB() As Boolean
        Dim tmpQueryDateTimeSelectForm As QueryDateTimeDefForForm = New QueryDateTimeDefForForm
        Dim tmpSaveToolStripQueryDateTimeB As Boolean = False

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            If tmpQueryDateTimeSelectForm.SaveToolStripQueryDateTimeButtons(.DataQuery.QueryDateTimeSelectDetailMode, .DateTimeDef.DateOrderType, .DateTimeDef.IsTaiwanYear, ToolStripQueryDateTimeB, 1, 7) = False Then
                GoTo EndOfRoutine
            End If

            .mkQueryDateTimeRowFilterStr(.DataQuery.QueryDateTimeType)
        End With
        tmpSaveToolStripQueryDateTimeB = True

EndOfRoutine:
        Return tmpSaveToolStripQueryDateTimeB
    End Function

    Public Sub SaveToolStripQueryDateTimeC()

    End Sub

    ''' <summary>
    ''' Saves up to three field-data strips into the report's field-data definitions, then always
    ''' rebuilds the field-data row filter.
    ''' </summary>
    Public Sub SaveToolStripQueryFieldData()
        Dim tmpCount2 As Integer
        Dim tmpCount1 As Integer
        Dim tmpToolStrip As System.Windows.Forms.ToolStrip = New System.Windows.Forms.ToolStrip

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            If IsNothing(.DataQuery.aQueryFieldDataDef) = False Then
                tmpCount1 = 0

                ' Strip n maps to aQueryFieldDataDef(n − 1), and n itself is passed as the strip
                ' number. The index advances even for hidden strips, so if strip 2 is hidden,
                ' strip 3 still uses entry 2.
                For tmpCount2 = 1 To 3
                    Select Case tmpCount2
                        Case 1
                            tmpToolStrip = ToolStripQueryFieldData1
                        Case 2
                            tmpToolStrip = ToolStripQueryFieldData2
                        Case 3
                            tmpToolStrip = ToolStripQueryFieldData3
                    End Select
                    ' Only visible strips are read. Entries for hidden strips keep their stored
                    ' values.
                    If tmpToolStrip.Visible = True Then
                        .DataQuery.aQueryFieldDataDef(tmpCount1).SaveToolStripFieldDataButtons(tmpToolStrip, tmpCount2)
                    End If
                    tmpCount1 = tmpCount1 + 1
                Next
            End If

            ' Runs even when the definition array is Nothing, so the filter is rebuilt from
            ' whatever values are stored.
            .mkQueryFieldDataRowFilterStr()
        End With
    End Sub

    ''' <summary>
    ''' Reads each query variable's control back into its Content and checks required inputs. It
    ''' then rebuilds the text row filter with the enable state kept on the check button, and
    ''' returns True. It returns False as soon as a required value is empty.
    ''' </summary>
    Public Function SaveToolStripQueryText() As Boolean
        Dim tmpCount2 As Integer
        Dim tmpCount1 As Integer
        Dim tmpMustInput As Boolean
        Dim tmpCtlName As String
        Dim tmpEmptyError As String
        Dim tmpQueryTextEnable As Boolean
        Dim tmpQueryTextEnableStr As String
        Dim tmpSaveToolStripQueryTextSucess As Boolean = False

        tmpCtlName = Space(0)
        ' The Tag is set by mkToolStripQueryText. Any value other than "YES", including an empty
        ' Tag, counts as disabled.
        tmpQueryTextEnableStr = CStr(ToolStripQueryText.Items("chkEnableQueryText").Tag)

        If tmpQueryTextEnableStr = "YES" Then
            tmpQueryTextEnable = True
        Else
            tmpQueryTextEnable = False
        End If

        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            If IsNothing(.DataQuery.aQueryVariable) = False Then
                tmpCount1 = 0
                ' Controls are read only while the strip is visible. Otherwise the stored Content
                ' values are kept and the filter is rebuilt from them.
                If ToolStripQueryText.Visible = True Then
                    ' Every variable is read, including ones whose placeholder is missing from the
                    ' filter string and whose controls mkToolStripQueryText left untouched.
                    For tmpCount2 = 1 To .DataQuery.aQueryVariable.Length
                        tmpMustInput = .DataQuery.aQueryVariable(tmpCount1).bMustInput
                        tmpEmptyError = .DataQuery.aQueryVariable(tmpCount1).EmptyErrorMessage
                        ' Set Default By UIControlType JiraID:CP-5891
                        Select Case UCase(.DataQuery.aQueryVariable(tmpCount1).UIControl)
                            Case "COMBOBOX", "SIMPLECOMBOBOX", "COMBOX"
                                ' Same index-plus-one naming as mkToolStripQueryText, so variable
                                ' k (zero-based) reads the control numbered k + 1.
                                tmpCtlName = "ToolStripcmbQueryText" & tmpCount2
                            Case Else
                                tmpCtlName = "ToolStriptxtQueryText" & tmpCount2
                        End Select

                        .DataQuery.aQueryVariable(tmpCount1).SaveToolStripQueryTextButtons(ToolStripQueryText, tmpCtlName)
                        ' Required input is checked right after each read, whether or not the text
                        ' filter is enabled. The first empty required value shows that variable's
                        ' EmptyErrorMessage and returns False. Variables read before it keep their
                        ' new Content, and the filter is not rebuilt.
                        If tmpMustInput = True Then
                            If Len(.DataQuery.aQueryVariable(tmpCount1).Content) = 0 Then
                                MsgBox(tmpEmptyError, MsgBoxStyle.Critical, Application.ProductName)
                                GoTo EndOfRoutine
                            End If
                        End If

                        tmpCount1 = tmpCount1 + 1
                    Next
                End If
            End If

            ' Rebuilds the text row filter only after every variable has passed the required-input
            ' check.
            .mkQueryTextRowFilterStr(tmpQueryTextEnable)
        End With
        tmpSaveToolStripQueryTextSucess = True

EndOfRoutine:
        Return tmpSaveToolStripQueryTextSucess
    End Function
#End Region
End Class
