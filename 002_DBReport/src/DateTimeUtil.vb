Option Strict Off
Option Explicit On


Public Class DateTimeUtil

    '   Class to manage invariants and common operations over DateTimeInterval
    Public Class DateTimeInterval

        Public Value As Double = 0
        ''' <summary>
        ''' Every method reads Unit through GetUnitID, which takes the constants below, their
        ''' abbreviations and any casing.
        ''' </summary>
        Public Unit As String = ""

        ' unit of time names
        Public Const UnitSecond As String = "Second"
        Public Const UnitMinute As String = "Minute"
        Public Const UnitHour As String = "Hour"
        Public Const UnitDay As String = "Day"
        Public Const UnitMonth As String = "Month"
        Public Const UnitYear As String = "Year"

        Public Sub New()
            '  Builds Null interval
            Value = 0
            Unit = UnitSecond
        End Sub

        Public Sub New(ByVal tmpValue As Double, ByVal tmpUnit As String)
            '  Build with intial values
            Value = tmpValue
            Unit = tmpUnit
        End Sub

        Public Function Copy() As DateTimeInterval
            '   copy current object in a new object
            Dim mNew As DateTimeInterval

            mNew = New DateTimeInterval()

            With mNew
                .Value = Me.Value
                .Unit = Me.Unit
            End With

            Copy = mNew
        End Function

        ''' <summary>
        ''' Matching ignores case and also accepts the short forms YR, MON, HR, MIN and SEC. An
        ''' unrecognized unit yields a zero-length ID, which the date methods below treat as
        ''' invalid.
        ''' </summary>
        Public Function GetUnitID() As String
            '   Translates unit of time names in useful format for DateAdd and DateDiff functions
            Select Case UCase$(Me.Unit)

                Case "YEAR", "YR"
                    GetUnitID = "yyyy"

                Case "MONTH", "MON"
                    GetUnitID = "m"

                Case "DAY"
                    GetUnitID = "d"

                Case "HOUR", "HR"
                    GetUnitID = "h"

                Case "MINUTE", "MIN"
                    ' Minute is "n" because "m" already means month in DateAdd and DateDiff.
                    GetUnitID = "n"

                Case "SECOND", "SEC"
                    GetUnitID = "s"

                Case Else
                    GetUnitID = Space(0)

            End Select


        End Function

        Public Sub CalcDateTimeInterval(ByVal tmpDateTimeStart As Date, ByVal tmpDateTimeEnd As Date)
            '   Calculates interval between dates, using units specified by Me.Unit
            Dim sUnit As String
            Dim dIntervalLen As Double


            sUnit = GetUnitID()

            If Len(sUnit) = 0 Then
                ' invalid DateTimeInterval unit
                MsgBox("Undefined DataTimeInterval unit [" & Me.Unit & "]", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "DateTimeUtil.vb -> GetDiffDateTimeValue()")

                ' With gDebugMode 0 the message is followed by End, which terminates the whole
                ' application; otherwise Stop breaks into the debugger.
                If gDebugMode = 0 Then
                    End
                Else
                    Stop
                End If
            End If


            '  Count the whole units of time between tmpDateTimeStart and tmpDateTimeEnd
            dIntervalLen = DateAndTime.DateDiff( _
                    sUnit, _
                    tmpDateTimeStart, tmpDateTimeEnd, _
                    FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1 _
                )

            ' For years and months DateDiff subtracts calendar fields instead of counting elapsed
            ' units, so the last day of one year to the first day of the next gives 1. The week
            ' arguments affect only week intervals, which GetUnitID never returns.
            Me.Value = dIntervalLen
        End Sub

        ''' <summary>
        ''' Returns a new date and leaves this interval unchanged. Adding months or years clamps to
        ''' the last valid day of the month.
        ''' </summary>
        Public Function AddToDateTime(ByVal tmpDateTime As Date) As Date
            '   Adds this interval to tmpDateTime and returns result
            Dim sUnit As String
            Dim dNewDate As Date

            sUnit = Me.GetUnitID

            If Len(sUnit) = 0 Then
                ' invalid DateTimeInterval unit
                MsgBox("Undefined DataTimeInterval unit [" & Me.Unit & "]", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "DateTimeUtil.vb -> GetDiffDateTimeValue()")

                If gDebugMode = 0 Then
                    End
                Else
                    Stop
                End If
            End If

            dNewDate = DateAndTime.DateAdd( _
                     sUnit, _
                     Me.Value, _
                     tmpDateTime _
                )

            AddToDateTime = dNewDate
        End Function

        ''' <summary>
        ''' Month clamping makes this not always the inverse of AddToDateTime: 31 January plus one
        ''' month gives 28 February in a non-leap year, and subtracting one month from that gives 28
        ''' January.
        ''' </summary>
        Public Function MinusFromDateTime(ByVal tmpDateTime As Date) As Date
            '   Adds -this interval_ to tmpDateTime and returns result
            Dim sUnit As String
            Dim dNewDate As Date
            Dim dValue As Double

            dValue = -Me.Value

            sUnit = Me.GetUnitID

            If Len(sUnit) = 0 Then
                ' invalid DateTimeInterval unit
                MsgBox("Undefined DataTimeInterval unit [" & Me.Unit & "]", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "DateTimeUtil.vb -> GetDiffDateTimeValue()")

                If gDebugMode = 0 Then
                    End
                Else
                    Stop
                End If
            End If

            dNewDate = DateAndTime.DateAdd( _
                     sUnit, _
                     dValue, _
                     tmpDateTime _
                )

            MinusFromDateTime = dNewDate
        End Function

        ''' <summary>
        ''' Compares the translated IDs, so "Year", "YEAR" and "YR" count as the same unit, and two
        ''' unrecognized units also count as common. The current instance itself is not used.
        ''' </summary>
        Public Function CommonUnit( _
                ByRef tmpDateTimeInterval1 As DateTimeInterval, _
                ByRef tmpDateTimeInterval2 As DateTimeInterval _
            ) As Boolean
            '   Compares the unit fields of both intervals and _
            '       returns True if equal. Returns False otherwise

            If tmpDateTimeInterval1.GetUnitID = tmpDateTimeInterval2.GetUnitID Then
                CommonUnit = True
            Else
                CommonUnit = False
            End If

        End Function

        ''' <summary>
        ''' Only Unit is used, not Value, so a 15-minute interval rounds to the whole minute.
        ''' Milliseconds are always dropped. With Unit Month, the 15th at 08:00 truncates to the 1st
        ''' at 00:00, or with tmpbToNext to the 1st of the next month.
        ''' </summary>
        Public Function RoundDateTime( _
                ByVal tmpSourceDateTime As Date, _
                Optional ByVal tmpbToNext As Boolean = False _
            ) As Date
            '   Deletes all fields from smaller unit values from date
            '
            '   If tmpbToNext is set to TRUE, rounds the day value _
            '       to next integer value. Otherwise, truncates.
            '
            '   Rounding to next value is applied only if the original value _
            '       has a fraction over 1 unit of time. Extra smaller whole units _
            '       are not considered due to rounding error and _
            '       digital approximation
            Dim DTIMyNow As New DateTimeInterval
            Dim bApplyRounding As Boolean

            Dim iYear As Integer
            Dim iMonth As Integer
            Dim iDay As Integer
            Dim iHour As Integer
            Dim iMinute As Integer
            Dim iSecond As Integer

            Dim dtResult As Date


            iYear = tmpSourceDateTime.Year
            iMonth = tmpSourceDateTime.Month
            iDay = tmpSourceDateTime.Day
            iHour = tmpSourceDateTime.Hour
            iMinute = tmpSourceDateTime.Minute
            iSecond = tmpSourceDateTime.Second


            ' Build the truncated date, dropping the fields smaller than the unit
            Select Case GetUnitID()

                Case "s"
                    dtResult = New Date( _
                            iYear, iMonth, iDay, iHour, iMinute, iSecond _
                        )

                Case "n"
                    dtResult = New Date( _
                            iYear, iMonth, iDay, iHour, iMinute, 0 _
                        )
                Case "h"
                    dtResult = New Date( _
                            iYear, iMonth, iDay, iHour, 0, 0 _
                        )
                Case "d"
                    dtResult = New Date( _
                            iYear, iMonth, iDay, 0, 0, 0 _
                        )
                Case "m"
                    dtResult = New Date( _
                            iYear, iMonth, 1, 0, 0, 0 _
                        )
                Case "yyyy"
                    dtResult = New Date( _
                            iYear, 1, 1, 0, 0, 0 _
                        )

                ' A Unit that GetUnitID does not know keeps the time to the second and is
                ' never rounded up.
                Case Else
                    dtResult = New Date( _
                            iYear, iMonth, iDay, iHour, iMinute, iSecond _
                        )

            End Select


            '   Analyze if rounding should be performed
            If tmpbToNext Then

                bApplyRounding = False
                ' Second has no case here, so it is only truncated. Rounding up happens when any
                ' field below the unit is nonzero, so Unit Hour at 10:00:30 becomes 11:00.
                Select Case GetUnitID()

                    Case "yyyy"
                        If iMonth > 1 Then bApplyRounding = True
                        If iDay > 1 Then bApplyRounding = True
                        If iHour > 0 Then bApplyRounding = True
                        If iMinute > 0 Then bApplyRounding = True
                        If iSecond > 0 Then bApplyRounding = True

                    Case "m"
                        If iDay > 1 Then bApplyRounding = True
                        If iHour > 0 Then bApplyRounding = True
                        If iMinute > 0 Then bApplyRounding = True
                        If iSecond > 0 Then bApplyRounding = True

                    Case "d"
                        If iHour > 0 Then bApplyRounding = True
                        If iMinute > 0 Then bApplyRounding = True
                        If iSecond > 0 Then bApplyRounding = True

                    Case "h"
                        If iMinute > 0 Then bApplyRounding = True
                        If iSecond > 0 Then bApplyRounding = True

                    Case "n"
                        If iSecond > 0 Then bApplyRounding = True

                End Select

                If bApplyRounding Then

                    DTIMyNow.Value = 1
                    DTIMyNow.Unit = Me.Unit

                    '   Add one unit of time (using this interval)
                    dtResult = DTIMyNow.AddToDateTime(dtResult)

                End If

            End If

            RoundDateTime = dtResult
        End Function


        ''' <summary>
        ''' Tests only the unit's own field against Value, not elapsed time, and every smaller field
        ''' must be at its start. With Unit Month and Value 3, only the 1st at midnight of March,
        ''' June, September and December gives True; hour 0 and minute 0 always pass.
        ''' </summary>
        Public Function IsDateTimeOnInterval(ByVal tmpDateTime As Date) As Boolean
            '   what
            '       Calculates if the stopwatch interval evenly divides the smallest value of tmpDateTime
            '       For instance:
            '               if resolution is 5 seconds and smallest value is of seconds 1 minute 15 seconds
            '               then the result is TRUE, since 15 is evenly divisible by 5
            '
            '   parameters
            '       tmpDateTime.......Date value to analyze
            '
            '   return
            '       TRUE if Date value provided evenly divides in this DateTimeInterval value
            '       FALSE otherwise

            Dim dSmallestValue As Double
            Dim iYear As Double
            Dim iMonth As Double
            Dim iDay As Double
            Dim iHour As Double
            Dim iMinute As Double
            Dim iSecond As Double

            ' Unlike the other methods, this check always ends in Stop, whatever gDebugMode is.
            If Me.Unit.Length = 0 Or Me.Value = 0 Then
                MsgBox("Invalid DateTimeInterval object!" & vbNewLine & _
                         "  Value=" & Me.Value & vbNewLine & _
                         "  Unit=" & Me.Unit & vbNewLine & _
                         "Program stopped!" _
                     , MsgBoxStyle.OkOnly + MsgBoxStyle.Critical _
                     , "DateTimeUtil.vb -- DateTimeInterval.IsDateTimeOnInterval()" _
                )
                Stop

            End If

            iYear = tmpDateTime.Year
            iMonth = tmpDateTime.Month
            iDay = tmpDateTime.Day
            iHour = tmpDateTime.Hour
            iMinute = tmpDateTime.Minute
            ' Milliseconds are not read, so a time such as 10:00:00.7 is treated as second 0.
            iSecond = tmpDateTime.Second

            Select Case Me.GetUnitID

                Case "yyyy"

                    dSmallestValue = iYear
                    If iMonth > 1 Or iDay > 1 Or iHour > 0 Or iMinute > 0 Or iSecond > 0 Then
                        IsDateTimeOnInterval = False
                        Exit Function
                    End If

                Case "m"

                    dSmallestValue = iMonth
                    If iDay > 1 Or iHour > 0 Or iMinute > 0 Or iSecond > 0 Then
                        IsDateTimeOnInterval = False
                        Exit Function
                    End If

                Case "d"

                    dSmallestValue = iDay
                    If iHour > 0 Or iMinute > 0 Or iSecond > 0 Then
                        IsDateTimeOnInterval = False
                        Exit Function
                    End If

                Case "h"

                    dSmallestValue = iHour
                    If iMinute > 0 Or iSecond > 0 Then
                        IsDateTimeOnInterval = False
                        Exit Function
                    End If

                Case "n"

                    dSmallestValue = iMinute
                    If iSecond > 0 Then
                        IsDateTimeOnInterval = False
                        Exit Function
                    End If

                Case "s"

                    dSmallestValue = iSecond
                    If iSecond <> Int(iSecond) Then
                        IsDateTimeOnInterval = False
                    End If

            End Select

            If dSmallestValue Mod Value = 0 Then
                IsDateTimeOnInterval = True
            Else
                IsDateTimeOnInterval = False
            End If

        End Function

    End Class

End Class
