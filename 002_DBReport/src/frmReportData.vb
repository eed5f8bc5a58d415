Imports System.ComponentModel
Imports System.Reflection
Public Class frmReportData
    Private mfrmMain As frmRuntimeMain
    ''' <summary>
    ''' Only TestLoadFormObj assigns this field.
    ''' </summary>
    Private mfrmMain1 As frmRuntimeMain
    ''' <summary>
    ''' Upper-cased report type, stored only when a load finds data. The Paint handler reads it to
    ''' act on text reports alone.
    ''' </summary>
    Private mReportType As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' A variant of LoadFormObj with no XY-chart branch, no header sizing and no registry widths.
    ''' For a chart it always lists the key date/time field followed by each data series column.
    ''' Text columns are matched to grid column styles by field name, not by position.
    ''' </summary>
    Public Sub TestLoadFormObj(ByRef tmpfrmMain As frmRuntimeMain, ByVal tmpCurReportIndex As Integer)
        Dim vDataGridTableStyle As System.Windows.Forms.DataGridTableStyle
        Dim vDataGridTextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim i As Integer
        Dim vColumnDef As New TextReportUtil.ReportColumnDef
        Dim vDataSeriesDef As ChartReport.DataSeriesDef
        Dim vFieldName() As String
        Dim vTempFieldName As String
        Dim vKeyFieldName As String
        Dim vDateFormat As String
        Dim bNoData As Boolean

        mfrmMain1 = tmpfrmMain
        Me.MdiParent = mfrmMain1
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(tmpCurReportIndex)
            ' The report counts as empty when the table is missing or has zero rows. Both cases
            ' clear and hide the grid.
            bNoData = False
            If IsNothing(.ReportDataTable) = True Then
                bNoData = True
            ElseIf .ReportDataTable.Rows.Count = 0 Then
                bNoData = True
            End If

            If bNoData = True Then
                DataGrid.DataSource = Nothing
                DataGrid.CaptionText = Space(0)
                DataGrid.Visible = False
                Text = "Report Data: 0 records"
            Else
                '///# Create the fields array 1st
                vFieldName = Nothing
                mReportType = UCase(.ReportType)
                ' The field list grows one slot per ReDim Preserve, and its order becomes the
                ' grid's column order. A text report gets one name per column definition. Any
                ' other type gets the key date/time field first, so key "Time" with series "A" and
                ' "B" gives {"Time","A","B"}.
                If UCase(.ReportType) = "TEXT" Then
                    i = 0
                    For Each vColumnDef In .TextReportDef.aColumnDef
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = vColumnDef.FieldName
                    Next
                Else
                    i = 0
                    vKeyFieldName = .DateTimeDef.KeyDateTimeFieldName
                    i = i + 1
                    ReDim Preserve vFieldName(0 To i - 1)
                    vFieldName(i - 1) = vKeyFieldName

                    For Each vDataSeriesDef In .ChartReportDef.aDataSeriesDef
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = vDataSeriesDef.DataColumnName
                    Next
                End If

                vDateFormat = "yyyy/MM/dd HH:mm:ss"
                ' The field list and date format go to the loader, which is expected to create the
                ' table style read just below.
                DataGridUtil.DataGridLoadDataSource(Me, Me.DataGrid, .ReportDataTable, vDateFormat, vFieldName)
                ' Stops the default view from offering a new-row line in the grid.
                .ReportDataTable.DefaultView.AllowNew = False

                ' Column styles in this table style are looked up by column name.
                vDataGridTableStyle = DataGrid.TableStyles(0)
                If UCase(.ReportType) = "CHART" Then
                    ' Formats come from the report at gDBReportInfo.CurReportIndex, not from the
                    ' index passed in. The two must match for the column names to line up.
                    For Each vDataSeriesDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.aDataSeriesDef
                        ' A series' own format wins. Otherwise its data label's format is used,
                        ' and with neither the column keeps the grid's default.
                        If Len(vDataSeriesDef.FormatStyle) > 0 Then
                            vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(vDataSeriesDef.DataColumnName)
                            vDataGridTextBoxColumn.Format = vDataSeriesDef.FormatStyle
                        ElseIf Len(vDataSeriesDef.DataLabel.FormatStyle) > 0 Then
                            vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(vDataSeriesDef.DataColumnName)
                            vDataGridTextBoxColumn.Format = vDataSeriesDef.DataLabel.FormatStyle
                        End If
                    Next
                Else
                    For Each vColumnDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).TextReportDef.aColumnDef
                        vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(vColumnDef.FieldName)
                        ' The header shows the two caption lines joined by CR LF.
                        vDataGridTextBoxColumn.HeaderText = vColumnDef.Caption1.Text & vbCrLf & vColumnDef.Caption2.Text
                        If Len(vColumnDef.FormatStyle) > 0 Then
                            vDataGridTextBoxColumn.Format = vColumnDef.FormatStyle
                        End If
                    Next
                End If

                ' The count comes from the default view, so it can be zero even when Rows.Count is
                ' not. In that case the grid stays hidden.
                i = .ReportDataTable.DefaultView.Count
                If i > 0 Then
                    DataGrid.Visible = True
                Else
                    DataGrid.Visible = False
                End If

                vTempFieldName = .ReportDataTable.TableName
                ' No space follows the colon: table "T1" with 5 rows gives "Report Data:T1 5
                ' records".
                Me.Text = "Report Data:" & vTempFieldName & " " & i & " records"
            End If
            ' The generation time is stamped whether or not data was found.
            .GenDateTime = Now
        End With
    End Sub

    ''' <summary>
    ''' Main loader. It builds the field list per report type, binds and formats the grid, and sizes
    ''' the header to one or two caption lines. It then restores saved column widths from the
    ''' registry, under the same key that LogDataGridColumnWidth2Registry writes.
    ''' </summary>
    Public Sub LoadFormObj(ByRef tmpfrmMain As frmRuntimeMain, ByVal tmpCurReportIndex As Integer)
        Dim vFieldInfo As FieldInfo
        Dim vDataSeriesDef As ChartReport.DataSeriesDef
        Dim i As Integer
        Dim vDataGridTableStyle As DataGridTableStyle
        Dim vDataGridTextBoxColumn As New DataGridTextBoxColumn
        Dim vColumnDef As New TextReportUtil.ReportColumnDef
        Dim vFieldName() As String
        Dim vTempFieldName As String
        Dim vKeyFieldName, vDateFormat As String
        Dim bExistsCaptionRow2 As Boolean
        Dim mGraphics As System.Drawing.Graphics
        Dim vHeaderHeight As Integer
        Dim mFontSizeF As SizeF
        Dim vRegSubKey As String
        Dim bNoData As Boolean

        mfrmMain = tmpfrmMain
        Me.MdiParent = mfrmMain
        With DBReportRuntimeGlobal.gDBReportInfo.aReport(tmpCurReportIndex)

            bNoData = False
            If IsNothing(.ReportDataTable) = True Then
                bNoData = True
            ElseIf .ReportDataTable.Rows.Count = 0 Then
                bNoData = True
            End If

            If bNoData = True Then
                DataGrid.DataSource = Nothing
                DataGrid.CaptionText = Space(0)
                DataGrid.Visible = False
                Text = "Report Data: 0 records"
            Else
                '///# Create the fields array 1st
                vFieldName = Nothing
                mReportType = UCase(.ReportType)
                If UCase(.ReportType) = "TEXT" Then
                    i = 0
                    For Each vColumnDef In .TextReportDef.aColumnDef
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = vColumnDef.FieldName
                    Next
                Else
                    ' An XY chart lists exactly three fields, in this order: the key date/time
                    ' field, the X column and the Y column.
                    If .ChartReportDef.ChartType = "XYChart" Then
                        i = 0
                        vKeyFieldName = .DateTimeDef.KeyDateTimeFieldName
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = vKeyFieldName

                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = .ChartReportDef.XYDataSeriesDef.XDataColumnName
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = .ChartReportDef.XYDataSeriesDef.YDataColumnName
                    Else
                        i = 0
                        vKeyFieldName = .DateTimeDef.KeyDateTimeFieldName
                        i = i + 1
                        ReDim Preserve vFieldName(0 To i - 1)
                        vFieldName(i - 1) = vKeyFieldName

                        For Each vDataSeriesDef In .ChartReportDef.aDataSeriesDef
                            i = i + 1
                            ReDim Preserve vFieldName(0 To i - 1)
                            vFieldName(i - 1) = vDataSeriesDef.DataColumnName
                        Next
                    End If
                End If

                vDateFormat = "yyyy/MM/dd HH:mm:ss"
                DataGridUtil.DataGridLoadDataSource(Me, Me.DataGrid, .ReportDataTable, vDateFormat, vFieldName)

                vDataGridTableStyle = DataGrid.TableStyles(0)
                If UCase(.ReportType) = "CHART" Then
                    If .ChartReportDef.ChartType = "XYChart" Then
                        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
                            ' A data-label format, when set, is copied over both FormatStyleX and
                            ' FormatStyleY, so it takes precedence over them.
                            If Len(.XYDataSeriesDef.DataLabel.FormatStyle) > 0 Then
                                .XYDataSeriesDef.FormatStyleX = .XYDataSeriesDef.DataLabel.FormatStyle
                                .XYDataSeriesDef.FormatStyleY = .XYDataSeriesDef.DataLabel.FormatStyle
                            End If
                            If Len(.XYDataSeriesDef.FormatStyleX) > 0 Then
                                vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(.XYDataSeriesDef.XDataColumnName)
                                vDataGridTextBoxColumn.Format = .XYDataSeriesDef.FormatStyleX
                            End If
                            If Len(.XYDataSeriesDef.FormatStyleY) > 0 Then
                                vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(.XYDataSeriesDef.YDataColumnName)
                                vDataGridTextBoxColumn.Format = .XYDataSeriesDef.FormatStyleY
                            End If
                        End With
                    Else
                        For Each vDataSeriesDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.aDataSeriesDef
                            If Len(vDataSeriesDef.FormatStyle) > 0 Then
                                vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(vDataSeriesDef.DataColumnName)
                                vDataGridTextBoxColumn.Format = vDataSeriesDef.FormatStyle
                            ElseIf Len(vDataSeriesDef.DataLabel.FormatStyle) > 0 Then
                                vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(vDataSeriesDef.DataColumnName)
                                vDataGridTextBoxColumn.Format = vDataSeriesDef.DataLabel.FormatStyle
                            End If
                        Next
                    End If
                Else
                    ' Text columns are matched by position i. This relies on the column styles
                    ' following the same order as aColumnDef, which is the order of the field list
                    ' passed to the loader.
                    i = 0
                    For Each vColumnDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).TextReportDef.aColumnDef
                        vDataGridTextBoxColumn = vDataGridTableStyle.GridColumnStyles(i)
                        vDataGridTextBoxColumn.HeaderText = vColumnDef.Caption1.Text & vbCrLf & vColumnDef.Caption2.Text

                        ' One non-empty second caption in any column is enough to make the header
                        ' two lines tall.
                        If Not (vColumnDef.Caption2.Text Is Nothing) AndAlso _
                            vColumnDef.Caption2.Text.Length > 0 Then
                            bExistsCaptionRow2 = True
                        End If

                        If Len(vColumnDef.FormatStyle) > 0 Then
                            vDataGridTextBoxColumn.Format = vColumnDef.FormatStyle
                        End If
                        i = i + 1
                    Next
                End If
                ' Set after the titles and formats: it moves the grid to its first cell, which a grid on screen opens for editing and paints.
                .ReportDataTable.DefaultView.AllowNew = False

                i = .ReportDataTable.DefaultView.Count
                If i > 0 Then
                    DataGrid.Visible = True
                Else
                    DataGrid.Visible = False
                End If

                vTempFieldName = .ReportDataTable.TableName
                Me.Text = "Report Data:" & vTempFieldName & " " & i & " records"
            End If
            .GenDateTime = Now
        End With

        ' The header height is measured from one "W" in the form's font. For example, a measured
        ' height of 13.6 gives 13 for one line, and Int(27.2) gives 27 for two.
        mGraphics = Me.CreateGraphics()
        mFontSizeF = mGraphics.MeasureString("W", Me.Font)
        mGraphics.Dispose()
        If bExistsCaptionRow2 = True Then
            vHeaderHeight = CInt(Int(mFontSizeF.Height * 2))
        Else
            vHeaderHeight = CInt(Int(mFontSizeF.Height))
        End If
        ' The grid has no public header-height setting, so the private headerFontHeight field is
        ' set by reflection. If that field is not found, the step is skipped without error.
        vFieldInfo = DataGrid.GetType().GetField("headerFontHeight", BindingFlags.Instance Or BindingFlags.NonPublic)
        If Not (vFieldInfo Is Nothing) Then
            vFieldInfo.SetValue(DataGrid, vHeaderHeight)
        End If

        ' Widths are restored only once a table style exists, under
        ' Runtime\project\workstation\group\report\ReportData\DataGrid. The report name comes from
        ' CurReportIndex.
        If (Not (DataGrid) Is Nothing AndAlso DataGrid.TableStyles.Count > 0) Then
            vRegSubKey = "Runtime\" & gProjectName & "\" & gWksName & "\" & gCurDBReportGroup.GroupName & "\" & gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).Name & "\ReportData\DataGrid"
            RegistryDNetUtil.SetDataGridColumnWidthFromRegistry(gRegKeyApp, vRegSubKey, Me.DataGrid)
        End If

    End Sub

    ''' <summary>
    ''' Resets the title and hides the grid, leaving the report's data untouched.
    ''' </summary>
    Public Sub ClearFormObj()
        Me.Text = "No report"
        ' Unbound while still shown, so the cell being edited closes its edit box before the grid hides.
        DataGrid.DataSource = Nothing
        DataGrid.Hide()
    End Sub

    ''' <summary>
    ''' Column widths are saved before the form hides. Closing is cancelled so the instance is
    ''' reused.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Call LogDataGridColumnWidth2Registry()
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub frmRawData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Top = 0
        Me.Left = 0
        ' Width is the MDI parent's client width minus 8, nearly full width. This reads MdiParent,
        ' which a load sets, so the form must be loaded before it is activated.
        Me.Width = MdiParent.ClientSize.Width - 8
    End Sub

    Private Sub frmReportData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Exit Sub
    End Sub

    Private Sub frmReportData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes to the same key path used when widths are restored. The report name comes from
    ''' CurReportIndex, so this must run while the report whose grid is shown is still current.
    ''' </summary>
    Public Sub LogDataGridColumnWidth2Registry()
        Dim vRegSubKey As String

        If (Not (DataGrid) Is Nothing AndAlso DataGrid.TableStyles.Count > 0) Then
            vRegSubKey = "Runtime\" & gProjectName & "\" & gWksName & "\" & gCurDBReportGroup.GroupName & "\" & gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).Name & "\ReportData\DataGrid"
            RegistryDNetUtil.LogDataGridColumnWidthToRegistry(gRegKeyApp, vRegSubKey, Me.DataGrid)
        End If
    End Sub

    Private Sub frmReportData_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim bRefreshNeeded As Boolean = False
        Dim vColumnDef As New TextReportUtil.ReportColumnDef
        Dim vDataGridTableStyle As New DataGridTableStyle
        Dim vDataGridTextBoxColumn As New DataGridTextBoxColumn

        ' mReportType stays empty until a load finds data, so painting before that returns here,
        ' as it does for chart reports.
        If UCase(mReportType) <> "TEXT" Then
            Exit Sub
        End If

        vDataGridTableStyle = DataGrid.TableStyles(0)
    End Sub

End Class
