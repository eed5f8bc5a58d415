' Writes a report's data table to a CSV file, with optional title lines and a header line. The
' header comes from a text report's column definitions or from a chart report's data series.
' ExportToCSV deletes any existing file and builds the whole file as one string in memory. It then
' passes that string to StrTxtAryDNetUtil.str2txt to write. For text reports, per-column types
' gathered while building the header decide which cells are always quoted.
Imports Microsoft.VisualBasic

Public Class ExportCSVUtil
    ''' <summary>
    ''' Holds a starting directory plus three flags matching ExportToCSV's Boolean parameters;
    ''' ExportToCSV itself takes those flags as separate arguments.
    ''' </summary>
    Public Class CSVSettings
        Public InitDir As String
        Public bWithReportTitle1 As Boolean
        Public bWithReportTitle2 As Boolean
        Public bWithDataColumnName As Boolean
    End Class
    ''' <summary>
    ''' Returns True once str2txt has been called; exceptions from deleting the old file, reading
    ''' the table or writing propagate to the caller instead of returning False.
    ''' </summary>
    Public Function ExportToCSV(ByVal tmpFilePath As String, _
                                  ByVal tmpReport As DBReportInfoUtil.DBReportInfoReport, _
                                  ByVal tmpbReportTitle1 As Boolean, _
                                  ByVal tmpbReportTitle2 As Boolean, _
                                  ByVal tmpbColumnName As Boolean) As Boolean

        Dim rowDetail As DataTable = New DataTable
        Dim iCol As Integer, k As Integer
        Dim aColType() As String
        Dim nCols As Integer
        Dim QuoteMark As String = Chr(34)
        Dim MasterColumnName As String
        Dim FileContent As String
        Dim DataContent As String
        Dim DataVal As String
        Dim ReportType As String
        Dim RowData As DataRow
        Dim Temp As String
        Dim strUtil As StrTxtAryDNetUtil = New StrTxtAryDNetUtil

        FileContent = Space(0)
        MasterColumnName = Space(0)
        ExportToCSV = False

        Dim CSVTitle1 As String = Space(0)
        Dim CSVTitle2 As String = Space(0)
        aColType = Nothing

        ' Removing the old file first means a run that fails later leaves no output from an
        ' earlier export.
        If System.IO.File.Exists(tmpFilePath) Then
            System.IO.File.Delete(tmpFilePath)
        End If

        With tmpReport
            ' Upper-casing lets "text" or "Chart" match; any other type leaves both titles and the
            ' header empty and aColType unset.
            ReportType = UCase$(.ReportType)
            rowDetail = .ReportDataTable
            Select Case ReportType
                Case "TEXT"
                    CSVTitle1 = QuoteMark & .TextReportDef.Title1.Text & QuoteMark
                    CSVTitle2 = QuoteMark & .TextReportDef.Title2.Text & QuoteMark
                    ' Column types are matched to data table columns by position, so aColumnDef
                    ' must list columns in the table's column order.
                    ReDim aColType(.TextReportDef.aColumnDef.Length)
                    iCol = 0
                    For Each aCol As TextReportUtil.ReportColumnDef In .TextReportDef.aColumnDef
                        Application.DoEvents()
                        ' The two captions are joined by a space and trimmed, so captions "Total"
                        ' and "" give "Total" rather than "Total ".
                        Temp = QuoteMark & Trim$(aCol.Caption1.Text & " " & aCol.Caption2.Text) & QuoteMark
                        aColType(iCol) = aCol.TextType
                        If Len(MasterColumnName) > 0 Then
                            MasterColumnName = MasterColumnName & "," & Temp
                        Else
                            MasterColumnName = Temp
                        End If
                        iCol = iCol + 1
                    Next aCol
                Case "CHART"
                    CSVTitle1 = QuoteMark & .ChartReportDef.Title1.Text & QuoteMark
                    CSVTitle2 = QuoteMark & .ChartReportDef.Title2.Text & QuoteMark
                    ReDim aColType(0 To .ChartReportDef.aDataSeriesDef.Length)
                    iCol = 0
                    ' Seeding the header with DateTime gives one more name than there are data
                    ' series, and makes every series name get a leading comma.
                    MasterColumnName = "DateTime"
                    For Each aColDef As ChartReport.DataSeriesDef In .ChartReportDef.aDataSeriesDef
                        Application.DoEvents()
                        Temp = QuoteMark & Trim$(aColDef.DataColumnName) & QuoteMark
                        If Len(MasterColumnName) > 0 Then
                            MasterColumnName = MasterColumnName & "," & Temp
                        Else
                            MasterColumnName = Temp
                        End If
                        iCol = iCol + 1
                    Next aColDef
            End Select
            ' Titles and header are written in this order, each only when its flag is set; plain
            ' assignment is enough here because FileContent is still empty.
            If tmpbReportTitle1 = True Then
                FileContent = CSVTitle1 & vbNewLine
            End If
            If tmpbReportTitle2 = True Then
                FileContent = FileContent & CSVTitle2 & vbNewLine
            End If
            If tmpbColumnName = True Then
                FileContent = FileContent & MasterColumnName & vbNewLine
            End If
        End With
        With tmpReport.ReportDataTable
            nCols = .Columns.Count
            For Each RowData In .Rows
                Application.DoEvents()
                DataContent = Space(0)
                For k = 0 To nCols - 1
                    Application.DoEvents()
                    ' A DBNull cell converts to an empty string, so it becomes an empty field, or
                    ' "" in a quoted text column.
                    DataVal = RowData.Item(k).ToString()
                    ' Quoting is decided on the raw value before quotes are doubled: a"b contains
                    ' a quote, becomes a""b, then is wrapped as "a""b".
                    Dim bQuoteVal As Boolean = (DataVal.IndexOfAny(New Char() {","c, Chr(34), vbCr(0), vbLf(0)}) >= 0)
                    DataVal = DataVal.Replace(QuoteMark, QuoteMark & QuoteMark)
                    If ReportType = "TEXT" Then
                        ' A column whose type is empty or "TEXT" is wrapped in quotes and any
                        ' other type is written as is unless it holds a comma, quote or line
                        ' break. For example, "abc" and 12 become "abc",12.
                        If ((aColType(k) = "") Or (UCase$(aColType(k)) = "TEXT")) Then
                            bQuoteVal = True
                        End If
                    End If
                    If bQuoteVal Then
                        DataVal = QuoteMark & DataVal & QuoteMark
                    End If
                    If Len(DataContent) > 0 Then
                        DataContent = DataContent & "," & DataVal
                    Else
                        DataContent = DataVal
                    End If
                Next
                ' Each row ends with vbNewLine, and rows are appended in the table's row order.
                FileContent = FileContent & DataContent & vbNewLine
            Next
        End With
        strUtil.str2txt(FileContent, tmpFilePath)
        ExportToCSV = True

    End Function

End Class
