''' <summary>
''' Turns a time-stamped DataTable into report tables through three passes, each working on a fresh
''' table built by DataAggregateUtil.mkTargetDataTable with every column typed Object.
''' DataAggregateUtil.DoAggregate steps through fixed periods from ReportStartDateTime to
''' ReportEndDateTime and condenses each period's source rows into one row. It writes #N.R. when a
''' period has no rows, and #N.D. or #N.A. where a column yields no value that can be combined.
''' RegressUtil.DoRegress replaces permitted marks with values fitted linearly from the nearest
''' numeric rows of the same column. ReplaceBlankUtil.DoReplaceBlank swaps marks for per-column
''' display text and deletes rows left without content. Both of these find gaps only by the mark
''' strings, and every pass reads its settings from a per-column definition array matched to the
''' table's columns by position.
''' </summary>
Public Class AggregateUtil
    ''' <summary>
    ''' Regression settings for one column, read by RegressUtil.DoRegress at the same position as
    ''' that column in the target table; bIsEnabled switches the column on.
    ''' </summary>
    Public Class ColumnRegressionDef
        Public bIsEnabled As Boolean
        ''' <summary>
        ''' Held as text but converted with CInt in DoRegress, so it must parse as a whole number;
        ''' only the value 1 (linear) produces a result, and any other number leaves the column's
        ''' marks in place.
        ''' </summary>
        Public RegressMethod As String

        ''' <summary>
        ''' Each flag lets one mark be replaced: NoRecord matches #N.R., NoData matches #N.D. and
        ''' NotAvailableData matches #N.A.; a mark whose flag is False stays in the cell.
        ''' </summary>
        Public bAutoRegressionForNoRecord As Boolean
        Public bAutoRegressionForNoData As Boolean
        Public bAutoRegressionForNotAvailableData As Boolean

        ''' <summary>
        ''' Builds a new definition and copies each field across; all fields are Booleans or
        ''' Strings, so the copy shares no mutable state with the original.
        ''' </summary>
        Public Function Copy() As ColumnRegressionDef
            Copy = New ColumnRegressionDef
            With Copy
                .bIsEnabled = bIsEnabled
                .RegressMethod = RegressMethod
                .bAutoRegressionForNoRecord = bAutoRegressionForNoRecord
                .bAutoRegressionForNoData = bAutoRegressionForNoData
                .bAutoRegressionForNotAvailableData = bAutoRegressionForNotAvailableData
            End With
        End Function

    End Class

    ''' <summary>
    ''' Fills mark cells of a table with values fitted from neighbouring numeric rows of the same
    ''' column. DoRegress makes the per-row decision, DoLinearRegression picks two anchor rows
    ''' through FindDataRowIndex, and LinearRegressionMethod does the arithmetic.
    ''' </summary>
    Public Class RegressUtil
        ''' <summary>
        ''' Starts False, so DoRegress returns False and touches nothing until a caller turns it on.
        ''' </summary>
        Public bIsEnabled As Boolean = False
        ''' <summary>
        ''' One entry per target column, matched by position with column 0 included; DoRegress reads
        ''' an entry for every column, so the array must be at least as long as the column count and
        ''' hold no Nothing entries.
        ''' </summary>
        Public aColumnRegressDef() As ColumnRegressionDef

        ''' <summary>
        ''' The same texts as the marks in DataAggregateUtil and ReplaceBlankUtil; DoRegress
        ''' recognises gaps only by exact string equality with these.
        ''' </summary>
        Public Const DefaultNoRecordMark As String = "#N.R."
        Public Const DefaultNoDataMark As String = "#N.D."
        Public Const DefaultNotAvailableDataMark As String = "#N.A."

        ''' <summary>
        ''' Makes a deep copy: the flag is copied and each column definition is cloned through
        ''' ColumnRegressionDef.Copy, so later edits to one object's definitions do not show in the
        ''' other.
        ''' </summary>
        Public Function Copy() As RegressUtil
            Copy = New RegressUtil

            Dim tmpColumnRegressDef As New ColumnRegressionDef
            Dim tmpCount As Integer
            With Copy
                .bIsEnabled = bIsEnabled
                tmpCount = 0
                ' A Nothing array stays Nothing in the copy rather than becoming an empty array.
                If IsNothing(aColumnRegressDef) = False Then
                    .aColumnRegressDef = Nothing
                    For Each tmpColumnRegressDef In aColumnRegressDef
                        ' The target array grows by one slot per source element, so it ends with
                        ' the same length and order as the source.
                        ReDim Preserve .aColumnRegressDef(tmpCount)
                        .aColumnRegressDef(tmpCount) = tmpColumnRegressDef.Copy
                        tmpCount += 1
                    Next
                End If
            End With
        End Function

        ''' <summary>
        ''' Builds a fresh copy of the source and replaces permitted mark cells in enabled columns
        ''' with fitted values, leaving the source untouched. Returns True and sets
        ''' tmpTargetDataTable_l only when the whole pass runs; the early exits return False and
        ''' leave both ByRef arguments as they were.
        ''' </summary>
        Public Function DoRegress(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable, ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim iColumn As Integer
            Dim iRow As Integer
            Dim iMethod As Integer
            Dim tmpColumnRegressDef As ColumnRegressionDef
            Dim bIsAutorize As Boolean
            Dim tmpData As Object
            Dim tmpDateTime As DateTime
            Dim bResult, tmpBIsFoundData As Boolean

            Dim RegressionData As Double = 0
            Dim IsAvailableData As Boolean = False

            DoRegress = False

            If bIsEnabled = False Then
                Exit Function
            End If

            If (tmpSourceDataTable Is Nothing) Then
                Exit Function
            End If

            ' With fewer than three rows there is no room for a gap plus two numeric anchor rows,
            ' so such tables are not processed.
            If tmpSourceDataTable.DefaultView.Count <= 2 Then
                Exit Function
            End If

            ' mkTargetDataTable copies every row into a new table whose columns are all typed
            ' Object, which is what lets a Double result be written into a cell that held a mark
            ' string.
            Dim tmpObj1 As New DataAggregateUtil
            'Aggregate DB를 생성할 Tables를 생성한다. 
            tmpObj1.mkTargetDataTable(tmpSourceDataTable, tmpTargetDataTable, True)

            For iColumn = 0 To tmpTargetDataTable.Columns.Count - 1
                ' The definition is chosen by column position in the target, which matches the
                ' source column order because mkTargetDataTable adds columns in that order.
                tmpColumnRegressDef = aColumnRegressDef(iColumn)
                If tmpColumnRegressDef.bIsEnabled Then
                    Dim bOptions As Boolean
                    Dim tmpMethod As Integer
                    Dim tmpAvgTotalCount As Long

                    ' Reset per column; it counts rows visited, so it always equals iRow and
                    ' serves as the row index passed to DoLinearRegression.
                    tmpAvgTotalCount = 0

                    ' CInt runs for every enabled column even when the column holds no marks, so
                    ' RegressMethod must convert for each enabled column.
                    tmpMethod = CInt(tmpColumnRegressDef.RegressMethod)

                    ' Rows are handled top to bottom and each fitted value is written straight
                    ' back, so a filled cell is numeric and can act as an anchor for a later gap
                    ' in the same column. Example: 10, #N.D., #N.D., 40 at equal time steps give
                    ' 20 for the first gap, and the second gap is then fitted from 20 and 40,
                    ' giving 30.
                    For iRow = 0 To tmpTargetDataTable.DefaultView.Count - 1
                        With tmpTargetDataTable.DefaultView(iRow)
                            tmpData = .Item(iColumn)
                            ' Column 0 is converted to DateTime for every visited row, so it must
                            ' hold values that convert to a date.
                            tmpDateTime = .Item(0) '0번째 Column은 항상 Date이다.

                            ' Cleared per row so a decision never carries over; numeric cells keep
                            ' it False and are never rewritten.
                            bIsAutorize = False

                            '지정된 Option 중 Autorization Option(Date만 Output한다는 조건을 만족 시키는 경우  )
                            If IsNumeric(tmpData) = False Then
                                '결과값이 숫자가 아니어서 Aggregation Periodic Value가 없는 경우
                                Select Case tmpData.ToString
                                    Case DefaultNoDataMark
                                        If tmpColumnRegressDef.bAutoRegressionForNoData Then
                                            'NoData대한 Regression을 하는 경우
                                            bIsAutorize = True
                                        End If
                                    Case DefaultNoRecordMark
                                        If tmpColumnRegressDef.bAutoRegressionForNoRecord Then
                                            'NoRecord 대한 Regression을 하는 경우
                                            bIsAutorize = True
                                        End If
                                    Case DefaultNotAvailableDataMark
                                        If tmpColumnRegressDef.bAutoRegressionForNotAvailableData Then
                                            '#N.A. 대한 Regression을 하는 경우
                                            bIsAutorize = True
                                        End If
                                    ' A DBNull cell or any text other than the three marks matches
                                    ' no mark case and is never regressed.
                                    Case Else
                                        '"BDB", "INV", "OVF", "UDF", "NPF"
                                        bIsAutorize = False
                                End Select
                            End If

                            If bIsAutorize Then
                                'Data에 대한 RegressMethod를 수행
                                Select Case tmpMethod
                                    ' Only method 1 is implemented; for any other number the
                                    ' Select finds no case and the cell keeps its mark.
                                    Case 1
                                        'Linear Regression
                                        bResult = DoLinearRegression(tmpTargetDataTable, iColumn, tmpAvgTotalCount, RegressionData)
                                        ' When no usable pair of anchors exists the call returns
                                        ' False and the mark stays in the cell.
                                        If bResult = True Then
                                            .Item(iColumn) = RegressionData
                                        End If
                                End Select

                            End If

                            ' Incremented for every row, filled or not, so it stays aligned with
                            ' iRow.
                            tmpAvgTotalCount += 1
                        End With
                    Next 'iRow
                End If
            Next 'iColumn

            DoRegress = True
            ' Reached only after every enabled column has been processed; the count equals the
            ' copied row count, since this pass neither adds nor deletes rows.
            tmpTargetDataTable_l = tmpTargetDataTable.Rows.Count

        End Function

        ''' <summary>
        ''' Fits a value for view row tmpRowIndex of column tmpColumnIndex from two numeric anchor
        ''' rows of that column. In the middle of the table it prefers one anchor on each side
        ''' (interpolation); at the edges, or when one side has no numeric value, it takes two
        ''' anchors on the same side and extrapolates. FindDataRowIndex indexes Rows while this
        ''' method reads DefaultView, so both must list rows in the same order, as they do on a
        ''' table built by mkTargetDataTable with no sort or filter set.
        ''' </summary>
        Public Function DoLinearRegression(tmpTargetDataTable As DataTable, tmpColumnIndex As Integer, tmpRowIndex As Long, ByRef tmpRegressionData As Double) As Boolean

            DoLinearRegression = False

            Dim bIsFound As Boolean
            Dim bIsAvailable As Boolean = False


            '   regression 방법찾기
            '  찾고자하는 대상값을 d(t)  , 
            '   
            '   d(t)를 찾으려면
            '   우선 전후 수치 데이터 W(t-1), W(t+1)을 찾아야한다.
            '   이때 전후로 데이터를 찾아야하는 것이다.(전후 1개씩찾아야하는 것 아닌 것으로 수정)
            '   
            '   "전 "   C(t)=(t-t(1))/(t2-t1), D(t)=D(t1)+C(t)(D(t2)-D(t1))  D(t-1)=d(t1), D(t+1)=d(t2)
            '   "후후"  C(t)=(t-t(3))/(t4-t3), d(t)=d(t3)+C(t)D(t4)-d(t3)  d(t-1)≠=d(t3), d(t+1)=d(t4)
            '
            '   어떤 경우에는 ...,t(1),[t1,t2],[t3,t4],[t5,t6],t7,... 1개로 지정된 경우에는 모두 동일하게 되나
            '   여러개의 row에 걸쳐서 data가 존재할 수 있으므로, 이때는 각각에 걸리는 Data를 찾아야 한다.
            '   예를 들어 [t1,t2] => t1..t2 사이에 한개의 Data만 있는 경우도 있겠지만, 여러개의 Data가 존
            '   재할 수 있다.

            Dim tmpPreviousRowTime As DateTime
            Dim tmpPreviousRowTmpData As Double
            Dim tmpPreviousRowColumnIndex As Long

            Dim tmpNextRowTime As DateTime
            Dim tmpNextRowTmpData As Double
            Dim tmpNextRowColumnIndex As Long

            Dim tmpRegressDataTime As DateTime

            With tmpTargetDataTable.DefaultView
                '  [ C(t)=(t-t(1))/(t2-t1), D(t)=D(t1)+C(t)(D(t2)-D(t1))  D(t-1)=d(t1), D(t+1)=d(t2) ]  
                ' 혹은 [ C(t)=(t-t(3))/(t4-t3), d(t)=d(t3)+C(t)D(t4)-d(t3)  d(t-1)≠=d(t3), d(t+1)=d(t4)  ]  Regressmethod를 찾는다.

                Dim tmpRowIndex2 As Long
                ' Column 0 of the target row supplies the time t at which the value is fitted.
                tmpRegressDataTime = .Item(tmpRowIndex)(0)

                tmpRowIndex2 = tmpRowIndex
                ' First row: no earlier data can exist, so both anchors are searched forward; the
                ' nearer one goes into the Previous variables and the one after it into the Next
                ' variables.
                If tmpRowIndex = 0 Then
                    'Regression을 하고자하는 Row가 첫번째 Row이면
                    '이 경우 이전시간 데이터 t1은 존재하지않는 경우이다.
                    'd(t1) 찾는다. -> t1, d(t1)
                    bIsFound = FindDataRowIndex(tmpTargetDataTable, "NEXT", tmpColumnIndex, tmpRowIndex2, tmpPreviousRowColumnIndex)

                    ' Example: target at 10:00 with anchors 10 at 10:10 and 20 at 10:20 gives a
                    ' factor of 600 / -600 = -1 and a result of 0, a straight-line extrapolation
                    ' backward.
                    If bIsFound Then
                        tmpPreviousRowTime = .Item(tmpPreviousRowColumnIndex)(0)
                        tmpPreviousRowTmpData = .Item(tmpPreviousRowColumnIndex)(tmpColumnIndex)
                        ' Searching again from the first anchor skips rows sharing its time, so
                        ' the two anchors never have equal times, which LinearRegressionMethod
                        ' would refuse.
                        tmpRowIndex2 = tmpPreviousRowColumnIndex
                        ' d(t2) 찾는다.  -> t2, d(t2)
                        bIsFound = FindDataRowIndex(tmpTargetDataTable, "NEXT", tmpColumnIndex, tmpRowIndex2, tmpNextRowColumnIndex, tmpRegressDataTime)

                        If bIsFound Then
                            tmpNextRowTime = .Item(tmpNextRowColumnIndex)(0)
                            tmpNextRowTmpData = .Item(tmpNextRowColumnIndex)(tmpColumnIndex)
                            tmpRowIndex2 = tmpNextRowColumnIndex
                            bIsAvailable = True
                        End If

                    End If

                ElseIf tmpRowIndex = tmpTargetDataTable.Rows.Count - 1 Then
                    'Regression을 하고자하는 Row가 마지막 Row이면
                    '이 경우 이후시간 데이터 t2은 존재하지않는 경우이다.
                    bIsFound = FindDataRowIndex(tmpTargetDataTable, "PREVIOUS", tmpColumnIndex, tmpRowIndex2, tmpPreviousRowColumnIndex)
                    ' Last row: both anchors are searched backward, the nearer one into the
                    ' Previous variables and the one before it into the Next variables, and the
                    ' value is extrapolated forward.
                    If bIsFound Then
                        tmpPreviousRowTime = .Item(tmpPreviousRowColumnIndex)(0)
                        tmpPreviousRowTmpData = .Item(tmpPreviousRowColumnIndex)(tmpColumnIndex)
                        tmpRowIndex2 = tmpPreviousRowColumnIndex

                        ' Passing the target time makes this backward search also skip rows that
                        ' share the target's timestamp, besides rows sharing the first anchor's
                        ' time.
                        bIsFound = FindDataRowIndex(tmpTargetDataTable, "PREVIOUS", tmpColumnIndex, tmpRowIndex2, tmpNextRowColumnIndex, tmpRegressDataTime)
                        If bIsFound Then
                            tmpNextRowTime = .Item(tmpNextRowColumnIndex)(0)
                            tmpNextRowTmpData = .Item(tmpNextRowColumnIndex)(tmpColumnIndex)
                            tmpRowIndex2 = tmpNextRowColumnIndex
                            bIsAvailable = True
                        Else
                            Exit Function
                        End If
                        '현재는 이전행이 있고, 이전이전 행이 없으면 regression하지않음.
                    End If

                Else

                    ' Middle row: one search each way from the target row itself; the flags record
                    ' which sides produced an anchor.
                    Dim bIsPreviousFound, bIsNextFound As Boolean
                    bIsPreviousFound = False : bIsNextFound = False

                    bIsFound = FindDataRowIndex(tmpTargetDataTable, "PREVIOUS", tmpColumnIndex, tmpRowIndex2, tmpPreviousRowColumnIndex)
                    If bIsFound Then
                        tmpPreviousRowTime = .Item(tmpPreviousRowColumnIndex)(0)
                        tmpPreviousRowTmpData = .Item(tmpPreviousRowColumnIndex)(tmpColumnIndex)
                        tmpRowIndex2 = tmpPreviousRowColumnIndex
                        bIsPreviousFound = True
                    End If

                    ' This search starts from tmpRowIndex, the target row, not from the previous
                    ' anchor that tmpRowIndex2 now holds.
                    bIsFound = FindDataRowIndex(tmpTargetDataTable, "NEXT", tmpColumnIndex, tmpRowIndex, tmpNextRowColumnIndex)
                    If bIsFound Then
                        tmpNextRowTime = .Item(tmpNextRowColumnIndex)(0)
                        tmpNextRowTmpData = .Item(tmpNextRowColumnIndex)(tmpColumnIndex)
                        tmpRowIndex2 = tmpNextRowColumnIndex
                        bIsNextFound = True
                    End If

                    ' Anchors on both sides give ordinary interpolation. Example: 10 at 10:00 and
                    ' 20 at 10:10 give 15 at 10:05.
                    If (bIsNextFound And bIsPreviousFound) Then
                        bIsAvailable = True
                    ElseIf (Not bIsPreviousFound) Then
                        ' No numeric value before the target: a second forward search from the
                        ' first later anchor supplies the other point, stored in the Previous
                        ' variables, so the value is extrapolated backward. The same variable is
                        ' start and result; the start is passed by value, so it is read before the
                        ' search overwrites it.
                        bIsFound = FindDataRowIndex(tmpTargetDataTable, "NEXT", tmpColumnIndex, tmpNextRowColumnIndex, tmpNextRowColumnIndex)
                        If bIsFound Then
                            tmpPreviousRowTime = .Item(tmpNextRowColumnIndex)(0)
                            tmpPreviousRowTmpData = .Item(tmpNextRowColumnIndex)(tmpColumnIndex)
                            tmpRowIndex2 = tmpNextRowColumnIndex
                            bIsAvailable = True
                        Else
                            'Regression 할 수 없다.
                            Exit Function
                        End If
                    Else
                        ' No numeric value after the target: a second backward search from the
                        ' earlier anchor supplies the other point, stored in the Next variables,
                        ' so the value is extrapolated forward.
                        bIsFound = FindDataRowIndex(tmpTargetDataTable, "PREVIOUS", tmpColumnIndex, tmpPreviousRowColumnIndex, tmpNextRowColumnIndex)
                        If bIsFound Then
                            tmpNextRowTime = .Item(tmpNextRowColumnIndex)(0)
                            tmpNextRowTmpData = .Item(tmpNextRowColumnIndex)(tmpColumnIndex)
                            tmpRowIndex2 = tmpNextRowColumnIndex
                            bIsAvailable = True
                        Else
                            'Regression 할 수 없다.
                            Exit Function
                        End If
                    End If

                End If
            End With

            ' If no anchor pair was set up, the method returns False and the ByRef result is left
            ' unchanged.
            If bIsAvailable Then
                DoLinearRegression = LinearRegressionMethod(tmpPreviousRowTime, tmpPreviousRowTmpData, tmpNextRowTime, tmpNextRowTmpData, tmpRegressDataTime, tmpRegressionData)
            End If

        End Function

        ''' <summary>
        ''' 2개의 Datatime과 Datetime 사이에 존재하는 tmpData1과tmpData2의 값
        ''' tmpTime에 해당하는 Linear Regression값을 tmpData out argument에 구한다. 
        ''' 단 tmpTime1과tmpTime2가 같으면 구할 수 없다. 
        ''' </summary>
        Public Function LinearRegressionMethod(tmpTime1 As DateTime, tmpData1 As Double, tmpTime2 As DateTime, tmpData2 As Double, tmpTime As DateTime, ByRef tmpData As Double) As Boolean
            ' Returns False and leaves tmpData unchanged when both anchor times are equal, which
            ' would make the divisor zero.
            LinearRegressionMethod = False
            '  D(t)=D(t1)+C(t)(D(t2)-D(t1))
            '  D(t-1)=d(t1), D(t+1)=d(t2)
            If DateTime.Compare(tmpTime1, tmpTime2) = 0 Then
                'tmpTime1과 tmpTime2가 같으면Calculation을 하지 않는다.
                Exit Function
            End If

            ' DateDiff(Second, a, b) counts from a to b, so the factor is (t1 - t) / (t1 - t2),
            ' the same as (t - t1) / (t2 - t1). Example: 10 at 10:00 and 20 at 10:10 with t at
            ' 10:05 give -300 / -600 = 0.5 and a result of 15; a t outside the two times gives a
            ' factor outside 0 to 1, which extrapolates.
            tmpData = tmpData1 + (tmpData2 - tmpData1) * DateDiff(DateInterval.Second, tmpTime, tmpTime1) / DateDiff(DateInterval.Second, tmpTime2, tmpTime1)

            LinearRegressionMethod = True
        End Function

        ''' <summary>
        ''' Returns a full copy of the source through DataTable.Copy, which keeps the source's
        ''' schema and column types, unlike mkTargetDataTable, and reports its row count.
        ''' </summary>
        Function CopySourceDataTable2TargetDataTable(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable) As Integer
            CopySourceDataTable2TargetDataTable = 0
            tmpTargetDataTable = tmpSourceDataTable.Copy
            CopySourceDataTable2TargetDataTable = tmpTargetDataTable.Rows.Count
        End Function

        ''' <summary>
        ''' Scans Rows from the row after or before tmpRowIndex for the nearest row whose cell in
        ''' tmpColumnIndex is numeric, skipping rows whose column-0 time equals the start row's. On
        ''' success returns True and writes the index to tmpFoundRowIndex; otherwise returns False
        ''' and leaves tmpFoundRowIndex as it was. Any direction other than PREVIOUS or NEXT finds
        ''' nothing.
        ''' </summary>
        Function FindDataRowIndex(tmpTargetDataTable As DataTable, tmpDirection As String, tmpColumnIndex As Integer, tmpRowIndex As Long, ByRef tmpFoundRowIndex As Long, Optional tmpDateTime As DateTime = Nothing) As Boolean
            Dim iRow As Long
            Dim bResult, bIsFound As Boolean
            Dim tmpDateTime2 As DateTime

            With tmpTargetDataTable
                ' The start row's time is read from Rows, and column 0 of every scanned row goes
                ' through CDate, so column 0 must hold dates.
                tmpDateTime2 = .Rows(tmpRowIndex)(0)

                bIsFound = False
                Select Case tmpDirection
                    Case "PREVIOUS"
                        iRow = tmpRowIndex - 1
                        Do While iRow >= 0
                            ' Going backward, a row is skipped if its time equals the start row's
                            ' time or the optional tmpDateTime; when that argument is omitted it
                            ' holds DateTime's default value.
                            If Not (CDate(.Rows(iRow)(0)) = tmpDateTime Or CDate(.Rows(iRow)(0)) = tmpDateTime2) Then
                                If IsNumeric(.Rows(iRow)(tmpColumnIndex)) Then
                                    bIsFound = True
                                    Exit Do
                                End If
                            End If
                            iRow = iRow - 1
                        Loop
                    Case "NEXT"
                        iRow = tmpRowIndex + 1
                        Do While iRow <= .Rows.Count - 1
                            ' Going forward, only the start row's time is excluded; tmpDateTime
                            ' plays no part in this direction.
                            If Not CDate(.Rows(iRow)(0)) = tmpDateTime2 Then
                                If IsNumeric(.Rows(iRow)(tmpColumnIndex)) Then
                                    bIsFound = True
                                    Exit Do
                                End If
                            End If
                            iRow = iRow + 1
                        Loop
                End Select
            End With
            FindDataRowIndex = bIsFound
            If bIsFound Then
                ' iRow points at the match only because the loop exits there; after a failed scan
                ' it is past the table's range.
                tmpFoundRowIndex = iRow
            End If
        End Function

    End Class

    ''' <summary>
    ''' Replacement texts for one column, read by ReplaceBlankUtil.DoReplaceBlank at the column's
    ''' position; each field is the text shown in place of the matching mark.
    ''' </summary>
    Public Class ColumnReplaceBlankDef
        Public NoRecordMark As String
        Public NoDataMark As String
        Public NotAvailableDataMark As String

        ''' <summary>
        ''' Copies the three strings into a new definition; strings cannot be changed in place, so
        ''' the copy stays independent.
        ''' </summary>
        Public Function Copy() As ColumnReplaceBlankDef
            Copy = New ColumnReplaceBlankDef
            With Copy
                .NoDataMark = NoDataMark
                .NoRecordMark = NoRecordMark
                .NotAvailableDataMark = NotAvailableDataMark
            End With
        End Function
    End Class

    ''' <summary>
    ''' Turns mark cells into per-column display text and drops rows that carry no content, working
    ''' on a fresh copy made by mkTargetDataTable.
    ''' </summary>
    Public Class ReplaceBlankUtil
        ''' <summary>
        ''' Starts True, unlike the other two utilities, so DoReplaceBlank runs unless a caller
        ''' turns it off.
        ''' </summary>
        Public bIsEnabled As Boolean = True

        ''' <summary>
        ''' Column별 정보 정의
        ''' </summary>
        Public aColumnReplaceBlankDef() As ColumnReplaceBlankDef

        ''' <summary>
        ''' True keeps rows holding #N.R. and shows the column's NoRecordMark text; False deletes
        ''' any row with a #N.R. cell.
        ''' </summary>
        Public bDisplayNoRecordDataRow As Boolean
        ''' <summary>
        ''' True keeps rows whose only content is #N.A. cells; False lets such rows be deleted.
        ''' </summary>
        Public bDisplayNotAvailableDataRow As Boolean

        Public Const DefaultNoRecordMark As String = "#N.R."
        Public Const DefaultNoDataMark As String = "#N.D."
        Public Const DefaultNotAvailableDataMark As String = "#N.A."

        ''' <summary>
        ''' Deep copy like RegressUtil.Copy, also carrying the two display flags; a Nothing
        ''' definition array stays Nothing.
        ''' </summary>
        Public Function Copy() As ReplaceBlankUtil
            Copy = New ReplaceBlankUtil

            Dim tmpColumnReplaceBlankDef As New ColumnReplaceBlankDef
            Dim tmpCount As Integer
            With Copy
                .bIsEnabled = bIsEnabled
                tmpCount = 0
                If IsNothing(aColumnReplaceBlankDef) = False Then
                    .aColumnReplaceBlankDef = Nothing
                    For Each tmpColumnReplaceBlankDef In aColumnReplaceBlankDef
                        ReDim Preserve .aColumnReplaceBlankDef(tmpCount)
                        .aColumnReplaceBlankDef(tmpCount) = tmpColumnReplaceBlankDef.Copy
                        tmpCount += 1
                    Next
                End If
                .bDisplayNoRecordDataRow = bDisplayNoRecordDataRow
                .bDisplayNotAvailableDataRow = bDisplayNotAvailableDataRow
            End With
        End Function

        ''' <summary>
        ''' Copies the source, then rewrites each row's mark cells through the column definitions
        ''' and deletes rows according to the display flags. Returns True with the remaining row
        ''' count only when the pass completes; on any early exit it returns False with
        ''' tmpTargetDataTable_l set to 0 and the target left as passed in.
        ''' </summary>
        Public Function DoReplaceBlank(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable, ByRef tmpTargetDataTable_l As Long) As Boolean
            Dim iColumn As Integer
            Dim iRow As Long
            Dim NoRecordDataRowAvailability, NotAvailableDataAvailability As Boolean
            Dim tmpResult As Boolean = False

            tmpTargetDataTable_l = 0

            If bIsEnabled = False Then
                Exit Function
            End If

            If (tmpSourceDataTable Is Nothing) Then
                Exit Function
            End If

            ' An empty source counts as nothing to do and returns False rather than an empty
            ' table.
            If tmpSourceDataTable.Rows.Count = 0 Then
                Exit Function
            End If

            Dim tmpDtaRow As DataRow
            ' The copy keeps the source rows but types every column as Object, so mark cells can
            ' be replaced by any display text.
            Dim tmpObj1 As New DataAggregateUtil
            'Aggregate DB를 생성할 Tables를 생성한다. 
            tmpObj1.mkTargetDataTable(tmpSourceDataTable, tmpTargetDataTable, True)

            'tmpTargetDataTable(Bottom Up 방식)에서 빈행을 delete한다.
            For iRow = tmpTargetDataTable.Rows.Count - 1 To 0 Step -1
                ' Rows are visited from the last index down because Delete on a row still in the
                ' Added state, as every copied row is, removes it from Rows at once; going
                ' downward keeps the indexes of unvisited rows valid.
                tmpDtaRow = tmpTargetDataTable.Rows(iRow)

                ' Both flags are reset per row: NoRecordDataRowAvailability means the row was
                ' already deleted, NotAvailableDataAvailability means the row holds something
                ' worth keeping.
                NotAvailableDataAvailability = False
                NoRecordDataRowAvailability = False

                For iColumn = 0 To tmpTargetDataTable.Columns.Count - 1
                    ' Numeric cells skip every replacement and count as content;
                    ' aColumnReplaceBlankDef is indexed only for cells that are DBNull or one of
                    ' the marks.
                    If IsNumeric(tmpDtaRow(iColumn)) = False Then
                        'Value가 숫자가 아니면,
                        '즉 DBNull, 숫자뿐만 아니라 한글 등 문자이지만 모두 검사대상임.
                        If IsDBNull(tmpDtaRow(iColumn)) Then
                            '첫번째로 Null 의 경우
                            ' (첫번째 검색사항; 중요)
                            tmpDtaRow(iColumn) = aColumnReplaceBlankDef(iColumn).NoDataMark
                            NotAvailableDataAvailability = True '중요사항 : 숫자가아니면 빈행이 아니다. (통신 관데이타의 경우 NoData처리)
                        Else
                            '두번째로 Null이 아닌 경우 문자로서 check
                            ' (두번째 검색사항; 문자로 처리하는 영역)
                            Select Case tmpDtaRow(iColumn).ToString
                                Case DefaultNoRecordMark
                                    '세번째로  "#N.R."의 경우 bDisplayNoRecordDataRow 
                                    '설정시 #N.R. 출력, 미설정시 전행 Delete
                                    If bDisplayNoRecordDataRow Then
                                        tmpDtaRow(iColumn) = aColumnReplaceBlankDef(iColumn).NoRecordMark
                                    Else
                                        ' Deleting ends the column scan for this row; the flag set
                                        ' next stops the row from being deleted a second time
                                        ' after the loop.
                                        tmpDtaRow.Delete()
                                        NoRecordDataRowAvailability = True
                                        Exit For
                                    End If
                                Case DefaultNoDataMark
                                    tmpDtaRow(iColumn) = aColumnReplaceBlankDef(iColumn).NoDataMark
                                    NotAvailableDataAvailability = True  '중요사항 : 숫자가아니면 빈행이 아니다.
                                ' #N.A. is replaced but does not count as content, so a row
                                ' holding only #N.A. cells can still be dropped below.
                                Case DefaultNotAvailableDataMark
                                    tmpDtaRow(iColumn) = aColumnReplaceBlankDef(iColumn).NotAvailableDataMark
                                Case Else
                                    ' Other non-numeric text counts as content except in column 0,
                                    ' the time column, so a date alone never keeps a row.
                                    If iColumn > 0 Then NotAvailableDataAvailability = True  '중요사항 : 숫자가아니면 빈행이 아니다.
                            End Select
                        End If
                    Else
                        NotAvailableDataAvailability = True  '중요사항 : 숫자값이 있으면 빈행이 아니다.
                    End If
                Next
                ' Example: a row of date, #N.A., #N.A. is deleted unless
                ' bDisplayNotAvailableDataRow is True, while date, #N.A., 5 is kept because 5 is
                ' numeric.
                If (Not NoRecordDataRowAvailability) And (Not NotAvailableDataAvailability) And (Not bDisplayNotAvailableDataRow) Then
                    tmpDtaRow.Delete()
                End If
            Next

            tmpResult = True
            ' Deleted rows are already gone from Rows, so the count is of rows left.
            tmpTargetDataTable_l = tmpTargetDataTable.Rows.Count

            Return tmpResult
        End Function

        ''' <summary>
        ''' Aggregate된 결과를 출력하기 위한 output DataTable을 생성한다. 
        ''' </summary>
        Public Function CopySourceDataTable2TargetDataTable(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable) As Integer
            ' Same as the RegressUtil method of this name: a full DataTable.Copy with the source's
            ' column types, returning its row count.
            CopySourceDataTable2TargetDataTable = 0
            tmpTargetDataTable = tmpSourceDataTable.Copy
            CopySourceDataTable2TargetDataTable = tmpTargetDataTable.Rows.Count
        End Function

    End Class

    ''' <summary>
    ''' Column별 정보 정의
    '''   AggregateMethod는 데이터 Aggregation방법, (AVG, SUM, MIN, MAX, NEW, OLD)
    '''   aNotAvailableString은 Aggregate 데이터로 사용하지 않는 값 정의 (BDB, INV, OVF, UDF, NPF) 
    ''' </summary>
    Public Class ColumnAggregationDef
        ''' <summary>
        ''' Method name, compared in upper case: NEW, OLD, AVG, SUM, MIN, MAX or INT for value
        ''' columns; for the time column only NEW matters, choosing the period end over its start.
        ''' </summary>
        Public AggregateMethod As String
        ''' <summary>
        ''' Cell values that CheckData classes as not available; Nothing or an empty array means
        ''' none are.
        ''' </summary>
        Public aNotAvailableString() As Object
        ''' <summary>
        ''' For NEW and OLD, True drops DBNull cells instead of recording #N.D.; the other methods
        ''' skip DBNull regardless.
        ''' </summary>
        Public bIgnoreNoData As Boolean
        ''' <summary>
        ''' True leaves not-available values out of every method; False lets them be recorded or
        ''' combined like ordinary values.
        ''' </summary>
        Public bIgnoreNotAvailableData As Boolean
    End Class

    ''' <summary>
    ''' AggegationData 생성시 필요한 Column별 데이터 정보
    ''' </summary>
    Public Class ColumnDataInfo
        ''' <summary>
        ''' 계산 (+,-,*,/) 사용하지 않을 때 계산값이 있는 경우에는 tmpData 배열 사용
        ''' </summary>
        Public tmpData() As Object
        ''' <summary>
        ''' Running result for AVG, SUM, MAX and MIN, and the final cell value for every column once
        ''' GenAggregateDataRow finishes the period.
        ''' </summary>
        Public Data As Object

        ''' <summary>
        ''' Number of values collected or combined in the period; AVG divides by it.
        ''' </summary>
        Public DataCount As Long

        ''' <summary>
        ''' Aggregate 시간대에서 Data or CalcData를 찾았는지를 나타낸다. 
        ''' 즉 Source Table의 해당 Column의 해당기간 동안에 행사 데이터가 전혀 없을 때 False상태이다.
        ''' 즉 Table에 해당 시간대의 데이터가 아예 존재하지 않는 경우이다. 
        ''' </summary>
        Public IsFoundData As Boolean
        ''' <summary>
        ''' True once a value that was combined into Data has been seen; decides between the
        ''' accumulated result and a mark for AVG, SUM, MAX and MIN.
        ''' </summary>
        Public IsFoundAvailableData As Boolean
    End Class

    ''' <summary>
    ''' Condenses time-stamped source rows into one row per report period. DoAggregate steps through
    ''' the periods with GenNextReportStartDateTime and hands each to GenAggregateDataRow, which
    ''' consumes the matching source rows and returns the index where the next period starts, so
    ''' each source row is read once across the pass.
    ''' </summary>
    Public Class DataAggregateUtil
        ''' <summary>
        ''' Starts False, so DoAggregate returns False with a count of 0 until enabled.
        ''' </summary>
        Public bIsEnabled As Boolean = False

        ''' <summary>
        ''' 리포트 날짜타입 정의
        ''' </summary>
        Public ReportDateTimeInterval As New DateTimeUtil.DateTimeInterval

        ''' <summary>
        ''' One entry per source column by position, the time column included, since
        ''' GenAggregateDataRow reads its AggregateMethod to label the period.
        ''' </summary>
        Public aColumnAggregationDef() As ColumnAggregationDef

        ''' <summary>
        ''' Periods run from ReportStartDateTime up to ReportEndDateTime; a last period that would
        ''' pass the end is dropped.
        ''' </summary>
        Public ReportStartDateTime As DateTime
        Public ReportEndDateTime As DateTime
        ''' <summary>
        ''' Name of the source column holding each row's time; rows are read and the time column is
        ''' recognised by this name.
        ''' </summary>
        Public DateTimeFieldName As String

        Public Const DefaultNoRecordMark As String = "#N.R."
        Public Const DefaultNoDataMark As String = "#N.D."
        Public Const DefaultNotAvailableDataMark As String = "#N.A."


        ''' <summary>
        ''' Creates an empty Object-typed copy of the source columns and adds one row per whole
        ''' period. Example: 00:00 to 01:00 in steps of 20 minutes gives rows for 00:00, 00:20 and
        ''' 00:40; with 25 minutes the step to 01:15 passes the end, so only 00:00 and 00:25 are
        ''' produced.
        ''' </summary>
        Public Function DoAggregate(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable, ByRef tmpTargetDataTable_l As Long) As Boolean
            DoAggregate = False
            tmpTargetDataTable_l = 0

            If Not bIsEnabled Then Exit Function

            'Aggregate DB를 생성할 Tables를 생성한다.  
            mkTargetDataTable(tmpSourceDataTable, tmpTargetDataTable, False)

            Dim tmpDataRowTime As DateTime
            Dim tmpPrevReportStartDateTime As DateTime
            Dim tmpNextReportEndDateTime As DateTime
            Dim tmpDataRow As DataRow
            Dim i As Long

            tmpPrevReportStartDateTime = ReportStartDateTime
            tmpDataRowTime = ReportStartDateTime

            ' i is the view index of the first source row not yet consumed; GenAggregateDataRow
            ' advances it, so source rows must be sorted by time and none may lie before
            ' ReportStartDateTime, since an earlier row stops every scan at once and leaves each
            ' period without records.
            i = 0
            Do While DateTime.Compare(tmpDataRowTime, ReportEndDateTime) < 0
                tmpPrevReportStartDateTime = tmpDataRowTime
                tmpNextReportEndDateTime = GenNextReportStartDateTime(tmpDataRowTime)
                tmpDataRowTime = tmpNextReportEndDateTime

                ' A period whose end would pass ReportEndDateTime is not emitted; an end equal to
                ' it is.
                If DateTime.Compare(tmpDataRowTime, ReportEndDateTime) > 0 Then
                    Exit Do
                End If


                With tmpTargetDataTable
                    tmpDataRow = .NewRow

                    ' GenAggregateDataRow writes every column of the row afterwards, column 0
                    ' included.
                    tmpDataRow(0) = tmpPrevReportStartDateTime

                    GenAggregateDataRow(tmpSourceDataTable, tmpPrevReportStartDateTime, tmpNextReportEndDateTime, i, tmpDataRow)

                    .Rows.Add(tmpDataRow)
                End With

            Loop

            DoAggregate = True
            tmpTargetDataTable_l = tmpTargetDataTable.Rows.Count

        End Function

        ''' <summary>
        ''' Adds ReportDateTimeInterval.Value units of the named unit, compared in upper case; any
        ''' other unit returns the input unchanged. Month and year steps follow DateAdd's calendar
        ''' rules, so 31 January plus one month gives the last day of February.
        ''' </summary>
        Public Function GenNextReportStartDateTime(tmpStartDateTime As DateTime) As DateTime
            Dim tmpIntervalUnit As String = UCase(ReportDateTimeInterval.Unit)
            Dim tmpIntervalValue As Integer = CInt(ReportDateTimeInterval.Value)

            GenNextReportStartDateTime = tmpStartDateTime

            Select Case tmpIntervalUnit
                Case "SECOND"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Second, tmpIntervalValue, GenNextReportStartDateTime)
                Case "MINUTE"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Minute, tmpIntervalValue, GenNextReportStartDateTime)
                Case "HOUR"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Hour, tmpIntervalValue, GenNextReportStartDateTime)
                Case "DAY"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Day, tmpIntervalValue, GenNextReportStartDateTime)
                Case "MONTH"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Month, tmpIntervalValue, GenNextReportStartDateTime)
                Case "YEAR"
                    GenNextReportStartDateTime = DateAdd(DateInterval.Year, tmpIntervalValue, GenNextReportStartDateTime)
            End Select
        End Function

        ''' <summary>
        ''' Aggregate 데이터 생성에 필요한 DataRow를 생성한다. (Multiple Row)
        '''   이 Class에서도 빈행에 대한 처리를 해야하며, 추가로 ReplaceBlankUtil Class에서도 
        '''   빈행에 대한 처리를 해야한다. 두 기능이 같이 사용되는 경우도 있으며, 한가지만 사용되는 경우도 
        '''   있기 때문이다. 
        ''' </summary>
        Public Function GenAggregateDataRow(tmpSourceDataTable As DataTable, tmpStartDateTime As DateTime, tmpEndDateTime As DateTime, ByRef tmpStartDataRowIndex As Long, ByRef tmpDataRow As DataRow) As Boolean
            ' Consumes the source view rows from tmpStartDataRowIndex whose time lies in
            ' [tmpStartDateTime, tmpEndDateTime), filling one ColumnDataInfo per column, then
            ' turns each into a value or a mark and writes it into tmpDataRow. On return
            ' tmpStartDataRowIndex points at the first row not consumed.
            GenAggregateDataRow = False
            Dim tmpRowIndex As Long = tmpStartDataRowIndex
            Dim tmpColumnIndex As Integer
            Dim tmpTotalColumnCount As Integer

            Dim tmpColumnDataInfoArray() As ColumnDataInfo = Nothing

            Dim tmpLastRowDataTime As DateTime

            Dim tmpAggregateMethod As String
            Dim tmpCheckData As Integer
            Dim tmpDataCount As Long

            tmpTotalColumnCount = tmpSourceDataTable.Columns.Count
            ' One accumulator per source column, the time column included, created fresh for each
            ' period.
            ReDim tmpColumnDataInfoArray(tmpTotalColumnCount - 1)

            For tmpColumnIndex = 0 To tmpTotalColumnCount - 1
                tmpColumnDataInfoArray(tmpColumnIndex) = New ColumnDataInfo
                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = 0
                tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData = False
                tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData = False
            Next

            ' Used only by INT; declared once for all columns, and each INT result uses them only
            ' when both lookups for that column have just succeeded.
            Dim bIsFound As Boolean = False
            Dim dIntData As Double = 0
            Dim bIsFoundNextIntData As Boolean = False
            Dim dNextIntData As Double = 0

            'Aggregate 계산은 Start~End 범위 안에 들어 있는 DataRow에만 적용한다. 
            tmpDataCount = 0
            With tmpSourceDataTable
                Dim tmpDataRowView As DataRowView
                ' Stops at the first row outside the period, so the view must be in ascending time
                ' order.
                Do While tmpRowIndex <= .DefaultView.Count - 1
                    tmpDataRowView = .DefaultView(tmpRowIndex)
                    tmpLastRowDataTime = CType(tmpDataRowView(DateTimeFieldName), DateTime)
                    ' Half-open period: a row at exactly the end time belongs to the next period.
                    If DateTime.Compare(tmpLastRowDataTime, tmpStartDateTime) >= 0 And DateTime.Compare(tmpLastRowDataTime, tmpEndDateTime) < 0 Then
                        'Datatable에 기록된 현재 DataRow의 Datetime이 Column정보용 DataRow인  
                        'StartDatetime 보다 크거나 같고, EndDateTime보다 작은 경우 계산에 포함한다. 
                        '즉 500~1000의 시간대에 대한 계산시 500~999.9999..까지의 DataRow를 계산대상에 포함한다. 
                        tmpDataCount = tmpDataCount + 1

                        For tmpColumnIndex = 0 To tmpTotalColumnCount - 1
                            ' The time column skips CheckData and the methods; its times are only
                            ' collected in tmpData.
                            If tmpSourceDataTable.Columns(tmpColumnIndex).ColumnName <> DateTimeFieldName Then
                                'ReportDateFieldName이 아닌 경우에는 해당Column의 Data를 DataTable에서 read하여 계산한다.
                                tmpAggregateMethod = UCase(aColumnAggregationDef(tmpColumnIndex).AggregateMethod)

                                tmpCheckData = CheckData(tmpDataRowView(tmpColumnIndex), aColumnAggregationDef(tmpColumnIndex).aNotAvailableString)

                                ' IsFoundData stays False for DBNull, so a column holding only
                                ' DBNull in the period ends as #N.D. rather than #N.A.
                                Select Case tmpCheckData
                                    Case 0  'Checkdata Available일 때
                                        tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData = True
                                        tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData = True
                                    Case 1  'Checkdata No Data일 때
                                    Case 2  'Checkdata Not Available일 때
                                        tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData = True
                                End Select


                                Select Case tmpAggregateMethod
                                    ' NEW and OLD keep every accepted value in order in tmpData so
                                    ' the first or last can be picked at the end. Example: 5 then
                                    ' DBNull gives NEW #N.D. when bIgnoreNoData is False and 5
                                    ' when it is True.
                                    Case "NEW", "OLD"

                                        Select Case tmpCheckData
                                            Case 0
                                                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                ReDim Preserve tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1)
                                                tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1) = tmpDataRowView(tmpColumnIndex)
                                            Case 1
                                                If Not aColumnAggregationDef(tmpColumnIndex).bIgnoreNoData Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                    tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                    ReDim Preserve tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1)
                                                    ' DBNull is stored as the #N.D. mark, not as DBNull.
                                                    tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1) = DefaultNoDataMark
                                                End If

                                            Case 2
                                                If Not aColumnAggregationDef(tmpColumnIndex).bIgnoreNotAvailableData Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                    tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                    ReDim Preserve tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1)
                                                    ' A not-available value is stored as it is, so NEW
                                                    ' or OLD can return it as the period's result.
                                                    tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1) = tmpDataRowView(tmpColumnIndex)
                                                End If
                                        End Select

                                    ' AVG and SUM share accumulation: the first accepted value
                                    ' seeds Data and later ones are added; AVG divides only at the
                                    ' end.
                                    Case "AVG", "SUM"
                                        Select Case tmpCheckData
                                            Case 0
                                                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                If tmpDataCount = 1 Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                Else
                                                    ' Data and the cell are both Object, so the addition
                                                    ' is resolved at run time from the actual cell
                                                    ' types.
                                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpColumnDataInfoArray(tmpColumnIndex).Data + tmpDataRowView(tmpColumnIndex)
                                                End If
                                            ' DBNull is skipped by AVG and SUM whatever
                                            ' bIgnoreNoData says.
                                            Case 1
                                            Case 2
                                                If Not aColumnAggregationDef(tmpColumnIndex).bIgnoreNotAvailableData Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                    tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                    If tmpDataCount = 1 Then
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                    Else
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpColumnDataInfoArray(tmpColumnIndex).Data + tmpDataRowView(tmpColumnIndex)
                                                    End If
                                                    ' A not-available value that was added counts as
                                                    ' available, so the period gets the combined Data
                                                    ' instead of #N.A.
                                                    tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData = True
                                                End If
                                        End Select

                                    Case "MAX"
                                        Select Case tmpCheckData
                                            Case 0

                                                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                If tmpDataCount = 1 Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                Else
                                                    ' The first accepted value seeds Data; later ones
                                                    ' replace it only when larger, compared at run time
                                                    ' on the Object values.
                                                    If tmpDataRowView(tmpColumnIndex) > tmpColumnDataInfoArray(tmpColumnIndex).Data Then
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                    End If
                                                End If
                                            ' MAX and MIN also skip DBNull whatever bIgnoreNoData
                                            ' says.
                                            Case 1
                                            Case 2
                                                If Not aColumnAggregationDef(tmpColumnIndex).bIgnoreNotAvailableData Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                    tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                    If tmpDataCount = 1 Then
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                    Else
                                                        If tmpDataRowView(tmpColumnIndex) > tmpColumnDataInfoArray(tmpColumnIndex).Data Then
                                                            tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                        End If
                                                    End If
                                                    tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData = True
                                                End If
                                        End Select

                                    Case "MIN"
                                        Select Case tmpCheckData
                                            Case 0

                                                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                If tmpDataCount = 1 Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                Else
                                                    ' Same as MAX with the comparison reversed.
                                                    If tmpDataRowView(tmpColumnIndex) < tmpColumnDataInfoArray(tmpColumnIndex).Data Then
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                    End If
                                                End If
                                            Case 1
                                            Case 2
                                                If Not aColumnAggregationDef(tmpColumnIndex).bIgnoreNotAvailableData Then
                                                    tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                                    tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                                    If tmpDataCount = 1 Then
                                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                    Else
                                                        If tmpDataRowView(tmpColumnIndex) < tmpColumnDataInfoArray(tmpColumnIndex).Data Then
                                                            tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpDataRowView(tmpColumnIndex)
                                                        End If
                                                    End If
                                                    tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData = True
                                                End If
                                        End Select

                                End Select

                            Else
                                ' Time-column values are collected like NEW or OLD data; the
                                ' collected times are later replaced by the period start or end.
                                tmpColumnDataInfoArray(tmpColumnIndex).DataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount + 1
                                tmpDataCount = tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                ReDim Preserve tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1)
                                tmpColumnDataInfoArray(tmpColumnIndex).tmpData(tmpDataCount - 1) = tmpDataRowView(tmpColumnIndex)
                            End If

                        Next

                    Else
                        'StartDateTime 보다 작거나, tmpEndDateTime보다 크거나 같아져서  
                        '계산대상의 DataRow가 더 이상나타나지 않는 경우임. Loop를 빠져나가야한다. 
                        Exit Do
                    End If

                    tmpDataRowView = Nothing
                    ' The index moves only past rows inside the period; the row that ended the
                    ' loop is left for the next period.
                    tmpRowIndex = tmpRowIndex + 1

                Loop

                'Data가 하나도 없을 때 New, Old, 다른 Column의 Data입력
                '빈행이나 NoRecord처리를 여기에서 한다.
                If tmpDataCount = 0 Then

                    ' No source row in the period: value columns get #N.R. and the time column
                    ' gets the period end for NEW or its start otherwise.
                    For tmpColumnIndex = 0 To tmpTotalColumnCount - 1
                        If tmpSourceDataTable.Columns(tmpColumnIndex).ColumnName = DateTimeFieldName Then
                            ' aColumnAggregationDef must have an entry at the time column's
                            ' position even in this case.
                            tmpColumnDataInfoArray(tmpColumnIndex).Data = IIf(UCase(aColumnAggregationDef(tmpColumnIndex).AggregateMethod) = "NEW", tmpEndDateTime, tmpStartDateTime)
                        Else
                            tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoRecordMark
                        End If

                    Next

                Else

                    ' At least one row was found; each column turns its ColumnDataInfo into the
                    ' final cell value.
                    For tmpColumnIndex = 0 To tmpTotalColumnCount - 1
                        If tmpSourceDataTable.Columns(tmpColumnIndex).ColumnName = DateTimeFieldName Then
                            'Time Column인 경우
                            tmpAggregateMethod = UCase(aColumnAggregationDef(tmpColumnIndex).AggregateMethod)

                            Select Case tmpAggregateMethod
                                Case "NEW"  'NEW 속성의 경우 해당기간의 끝시간을 time column에 할당한다.
                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpEndDateTime
                                Case Else '"OLD" 속성의 경우 해당기간의 시작시간을 time column에 할당한다.
                                    tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpStartDateTime
                            End Select

                        Else
                            'Time Column이 아닌 경우

                            tmpAggregateMethod = UCase(aColumnAggregationDef(tmpColumnIndex).AggregateMethod)

                            Select Case tmpAggregateMethod
                                Case "NEW"
                                    ' DataCount above zero means tmpData holds the accepted values
                                    ' in time order, and the last one, which may be #N.D. or a
                                    ' not-available value, becomes the result.
                                    If tmpColumnDataInfoArray(tmpColumnIndex).DataCount > 0 Then
                                        'Data를 찾았다는 것은 "New Data"를 찾았다는 것이다.
                                        '즉 계산기간의 마지막 Value를 찾았다는 것임 따라서 이 값을 New Data로서 DataRow에 할당한다.
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpColumnDataInfoArray(tmpColumnIndex).tmpData(UBound(tmpColumnDataInfoArray(tmpColumnIndex).tmpData))
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'aNotAvailableString에 해당하는 data만 있는 경우에 해당한다.
                                        '예를 들어 New NAV 속성으로 Aggregate하는 경우 해당기간에 NAV 데이터가 없고, OFF, DOFF 인경우 
                                        '이 경우 ##이 Aggregate Value로 나오겠지만, 이경우도 , BDB, INV, OVF, UDF, NPF가 나왔으니 사용하기에 
                                        '잘못된 것이라 표시하기 위해서는 BDB, INV, OVF, UDF, NPF를 출력할 수도 있다. 
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'NoData일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If
                                Case "OLD"
                                    ' Same three-way choice as NEW, taking the first collected
                                    ' value instead of the last.
                                    If tmpColumnDataInfoArray(tmpColumnIndex).DataCount > 0 Then
                                        'Data를 찾았다는 것은 "Old Data"를 찾았다는 것이다.
                                        '즉 계산기간의 처음 Value를 찾았다는 것임 따라서 이 값을 Old Data로서 DataRow에 할당한다.
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpColumnDataInfoArray(tmpColumnIndex).tmpData(0)
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'aNotAvailableString에 해당하는 data만 있는 경우에 해당한다.
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'NoData일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If
                                ' Example: 10, 20, DBNull and 30 leave Data 60 and DataCount 3,
                                ' since DBNull is never counted, giving 20.
                                Case "AVG"
                                    If tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData Then
                                        'IsFoundAvailableData는 데이터를 찾았으며, 찾은 Data중에 NA Data가 있으면, NVData를 찾은 경우이다.
                                        'tmpColumnDataInfoArray의 Data에는(Column Avg Data + Nv Data)가 입력된 상태이며 이를 DataCount로
                                        'Avg계산하여 입력한다.

                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = tmpColumnDataInfoArray(tmpColumnIndex).Data / tmpColumnDataInfoArray(tmpColumnIndex).DataCount
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'IsFoundData는 데이터를 찾았으며, 찾은 Data중에 NA Data만 있는 경우이다. 
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'No Data일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If
                                ' SUM keeps the accumulated Data; only the mark cases rewrite it.
                                Case "SUM"
                                    If tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData Then
                                        'IsFoundAvailableData는 데이터를 찾았으며, 찾은 Data중에 NA Data가 있으면, NVData를 찾은 경우이다.
                                        'tmpColumnDataInfoArray의 Data에는(Column Sum Data + Nv Data)가 입력된 상태이며 
                                        'Sum계산된 데이터를 그대로 사용한다.
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'IsFoundData는 데이터를 찾았으며, 찾은 Data중에 NA Data만 있는 경우이다. 
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'No Data일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If
                                ' MAX keeps the largest value found during the scan; only the mark
                                ' cases rewrite Data.
                                Case "MAX"
                                    If tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData Then
                                        'IsFoundAvailableData는 데이터를 찾았으며, 찾은 Data중에 NA Data가 있으면, NVData를 찾은 경우이다.
                                        'tmpColumnDataInfoArray의 Data에는 Max 데이터가 입력된 상태이다.
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'IsFoundData는 데이터를 찾았으며, 찾은 Data중에 NA Data만 있는 경우이다. 
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'No Data일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If
                                ' Same rule as MAX for the smallest value.
                                Case "MIN"
                                    If tmpColumnDataInfoArray(tmpColumnIndex).IsFoundAvailableData Then
                                        'IsFoundAvailableData는 데이터를 찾았으며, 찾은 Data중에 NA Data가 있으면, NVData를 찾은 경우이다.
                                        'tmpColumnDataInfoArray의 Data에는 Min 데이터가 입력된 상태이다.
                                    ElseIf tmpColumnDataInfoArray(tmpColumnIndex).IsFoundData Then
                                        'IsFoundData는 데이터를 찾았으며, 찾은 Data중에 NA Data만 있는 경우이다. 
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNotAvailableDataMark
                                    Else
                                        'No Data일 경우
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If

                                ' INT is not accumulated in the scan; it takes the difference
                                ' between the exact-time values at the period start and one
                                ' interval later. Example: a counter of 1200 at 10:00 and 1500 at
                                ' 11:00 with a one-hour interval gives 300; if either time has no
                                ' row or a DBNull value, the result is #N.D.
                                Case "INT"              'Integration

                                    Dim bIsStartDateFound As Boolean = False
                                    Dim bIsEndDateFound As Boolean = False
                                    bIsStartDateFound = FindSpecificDateData(tmpSourceDataTable, tmpStartDateTime, tmpSourceDataTable.Columns(tmpColumnIndex).ColumnName, dIntData)
                                    ' GenIntNextDateTime steps by the same interval as
                                    ' GenNextReportStartDateTime, so this is the period end; the
                                    ' row there belongs to the next period and is found by
                                    ' searching the whole view.
                                    Dim tmpNextDateTime As DateTime = GenIntNextDateTime(tmpStartDateTime)
                                    bIsEndDateFound = FindSpecificDateData(tmpSourceDataTable, tmpNextDateTime, tmpSourceDataTable.Columns(tmpColumnIndex).ColumnName, dNextIntData)
                                    If bIsStartDateFound And bIsEndDateFound Then
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = dNextIntData - dIntData
                                    Else
                                        tmpColumnDataInfoArray(tmpColumnIndex).Data = DefaultNoDataMark
                                    End If

                            End Select

                        End If
                    Next
                End If
            End With

            ' Every column, the time column included, takes its Data here, replacing anything set
            ' earlier in the row.
            For tmpColumnIndex = 0 To tmpTotalColumnCount - 1
                tmpDataRow(tmpColumnIndex) = tmpColumnDataInfoArray(tmpColumnIndex).Data
            Next

            ' Hands the first unconsumed row index back to DoAggregate for the next period.
            tmpStartDataRowIndex = tmpRowIndex
            GenAggregateDataRow = True

        End Function

        ''' <summary>
        ''' Aggregate된 결과를 출력하기 위한 output DataTable을 생성한다. 
        ''' </summary>
        Public Function mkTargetDataTable(tmpSourceDataTable As DataTable, ByRef tmpTargetDataTable As DataTable, Optional tmpIsFillData2TargetDataTable As Boolean = False) As Integer
            ' Builds a new table with the source's column names in the same order, all typed
            ' Object, optionally filled with the values of every source row, assigns it to
            ' tmpTargetDataTable and returns its row count. With a Nothing source it returns 0 and
            ' leaves tmpTargetDataTable as passed in.
            mkTargetDataTable = 0
            Dim iRow, iColumn As Integer
            Dim tmpColumnName As String
            Dim tmpTargetDataRow, tmpSourceDataRow As DataRow
            Dim tmpTargetDataTable_NoData As New DataTable

            '가져온 데이타 정보로 반환 DataTable NoData 생성
            iRow = 0

            If Not (tmpSourceDataTable Is Nothing) Then
                For iColumn = 0 To tmpSourceDataTable.Columns.Count - 1
                    tmpColumnName = tmpSourceDataTable.Columns(iColumn).ColumnName

                    With tmpTargetDataTable_NoData.Columns
                        ' Object columns let later passes write numbers, dates and mark strings
                        ' into any cell.
                        .Add(tmpColumnName, System.Type.GetType("System.Object"))
                    End With
                Next

                iRow = 0

                ' Values are copied one by one by column position into rows created by the new
                ' table; without the flag the table has columns only.
                If tmpIsFillData2TargetDataTable Then
                    For Each tmpSourceDataRow In tmpSourceDataTable.Rows
                        tmpTargetDataRow = tmpTargetDataTable_NoData.NewRow()
                        For iColumn = 0 To tmpTargetDataTable_NoData.Columns.Count - 1
                            tmpTargetDataRow(iColumn) = tmpSourceDataRow(iColumn)
                        Next
                        iRow = iRow + 1
                        tmpTargetDataTable_NoData.Rows.Add(tmpTargetDataRow)
                    Next
                End If

                'Db Data Table 반환
                tmpTargetDataTable = tmpTargetDataTable_NoData

                mkTargetDataTable = tmpTargetDataTable.Rows.Count
            End If

            Return mkTargetDataTable
        End Function

        ''' <summary>
        ''' 해당 데이터가 Data인지 No Data인지 No Available Data인지를 파악한다. 
        ''' </summary>
        Public Function CheckData(tmpData As Object, tmpaNotAvailableDataString() As Object) As Integer
            ' Classifies a cell: 1 for DBNull, 2 when it equals an entry of
            ' tmpaNotAvailableDataString, otherwise 0. DBNull is tested first, so it is never
            ' reported as not available.
            CheckData = 0

            If IsDBNull(tmpData) Then
                CheckData = 1  'No Data
            Else
                ' A Nothing or empty list means every non-DBNull value is usable.
                If Not tmpaNotAvailableDataString Is Nothing AndAlso tmpaNotAvailableDataString.Length > 0 Then
                    Dim tmpData2 As Object
                    For Each tmpData2 In tmpaNotAvailableDataString
                        ' The = operator on two Object values is resolved at run time; the first
                        ' equal entry decides.
                        If tmpData = tmpData2 Then
                            CheckData = 2 ' Not Available Data
                            Exit For
                        End If
                    Next
                End If
            End If
        End Function

        ''' <summary>
        ''' tmpSpecificDate의 데이터가 존재하는지 확인한다. 
        ''' 존재하고해당 Column의 값에 DBNull 값이 아니면 True 리턴한다. 
        ''' </summary>
        ''' <param name="tmpSourceDataTable"></param>
        ''' <param name="tmpSpecificDate"></param>
        ''' <param name="tmpColumnName"></param>
        ''' <param name="tmpData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FindSpecificDateData(tmpSourceDataTable As DataTable, tmpSpecificDate As Date, tmpColumnName As String, ByRef tmpData As Double) As Boolean
            ' Searches the whole view, not only the current period, for the first row whose time
            ' equals tmpSpecificDate exactly. Returns True with tmpData set only when that row's
            ' cell is not DBNull; when the first match is DBNull or no row matches it returns
            ' False and tmpData is untouched.
            Dim iRow As Long
            Dim tmpIntDataTable As New DataTable

            FindSpecificDateData = False
            With tmpSourceDataTable
                For iRow = 0 To .DefaultView.Count - 1
                    If .DefaultView(iRow)(DateTimeFieldName) = tmpSpecificDate Then
                        If IsDBNull(.DefaultView(iRow)(tmpColumnName)) Then
                            FindSpecificDateData = False
                        Else
                            tmpData = .DefaultView(iRow)(tmpColumnName)
                            FindSpecificDateData = True
                        End If
                        ' Only the first row with the matching time is considered, even if a later
                        ' row with the same time has a value.
                        Exit For
                    End If
                Next
            End With
        End Function

        ''' <summary>
        ''' Same stepping as GenNextReportStartDateTime, including returning the input unchanged for
        ''' an unknown unit; INT uses it to find the end point of its difference.
        ''' </summary>
        Public Function GenIntNextDateTime(tmpDateTime As DateTime) As DateTime
            Dim tmpIntervalUnit As String = UCase(ReportDateTimeInterval.Unit)
            Dim tmpIntervalValue As Integer = CInt(ReportDateTimeInterval.Value)

            GenIntNextDateTime = tmpDateTime

            Select Case tmpIntervalUnit
                Case "SECOND"
                    GenIntNextDateTime = DateAdd(DateInterval.Second, tmpIntervalValue, GenIntNextDateTime)
                Case "MINUTE"
                    GenIntNextDateTime = DateAdd(DateInterval.Minute, tmpIntervalValue, GenIntNextDateTime)
                Case "HOUR"
                    GenIntNextDateTime = DateAdd(DateInterval.Hour, tmpIntervalValue, GenIntNextDateTime)
                Case "DAY"
                    GenIntNextDateTime = DateAdd(DateInterval.Day, tmpIntervalValue, GenIntNextDateTime)
                Case "MONTH"
                    GenIntNextDateTime = DateAdd(DateInterval.Month, tmpIntervalValue, GenIntNextDateTime)
                Case "YEAR"
                    GenIntNextDateTime = DateAdd(DateInterval.Year, tmpIntervalValue, GenIntNextDateTime)
            End Select
        End Function

    End Class

End Class
