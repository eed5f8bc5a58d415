' Holds the layout definitions for a paged text report and draws each page onto a Graphics
' surface. ReportColumnDef describes one column's captions, fonts, format and measured width, and
' TextReportDef groups the titles, page settings, columns and data table for a whole report.
' DrawPage paints the optional evaluation mark, then the top, body and bottom areas in that order.
' The body methods read the current report from DBReportRuntimeGlobal.gDBReportInfo rather than
' from Me. They pass a running vertical offset by reference, so each call starts where the
' previous one stopped. CurRowIndexInReportDataTable carries the last drawn row from one page to
' the next.
Imports System.Drawing
Public Class TextReportUtil
    ''' <summary>
    ''' Flags choosing which statistics (sum, average, maximum, minimum) a column asks for; every
    ''' flag starts False, so a new column requests none.
    ''' </summary>
    Public Class StaticsDef
        Public bSum As Boolean = False
        Public bAverage As Boolean = False
        Public bMax As Boolean = False
        Public bMin As Boolean = False
    End Class
    ''' <summary>
    ''' Describes one report column: the data field it shows, two stacked caption labels, the font
    ''' and brush for its values, and how values are typed and formatted. Width and rectColumn are
    ''' filled in at run time and tell the drawing methods where the column sits on the page.
    ''' </summary>
    Public Class ReportColumnDef
        Public FieldName As String
        Public Caption1 As New DrawUtil.Label
        Public Caption2 As New DrawUtil.Label
        Public Font As Drawing.Font
        Public Brush As Drawing.Brush
        Public CalMethod As String ' last or new
        ''' <summary>
        ''' Requested column width as a count of characters; mkWidth turns it into a drawing width,
        ''' and 0 means no fixed width.
        ''' </summary>
        Public WidthByNumChar As Integer
        Public FormatStyle As String
        Public TextType As String
        Public Alignment As Integer
        Public StaticsDef As New TextReportUtil.StaticsDef
        ''' <summary>
        ''' Values that the column treats as "not available"; bIgnoreNotAvailableData and
        ''' bIgnoreNoData say whether such rows or empty rows are skipped.
        ''' </summary>
        Public aNotAvailableString() As Object
        Public bIgnoreNoData As Boolean
        Public bIgnoreNotAvailableData As Boolean

        ' Runtime data
        Public Width As Double
        ''' <summary>
        ''' Column rectangle on the page; its Left, Right, Top and Width place the captions, the
        ''' values and the underline.
        ''' </summary>
        Public rectColumn As Drawing.Rectangle


        ''' <summary>
        ''' Sets defaults: empty field name and caption text, bold Arial 10 captions, regular Arial
        ''' 10 values, black brushes, "New" calculation method, no fixed width and no statistics.
        ''' </summary>
        Sub New()
            FieldName = Space(0)
            With Caption1
                .Text = Space(0)
                .Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                .Brush = New SolidBrush(Drawing.Color.Black)
            End With
            With Caption2
                .Text = Space(0)
                .Font = New Drawing.Font("Arial", 10, FontStyle.Bold)
                .Brush = New SolidBrush(Drawing.Color.Black)
            End With
            Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
            Brush = New SolidBrush(Drawing.Color.Black)
            CalMethod = "New"
            WidthByNumChar = 0

            With Me.StaticsDef
                .bAverage = False
                .bMax = False
                .bMin = False
                .bSum = False
            End With
        End Sub
        ''' <summary>
        ''' Converts WidthByNumChar into a drawing width by measuring one "W" in the column font and
        ''' multiplying. For example, if "W" measures 12 units and WidthByNumChar is 8, Width
        ''' becomes 96. A zero or negative character count sets Width to 0.
        ''' </summary>
        Public Sub mkWidth(ByVal tmpGraphics As System.Drawing.Graphics)
            Dim tmpSizeF As SizeF
            If WidthByNumChar > 0 Then
                tmpSizeF = tmpGraphics.MeasureString("W", Font)
                Me.Width = tmpSizeF.Width * WidthByNumChar
            Else
                Me.Width = 0
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Report-wide definition: titles, page settings, record time interval, column list,
    ''' aggregation, regression and blank-replacement settings, spacing gaps and the data table to
    ''' print. It also holds the page rectangles and paging state that the Draw methods use.
    ''' </summary>
    Public Class TextReportDef
        Public Title1 As New DrawUtil.Label
        Public Title2 As New DrawUtil.Label
        Public PageSettings As New Printing.PageSettings
        Public FixReportRecordTimeInterval As Long
        Public FixReportRecordTimeIntervalUnit As String
        Public aColumnDef() As TextReportUtil.ReportColumnDef
        Public AggregationDef As New DBReportInfoUtil.DBReportInfoReportAggregationDef
        Public RegressDef As New AggregateUtil.RegressUtil
        Public ReplaceBlankDef As New AggregateUtil.ReplaceBlankUtil
        Public GapX As Double
        Public GapY As Double
        Public TextReportDataTable As New DataTable

        ''' <summary>
        ''' Page rectangles for the whole printable area and its top, body and bottom bands; the
        ''' evaluation mark centres on rectPagePrinting and each Draw* method works inside its own
        ''' band.
        ''' </summary>
        Public rectPagePrinting As Rectangle
        Public rectPageTop As Rectangle
        Public rectPageBody As Rectangle
        Public rectPageBottom As Rectangle

        ' Runtime Variables
        Public CurRowIndexInReportDataTable As Long
        Public CurPageNo As Integer

        ''' <summary>
        ''' Defaults: empty bold Arial 12 titles, portrait page with margins of 80, 80, 80 and 40
        ''' (PageSettings margins are in hundredths of an inch), aggregation disabled, and a zero
        ''' record interval measured in seconds.
        ''' </summary>
        Sub New()
            With Me.Title1
                .Text = Space(0)
                .Font = New Font("Arial", 12, FontStyle.Bold)
                .Brush = New SolidBrush(Drawing.Color.Black)
            End With

            With Me.Title2
                .Text = Space(0)
                .Font = New Font("Arial", 12, FontStyle.Bold)
                .Brush = New SolidBrush(Drawing.Color.Black)
            End With

            With Me.PageSettings
                .Landscape = False
                .Margins.Left = 80
                .Margins.Right = 80
                .Margins.Top = 80
                .Margins.Bottom = 40
            End With
            Me.AggregationDef.bIsEnabled = False
            Me.FixReportRecordTimeInterval = 0
            Me.FixReportRecordTimeIntervalUnit = "Sec"

        End Sub
        ''' <summary>
        ''' Builds a new definition from the argument, not from Me, and copies only the titles, page
        ''' settings, interval, columns and the three helper definitions. PageSettings and the
        ''' column array are reference types, so the copy shares them with the source. GapX, GapY,
        ''' the data table and the rectangles keep the new instance's defaults.
        ''' </summary>
        Public Function CopyTo(ByVal tmpTextReportDef As TextReportUtil.TextReportDef) As TextReportUtil.TextReportDef
            Dim rstTextReportDef As New TextReportUtil.TextReportDef

            With rstTextReportDef
                .Title1 = tmpTextReportDef.Title1
                .Title2 = tmpTextReportDef.Title2
                .PageSettings = tmpTextReportDef.PageSettings
                .FixReportRecordTimeInterval = tmpTextReportDef.FixReportRecordTimeInterval
                .FixReportRecordTimeIntervalUnit = tmpTextReportDef.FixReportRecordTimeIntervalUnit
                .aColumnDef = tmpTextReportDef.aColumnDef
                .AggregationDef = tmpTextReportDef.AggregationDef
                .RegressDef = tmpTextReportDef.RegressDef
                .ReplaceBlankDef = tmpTextReportDef.ReplaceBlankDef
            End With

            CopyTo = rstTextReportDef
        End Function
        ''' <summary>
        ''' Replaces each title's Text with its MacroText expanded against the given report, but
        ''' only when MacroText is not empty; a title with no macro keeps its current text. The
        ''' result is always True.
        ''' </summary>
        Public Function ExpandMacro(ByRef tmpDBReportInfoReport As DBReportInfoUtil.DBReportInfoReport) As Boolean
            Dim tmpMacroUtil As New MacroUtil

            With Me.Title1
                If .MacroText.Length > 0 Then
                    .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
                End If
            End With

            With Me.Title2
                If .MacroText.Length > 0 Then
                    .Text = tmpMacroUtil.SubstituteMacro(tmpDBReportInfoReport, .MacroText)
                End If
            End With

            ExpandMacro = True
        End Function
        ''' <summary>
        ''' Draws one full page. The evaluation mark is drawn first, so the top, body and bottom
        ''' content is painted over it. DrawPageBody advances CurRowIndexInReportDataTable, so each
        ''' call prints the next page of rows.
        ''' </summary>
        Public Sub DrawPage(ByVal tmpDrawTarget As Object, ByVal tmpGraphics As System.Drawing.Graphics,
                            ByVal tmpVersionMode As Integer, tmpLanguage As Integer)


            ' Version mode 0 gets the evaluation watermark; DrawEvaluationMark also returns at
            ' once for any mode above 0.
            If tmpVersionMode = 0 Then
                DrawEvaluationMark(tmpGraphics, tmpVersionMode, tmpLanguage)
            End If

            Call DrawPageTop(tmpGraphics)
            Call DrawPageBody(tmpGraphics)
            Call DrawPageBottom(tmpGraphics)

        End Sub
        ''' <summary>
        ''' Stacks the two titles down the top rectangle. The offset grows by GapY only after a
        ''' title that was actually drawn, so when Title1 is empty Title2 is drawn at offset 0.
        ''' </summary>
        Public Sub DrawPageTop(ByVal tmpGraphics As System.Drawing.Graphics)
            ' 在page top 處畫 title1, title2
            Dim tmpOffsetY As Double = 0

            If IsNothing(Me.rectPageTop) Then
                Exit Sub
            End If

            If Len(Me.Title1.Text) > 0 Then
                Me.Title1.DrawLabelInRectangle(tmpGraphics, Me.rectPageTop, tmpOffsetY)
                tmpOffsetY = tmpOffsetY + Me.GapY
            End If

            If Len(Me.Title2.Text) > 0 Then
                Me.Title2.DrawLabelInRectangle(tmpGraphics, Me.rectPageTop, tmpOffsetY)
                tmpOffsetY = tmpOffsetY + Me.GapY
            End If

        End Sub
        ''' <summary>
        ''' Draws the column captions, then rows from the one after CurRowIndexInReportDataTable
        ''' onward until the body band cannot fit another line. Each drawn row updates the stored
        ''' index, so the next call starts on the following row.
        ''' </summary>
        Public Sub DrawPageBody(ByVal tmpGraphics As System.Drawing.Graphics)
            ' 將資料列出, 利用 DrawPageColumnCaption 把各個 column 標題列出
            ' 利用 DrawRecordInTextReportUtil 列出資料
            Dim tmpDBReportInfoReport As New DBReportInfoUtil.DBReportInfoReport
            Dim tmpTextReportDef As TextReportUtil.TextReportDef
            Dim tmpGapX As Double
            Dim tmpGapY As Double
            Dim tmpPenDefault As New Pen(Color.Black, 1)
            Dim tmpOffsetY As Double
            Dim tmpIsBodyEnded As Boolean
            Dim tmpRectPageBody As Rectangle
            Dim tmpOffsetYLast As Double
            Dim tmpPageBodyHeightPerLine As Double
            Dim tmpStartPointOfEndLine As Point
            Dim tmpEndPointOfEndLine As Point
            Dim tmpReportColumnDef As TextReportUtil.ReportColumnDef
            Dim tmpRowIndex As Long

            tmpDBReportInfoReport = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex)
            tmpTextReportDef = tmpDBReportInfoReport.TextReportDef

            ' Resume point: one past the last row drawn on the previous page.
            tmpRowIndex = tmpTextReportDef.CurRowIndexInReportDataTable + 1

            tmpOffsetY = 0
            tmpRectPageBody = tmpTextReportDef.rectPageBody
            tmpIsBodyEnded = False
            tmpGapX = DBReportRuntimeGlobal.gDBReportInfo.aReport(
                      DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                  ).TextReportDef.GapX
            tmpGapY = DBReportRuntimeGlobal.gDBReportInfo.aReport(
                        DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex).TextReportDef.GapY
            ' 列出每個 column 的標題
            Call DrawPageBodyColumnCaption(tmpGraphics, tmpOffsetY)

            ' 逐一列出所有紀錄
            For tmpRowIndex = tmpRowIndex To (tmpTextReportDef.TextReportDataTable.Rows.Count - 1)
                ' Stored before drawing so DrawPageBodyARecord reads this row, and so the next
                ' page knows where to restart if the loop stops here.
                tmpTextReportDef.CurRowIndexInReportDataTable = tmpRowIndex
                tmpOffsetYLast = tmpOffsetY
                Call DrawPageBodyARecord(tmpGraphics, tmpOffsetY)
                ' Adds half of GapY as spacing between records.
                tmpOffsetY = tmpOffsetY + (tmpGapY * 0.5)
                ' The height this row took, including spacing, is used as the estimate for the
                ' next row.
                tmpPageBodyHeightPerLine = tmpOffsetY - tmpOffsetYLast
                ' Stops when the remaining body height is less than one more line. For example,
                ' with a body height of 500 and 20 per line: at offset 480 the remainder of 20 is
                ' not less than 20, so the loop continues; at offset 500 the remainder of 0 ends
                ' the page.
                If tmpRectPageBody.Height - tmpOffsetY < tmpPageBodyHeightPerLine Then
                    tmpIsBodyEnded = True
                    Exit For
                End If
            Next

            ' After the final data row has been drawn, a closing line runs under the last record,
            ' from the body's left edge to the right edge of the last column.
            If DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                  ).TextReportDef.CurRowIndexInReportDataTable _
                  >=
                  DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                  ).TextReportDef.TextReportDataTable.Rows.Count - 1 AndAlso Not IsNothing(tmpTextReportDef.aColumnDef) Then
                tmpStartPointOfEndLine = New Point(tmpRectPageBody.Left,
                                                   tmpRectPageBody.Top + tmpOffsetY)
                tmpReportColumnDef = tmpTextReportDef.aColumnDef(UBound(tmpTextReportDef.aColumnDef))
                tmpEndPointOfEndLine = New Point(tmpReportColumnDef.rectColumn.Right,
                                                 tmpRectPageBody.Top + tmpOffsetY)
                tmpGraphics.DrawLine(tmpPenDefault, tmpStartPointOfEndLine, tmpEndPointOfEndLine)
            End If
            tmpPenDefault.Dispose()
        End Sub
        Public Sub DrawPageBottom(ByVal tmpGraphics As System.Drawing.Graphics)
            Dim tmpLabel As New DrawUtil.Label

            With tmpLabel
                .Text = CurPageNo
                .Font = New Font("Arial", 10, FontStyle.Regular)
                .Brush = New SolidBrush(Color.Black)
                .TextType = Space(0)
                .FormatStyle = Space(0)
                .Alignment = 2
                .Angle = 0
                .DrawLabelInRectangle(tmpGraphics, Me.rectPageBottom, 0)
            End With

        End Sub
        ''' <summary>
        ''' Draws the row at CurRowIndexInReportDataTable, one cell per column that has a field
        ''' name. It then advances tmpOffsetY by the tallest cell. If there are no columns or no
        ''' rows, or the index is out of range, nothing is drawn and the offset is unchanged.
        ''' </summary>
        Public Sub DrawPageBodyARecord(ByVal tmpGraphics As System.Drawing.Graphics, ByRef tmpOffsetY As Double)
            ' 將資料列出
            Dim tmpLabel As New DrawUtil.Label
            Dim tmpDataRow As DataRow
            Dim tmpDBUtil As New DBUtil

            If IsNothing(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                                 ).TextReportDef.aColumnDef) Then
                ' No need to output   2015/5/10 
                Exit Sub
            End If

            If IsNothing(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                                 ).TextReportDef.TextReportDataTable) Then
                ' No need to output   2015/5/10 
                Exit Sub
            End If

            If DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                      ).TextReportDef.TextReportDataTable.Rows.Count = 0 Then
                ' No need to output   2015/5/10  
                Exit Sub
            End If

            Dim tmpGapX As Double
            Dim tmpGapY As Double
            Dim tmpFieldName As String
            Dim tmpText As String
            Dim tmpOffsetYAfter As Double
            Dim tmpMaxOffsetY As Double
            Dim tmpReportColumnDef As TextReportUtil.ReportColumnDef
            Dim tmpDataType As String
            Dim tmpMeasureString As String
            Dim tmpMeasureSize As SizeF

            With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex)
                ' The index is checked against the report's ReportDataTable row count, while the
                ' row itself is read from TextReportDef.TextReportDataTable.
                If .TextReportDef.CurRowIndexInReportDataTable < 0 _
                   Or
                   .TextReportDef.CurRowIndexInReportDataTable >= .ReportDataTable.Rows.Count Then
                    Exit Sub
                End If
            End With

            tmpGapX = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                                  ).TextReportDef.GapX
            tmpGapY = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                                  ).TextReportDef.GapY
            tmpMaxOffsetY = 0
            tmpDataRow = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                               ).TextReportDef.TextReportDataTable.Rows(DBReportRuntimeGlobal.gDBReportInfo.aReport(
                                               DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex).TextReportDef.CurRowIndexInReportDataTable)
            If IsNothing(tmpDataRow) Then
                ' Error occur
                Exit Sub
            End If

            For Each tmpReportColumnDef In DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                               ).TextReportDef.aColumnDef
                tmpFieldName = tmpReportColumnDef.FieldName
                If Len(tmpFieldName) > 0 Then
                    ' Reads the field's value as text from the row; the empty string is passed as
                    ' the third argument.
                    tmpText = tmpDBUtil.GetFieldData(tmpDataRow, tmpFieldName, "")

                    ' Get original column data
                    tmpLabel.Text = tmpText

                    tmpLabel.Font = tmpReportColumnDef.Font
                    tmpLabel.Brush = tmpReportColumnDef.Brush
                    tmpLabel.TextType = tmpReportColumnDef.TextType
                    tmpLabel.FormatStyle = tmpReportColumnDef.FormatStyle
                    tmpLabel.Alignment = tmpReportColumnDef.Alignment

                    ' Builds the string whose width decides whether the value fits. It is
                    ' formatted the same way the label will format it: as a date for DATETIME, as
                    ' a number for NUMERIC, and unchanged for other types or when no format style
                    ' is set.
                    If Len(tmpLabel.FormatStyle) > 0 Then
                        tmpDataType = UCase(tmpLabel.TextType)
                        If tmpDataType = "DATETIME" Then
                            tmpMeasureString = Format(CDate(tmpText), tmpLabel.FormatStyle)
                        ElseIf tmpDataType = "NUMERIC" Then
                            tmpMeasureString = Format(Val(tmpText), tmpLabel.FormatStyle)
                        Else
                            tmpMeasureString = tmpLabel.Text
                        End If
                    Else
                        tmpMeasureString = tmpLabel.Text
                    End If

                    ' Measure size
                    tmpMeasureSize = tmpGraphics.MeasureString(tmpMeasureString, tmpLabel.Font)

                    ' A value wider than its column is replaced by '#' characters, one per
                    ' character of the raw text, up to 32. For example, "123456.789" becomes ten
                    ' '#'. TextType "C" and an empty format make the label draw the marks
                    ' literally.
                    If tmpMeasureSize.Width > tmpReportColumnDef.rectColumn.Width Then
                        With tmpLabel
                            .Text = Left("################################",
                                         IIf(Len(tmpLabel.Text) > 32, 32, Len(tmpLabel.Text)))
                            .TextType = "C"
                            .FormatStyle = Space(0)
                        End With
                    End If

                    ' The draw call works on a copy of the offset; the difference between the copy
                    ' and the original is the height this cell used.
                    tmpOffsetYAfter = tmpOffsetY
                    tmpLabel.DrawLabelInRectangle(tmpGraphics, tmpReportColumnDef.rectColumn, tmpOffsetYAfter)
                    If tmpOffsetYAfter - tmpOffsetY > tmpMaxOffsetY Then
                        tmpMaxOffsetY = tmpOffsetYAfter - tmpOffsetY
                    End If
                End If
            Next

            ' The row's height is that of its tallest cell, so a multi-line cell pushes the next
            ' row down for every column.
            tmpOffsetY = tmpOffsetY + tmpMaxOffsetY

        End Sub
        ''' <summary>
        ''' Draws Caption1 and, below it, Caption2 for each column at the current offset, underlines
        ''' every column at the height of the tallest caption stack, then moves tmpOffsetY down by
        ''' that height.
        ''' </summary>
        Public Sub DrawPageBodyColumnCaption(ByVal tmpGraphics As System.Drawing.Graphics, ByRef tmpOffsetY As Double)
            ' 將每個 field 的標頭以及每個資料對應到的標頭的起始位置及結束位置的 line 畫出來
            Dim tmpWidthCaption1 As Double
            Dim tmpWidthCaption2 As Double
            Dim tmpPenDefault As New Pen(Color.Black, 1)
            Dim tmpGapX As Double
            Dim tmpGapY As Double
            Dim tmpCellHeight As Double
            Dim tmpCellLeft As Double
            Dim tmpCellWidth As Double
            Dim tmpSizeF As SizeF
            Dim tmpCellOffsetYAfterDrawCaption1 As Double
            Dim tmpCellOffsetYAfterDrawCaption2 As Double
            Dim tmpRectangleCaption1 As Rectangle
            Dim tmpRectangleCaption2 As Rectangle
            Dim tmpStartPointOfEndLine As Point
            Dim tmpEndPointOfEndLine As Point
            Dim tmpMaxOffsetY As Double
            Dim tmpReportColumnDef As TextReportUtil.ReportColumnDef

            If IsNothing(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                 ).TextReportDef.aColumnDef) Then
                ' There are no column defined   2015/5/10
                Exit Sub
            End If

            tmpGapX = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                            ).TextReportDef.GapX
            tmpGapY = DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                            ).TextReportDef.GapY
            ' 測定每個 column 的 caption 的長度
            tmpMaxOffsetY = 0
            ' First pass: draws the captions and finds the largest combined caption height across
            ' all columns.
            For Each tmpReportColumnDef In DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                               ).TextReportDef.aColumnDef
                tmpWidthCaption1 = 0
                tmpWidthCaption2 = 0

                If Not IsNothing(tmpReportColumnDef.rectColumn) Then
                    ' 取得 caption 的寬度
                    With tmpReportColumnDef
                        If Len(.Caption1.Text) > 0 Then
                            tmpSizeF = tmpGraphics.MeasureString(.Caption1.Text, .Caption1.Font)
                            tmpCellLeft = .rectColumn.Left
                            tmpCellOffsetYAfterDrawCaption1 = .rectColumn.Top + tmpOffsetY
                            tmpCellWidth = .rectColumn.Width
                            tmpCellHeight = tmpSizeF.Height
                            ' The caption cell is as wide as the column and as tall as the
                            ' measured text, and starts at the column top plus the running offset.
                            tmpRectangleCaption1 = New Rectangle(tmpCellLeft, tmpCellOffsetYAfterDrawCaption1, tmpCellWidth, tmpCellHeight)
                            .Caption1.DrawLabelInRectangle(tmpGraphics, tmpRectangleCaption1, 0)
                            tmpWidthCaption1 = tmpRectangleCaption1.Height
                        End If
                        If Len(.Caption2.Text) > 0 Then
                            tmpSizeF = tmpGraphics.MeasureString(.Caption2.Text, .Caption2.Font)
                            tmpCellLeft = .rectColumn.Left
                            ' Caption2 sits directly beneath Caption1; when Caption1 is empty its
                            ' height is 0, so Caption2 takes the top position.
                            tmpCellOffsetYAfterDrawCaption2 = .rectColumn.Top + tmpOffsetY + tmpWidthCaption1
                            tmpCellWidth = .rectColumn.Width
                            tmpCellHeight = tmpSizeF.Height
                            tmpRectangleCaption2 = New Rectangle(tmpCellLeft, tmpCellOffsetYAfterDrawCaption2, tmpCellWidth, tmpCellHeight)
                            .Caption2.DrawLabelInRectangle(tmpGraphics, tmpRectangleCaption2, 0)
                            tmpWidthCaption2 = tmpRectangleCaption2.Height ' 納入 max offsetY
                        End If

                        If tmpWidthCaption1 + tmpWidthCaption2 > tmpMaxOffsetY Then
                            tmpMaxOffsetY = tmpWidthCaption1 + tmpWidthCaption2
                        End If
                    End With
                End If
            Next

            ' 畫底線
            For Each tmpReportColumnDef In DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex _
                                               ).TextReportDef.aColumnDef
                With tmpReportColumnDef
                    tmpStartPointOfEndLine = New Point(.rectColumn.Left, .rectColumn.Top + tmpOffsetY + tmpMaxOffsetY)
                    tmpEndPointOfEndLine = New Point(.rectColumn.Right, .rectColumn.Top + tmpOffsetY + tmpMaxOffsetY)
                    tmpGraphics.DrawLine(tmpPenDefault, tmpStartPointOfEndLine, tmpEndPointOfEndLine)
                End With
            Next

            ' 改正 tmpYOffset
            tmpOffsetY = tmpOffsetY + tmpMaxOffsetY
            tmpPenDefault.Dispose()

        End Sub
        ''' <summary>
        ''' Draws a light gray watermark rotated 45 degrees and centred on the printable page.
        ''' Language 1 uses a different string at 96 pt; every other language uses "Evaluation" at
        ''' 72 pt. Mode values above 0 draw nothing.
        ''' </summary>
        Public Sub DrawEvaluationMark(ByVal tmpGraphics As System.Drawing.Graphics,
                                      ByVal tmpVersionMode As Integer,
                                      ByVal tmpLanguage As Integer)
            Dim tmpBrush As New SolidBrush(Color.LightGray)
            Dim tmpRadian As Double
            Dim tmpAngle As Double
            Dim tmpDiagonal As Double
            Dim tmpRadius As Double
            Dim tmpCenterX As Double
            Dim tmpCenterY As Double
            Dim tmpMeasureString As String
            Dim tmpFont As Font
            Dim tmpSizeF As SizeF

            If tmpVersionMode > 0 Then
                Return
            End If

            If tmpLanguage = 1 Then
                tmpMeasureString = "展示版"
                tmpFont = New System.Drawing.Font("Arial", 96, FontStyle.Bold)
            Else
                tmpMeasureString = "Evaluation"
                tmpFont = New System.Drawing.Font("Arial", 72, FontStyle.Bold)
            End If

            tmpSizeF = tmpGraphics.MeasureString(tmpMeasureString, tmpFont)

            tmpCenterX = Me.rectPagePrinting.Left + Me.rectPagePrinting.Width * 0.5
            tmpCenterY = Me.rectPagePrinting.Top + Me.rectPagePrinting.Height * 0.5
            ' Chooses the text origin so that, after the 45-degree turn, the text's centre falls
            ' on the page centre. The local centre (w/2, h/2) rotates to ((w-h)/(2√2),
            ' (w+h)/(2√2)), and the origin is the page centre minus that. For example, w=400 and
            ' h=100 give an origin of centre X - 106.1 and centre Y - 176.8.
            Dim tmpXT As Double = tmpCenterX - ((tmpSizeF.Width / (2 * Math.Sqrt(2)))) + (tmpSizeF.Height / (2 * Math.Sqrt(2)))
            Dim tmpYT As Double = tmpCenterY - ((tmpSizeF.Width / (2 * Math.Sqrt(2)))) - (tmpSizeF.Height / (2 * Math.Sqrt(2)))
            tmpGraphics.TranslateTransform(tmpXT, tmpYT)
            tmpGraphics.RotateTransform(45)
            tmpGraphics.DrawString(tmpMeasureString, tmpFont, tmpBrush, 0, 0)
            ' The rotation and translation are undone in reverse order, so the Graphics transform
            ' is back as it was for the page content drawn afterwards.
            tmpGraphics.RotateTransform(-45)
            tmpGraphics.TranslateTransform(-tmpXT, -tmpYT)

        End Sub

    End Class
End Class
