' Shows the current report's chart in a picture box and its data in a grid, and lets the user step
' a data cursor through the chart's rows. LoadFormObj must run first: it attaches the form to the
' main MDI window, binds and formats the grid, resets the cursor, draws through RefreshFormObj and
' then sets mbLoadFormObjOK. Every method reads the shared global report info at the current
' report index instead of keeping its own copy. Toolbar buttons and chart clicks only change the
' cursor position and then call RefreshFormObj, while paint and resize redraw only while
' mbLoadFormObjOK is set, which ClearFormObj resets.
Option Strict Off
Option Explicit On
Partial Public Class frmChartReport

	''' <summary>
	''' Set True only at the end of LoadFormObj and False in ClearFormObj; the paint and panel
	''' resize handlers draw only while it is True, so nothing is drawn before a report is loaded.
	''' </summary>
	Public mbLoadFormObjOK As Boolean
	Private mfrmMain As frmRuntimeMain
    ''' <summary>
    ''' Help topic id passed to ShowHtmlHelp by both the help button and the F1 handler.
    ''' </summary>
    Private mHelpID = "1"

	Public Sub New()
		MyBase.New()
		
		'Windows 窗体设计器要求的调用
		InitializeComponent()
		
	End Sub
	
	''' <summary>
	''' Must be called before the form is shown, since the drawing handlers and cursor buttons all
	''' depend on the state it sets up.
	''' </summary>
	Sub LoadFormObj(ByRef tmpfrmMain As frmRuntimeMain)
		mfrmMain = tmpfrmMain
		Me.MdiParent = mfrmMain
		
		' In debug mode the picture panel takes three quarters of the form height, e.g. a form 400
		' high gives a panel of 300.
		If DBReportGlobal.gDebugMode > 0 Then			
			Me.PanelPicture.Height = ((Me.Height * 3) / 4)
		Else
			Me.PanelPicture.Height = Me.ClientSize.Height
		End If

		With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex)
			Dim iDataCount As Integer
			' With no data view the grid is hidden and iDataCount stays 0, so the title reports 0
			' records.
			If .ChartReportDef.CurChartDataView Is Nothing Then
                Me.DataGrid.DataSource = Nothing
				Me.DataGrid.CaptionText = Space(0)
				Me.DataGrid.Visible = False
			Else
				' Styles are cleared before loading because the code below reads TableStyles(0),
				' which must be the style built by this load.
				Me.DataGrid.TableStyles.Clear()
				
				Dim VDateColumnFormat As String
				VDateColumnFormat = "yyyy/MM/dd HH:mm:ss"
                Call DataGridLoadDataSource(Me, Me.DataGrid, .ChartReportDef.CurChartDataView, VDateColumnFormat)

                iDataCount = .ChartReportDef.CurChartDataView.Count				
				' Stops new rows being added through the table's default view.
				.ReportDataTable.DefaultView.AllowNew = False				
				
				Dim VtableStyle As DataGridTableStyle
				VtableStyle = Me.DataGrid.TableStyles(0)

                ' UCase makes the report type test case-insensitive, while the ChartType test is
                ' exact.
                If UCase(.ReportType) = "CHART" Then
                    If .ChartReportDef.ChartType = "XYChart" Then
                        Dim VChartReportDef As ChartReport.ChartReportDef
                        VChartReportDef = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
                        If Len(VChartReportDef.XYDataSeriesDef.FormatStyleX) > 0 Then
                            Dim VDataGridTextBoxColumn As DataGridTextBoxColumn
                            ' The X column named by the series must exist in the table style as a
                            ' text box column, or the Format assignment fails.
                            VDataGridTextBoxColumn = CType(VtableStyle.GridColumnStyles(VChartReportDef.XYDataSeriesDef.XDataColumnName), DataGridTextBoxColumn)
                            VDataGridTextBoxColumn.Format = VChartReportDef.XYDataSeriesDef.FormatStyleX
                        End If

                        If Len(VChartReportDef.XYDataSeriesDef.FormatStyleY) > 0 Then
                            Dim VDataGridTextBoxColumn As DataGridTextBoxColumn
                            VDataGridTextBoxColumn = CType(VtableStyle.GridColumnStyles(VChartReportDef.XYDataSeriesDef.YDataColumnName), DataGridTextBoxColumn)
                            VDataGridTextBoxColumn.Format = VChartReportDef.XYDataSeriesDef.FormatStyleY
                        End If
                        VChartReportDef = Nothing
                    Else										
    					' A series' own format wins; its data label format is used only when the
    					' series format is empty.
    					For Each VDataSeriesDef As ChartReport.DataSeriesDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.aDataSeriesDef
    						If Len(VDataSeriesDef.FormatStyle) > 0 Then
    							Dim VDataGridTextBoxColumn As DataGridTextBoxColumn
    							VDataGridTextBoxColumn = CType(VtableStyle.GridColumnStyles(VDataSeriesDef.DataColumnName), DataGridTextBoxColumn)
    							VDataGridTextBoxColumn.Format = VDataSeriesDef.FormatStyle
    						ElseIf Len(VDataSeriesDef.DataLabel.FormatStyle) > 0 Then
    							Dim VDataGridTextBoxColumn As DataGridTextBoxColumn
    							VDataGridTextBoxColumn = CType(VtableStyle.GridColumnStyles(VDataSeriesDef.DataColumnName), DataGridTextBoxColumn)
    							VDataGridTextBoxColumn.Format = VDataSeriesDef.DataLabel.FormatStyle
    						End If
    					Next  								
                    End If
					' A non-empty view starts the cursor on row 0; an empty one uses -1, meaning
					' no current row.
					If .ChartReportDef.CurChartDataView.Count > 0 Then
						.ChartReportDef.Cursor.CursorPosition = 0
					Else
						.ChartReportDef.Cursor.CursorPosition = -1
					End If																
				Else
					' Text reports format grid columns by the column definitions' FieldName
					' instead of series columns.
					For Each VReportColumnDef As TextReportUtil.ReportColumnDef In gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).TextReportDef.aColumnDef
						If Len(VReportColumnDef.FormatStyle) > 0 Then
							Dim VDataGridTextBoxColumn As DataGridTextBoxColumn
							VDataGridTextBoxColumn = CType(VtableStyle.GridColumnStyles(VReportColumnDef.FieldName), DataGridTextBoxColumn)
							VDataGridTextBoxColumn.Format = VReportColumnDef.FormatStyle
						End If
					Next					
				End If				
				' The grid is shown only when the view has rows.
				If iDataCount > 0 Then
					Me.DataGrid.Visible = True
				Else
					Me.DataGrid.Visible = False
				End If
			End If
			
			Dim sDataTableName As String
			sDataTableName = .ReportDataTable.TableName			
			
			' For a table T with 12 rows the title becomes "Chart Data:T 12 records".
			Me.Text = "Chart Data:" & sDataTableName & " " & iDataCount & " records"
		End With
						
		Me.picChart.Visible = True
		
		RefreshFormObj()
				
		mbLoadFormObjOK = True
	End Sub
	
	''' <summary>
	''' Lays the chart out on the picture box, draws it into an off-screen bitmap, swaps that into
	''' the picture box image, then updates the cursor label and the navigation buttons.
	''' </summary>
	Private Sub RefreshFormObj()
		Dim gCanvas As Graphics
		gCanvas = Me.picChart.CreateGraphics()
		
		With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex)			
		
			With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
				' Layout runs against the control's own Graphics, which is disposed before the
				' bitmap pass draws.
				.Layout(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, gCanvas)
			End With			
			
			gCanvas.Dispose()
			' The bitmap matches the client area, so the picture box needs a non-zero width and
			' height here or the Bitmap constructor throws.
			Dim bmp As New Bitmap(Me.picChart.ClientRectangle.Width, Me.picChart.ClientRectangle.Height)
			gCanvas = Graphics.FromImage(bmp)
			With DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex).ChartReportDef
				.DrawChart(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, gCanvas)
			End With
			
			gCanvas.Dispose()
			' The previous image is disposed only after the new one is assigned, so the picture
			' box never shows a disposed image.
			Dim oldImage As Image = Me.picChart.Image
			Me.picChart.Image = bmp
			If oldImage IsNot Nothing Then oldImage.Dispose()
			
			Dim iDataPos As Integer
			iDataPos = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.Cursor.CursorPosition
			
			Dim iDataCount As Integer
			If gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.CurChartDataView IsNot Nothing Then iDataCount = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef.CurChartDataView.Count
			
			If iDataCount > 0 Then
				' The label is one-based: position 4 of 10 rows shows "5/10".
				Me.ToolStripLabelCursorPosition.Text = (iDataPos + 1) & "/" & iDataCount
			Else
				Me.ToolStripLabelCursorPosition.Text = String.Empty
			End If						
			
			If iDataCount > 0 Then
				Me.ToolStripButtonCursorMoveFirst.Enabled = True
				Me.ToolStripButtonCursorMovePrevious.Enabled = True
				Me.ToolStripButtonCursorMoveNext.Enabled = True
				Me.ToolStripButtonCursorMoveLast.Enabled = True
				
				' On the first row First and Previous are disabled, on the last row Next and Last
				' are; with a single row both apply, so all four end up disabled.
				If iDataPos = 0 Then
					Me.ToolStripButtonCursorMoveFirst.Enabled = False
					Me.ToolStripButtonCursorMovePrevious.Enabled = False
				End If
				
				If iDataPos = iDataCount - 1 Then
					Me.ToolStripButtonCursorMoveNext.Enabled = False
					Me.ToolStripButtonCursorMoveLast.Enabled = False
				End If
			Else
				Me.ToolStripButtonCursorMoveFirst.Enabled = False
				Me.ToolStripButtonCursorMovePrevious.Enabled = False
				Me.ToolStripButtonCursorMoveNext.Enabled = False
				Me.ToolStripButtonCursorMoveLast.Enabled = False
			End If
		End With
	End Sub
        	
	''' <summary>
	''' Undoes the visible part of LoadFormObj; LoadFormObj makes the chart visible again.
	''' </summary>
	Sub ClearFormObj()
		mbLoadFormObjOK = False
		
		With Me.picChart
			.Hide()
		End With
		
		With Me.ToolStripLabelCursorPosition			
			.Text = Space(0)
		End With
		
		With Me.ToolStripButtonCursorMoveFirst
			.Enabled = False
		End With
		
		With Me.ToolStripButtonCursorMovePrevious
			.Enabled = False
		End With
		
		With Me.ToolStripButtonCursorMoveNext
			.Enabled = False
		End With
		
		With Me.ToolStripButtonCursorMoveLast
			.Enabled = False
		End With
		
	End Sub
	
	''' <summary>
	''' Closing only hides the window, so the main window can show it again and clear it.
	''' </summary>
	Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
		Me.Hide()
		e.Cancel = True
	End Sub
	
	''' <summary>
	''' The clicked point is mapped to the nearest data row by the key date/time field, and it is
	''' accepted only when it falls between 0 and the report table's row count minus 1.
	''' </summary>
	Private Sub picChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picChart.Click								
		Dim iDataRowPos As Integer
        Dim sDateTimeFieldName As String
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
			sDateTimeFieldName = .DateTimeDef.KeyDateTimeFieldName			
			iDataRowPos = .ChartReportDef.GetIndexOfDataNearToMousePosition(sDateTimeFieldName, Me.picChart.PointToClient(Control.MousePosition))			
		End With
		
		Dim iTotalDataRowCount As Integer
		iTotalDataRowCount = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ReportDataTable.Rows.Count				
		If iDataRowPos >= 0 And iDataRowPos <= iTotalDataRowCount - 1 Then			
			With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
				.Cursor.CursorPosition = iDataRowPos
			End With			
			RefreshFormObj()
		End If
	End Sub
	
	''' <summary>
	''' Shows a hand cursor while a data row lies near the mouse, so the user can see that a click
	''' will move the cursor there.
	''' </summary>
	Private Sub picChart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChart.MouseMove
		Dim iDataRowPos As Integer
        Dim sDateTimeFieldName As String

		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
			sDateTimeFieldName = .DateTimeDef.KeyDateTimeFieldName			
			iDataRowPos = .ChartReportDef.GetIndexOfDataNearToMousePosition(sDateTimeFieldName, Me.picChart.PointToClient(Control.MousePosition))			
		End With
		
		If iDataRowPos > - 1 Then
			System.Windows.Forms.Cursor.Current = Cursors.Hand
		Else
			System.Windows.Forms.Cursor.Current = Cursors.Arrow
		End If
	End Sub
	
	''' <summary>
	''' Repaints straight onto the paint Graphics, with layout before drawing, just as
	''' RefreshFormObj does.
	''' </summary>
	Private Sub picChart_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picChart.Paint
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
			If mbLoadFormObjOK Then
				With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
					.Layout(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, e.Graphics)
					.DrawChart(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, e.Graphics)
				End With
			End If
		End With
	End Sub
	
	Private Sub frmChartReport_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated
		
	End Sub
	
	''' <summary>
	''' Cancelling stops the default help mode after the help button opens the help page.
	''' </summary>
	Private Sub frmChartReport_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
		e.Cancel = True
	End Sub
	
	''' <summary>
	''' In debug mode the splitter's height is left out, e.g. a client height of 500 and a splitter
	''' of 3 give a panel of 497.
	''' </summary>
	Private Sub frmChartReport_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
		If DBReportGlobal.gDebugMode > 0 Then
							
			Me.PanelPicture.Height = Me.ClientSize.Height - Me.Splitter.Height			
		Else			
			Me.PanelPicture.Height = Me.ClientSize.Height				
		End If				
				
	End Sub
	
	Private Sub PanelPicture_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPicture.SizeChanged
		
		
		' The chart sits below the toolbar: a panel 300 high with a 25 high toolbar leaves 275 for
		' the chart.
		With Me.picChart
			.Left = 0
			.Top = Me.ToolStrip.Height
			.Width = Me.PanelPicture.Width
			.Height = Me.PanelPicture.Height - .Top
		End With

		' After a resize the chart is laid out and drawn straight onto the screen Graphics,
		' without replacing the stored image.
		If mbLoadFormObjOK Then
			Dim gCanvas As Graphics
			With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
				With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
					gCanvas = Me.picChart.CreateGraphics()
					.Layout(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, gCanvas)
					.DrawChart(DBReportRuntimeGlobal.gDBReportInfo.aReport(DBReportRuntimeGlobal.gDBReportInfo.CurReportIndex), Me.picChart, gCanvas)					
				End With
			End With
			gCanvas.Dispose()
		End If
		
	End Sub
	
	Private Sub ToolStripButtonCursorMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCursorMoveFirst.Click
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
			.Cursor.CursorPosition = 0
		End With
		RefreshFormObj()
	End Sub
		
	Private Sub ToolStripButtonCursorMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCursorMoveLast.Click
		Dim iLastPos As Integer
		' The last position comes from the report table's row count: 10 rows put the cursor on 9.
		iLastPos = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ReportDataTable.Rows.Count
		
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
			.Cursor.CursorPosition = iLastPos - 1
		End With
		
		RefreshFormObj()
	End Sub
	
	Private Sub ToolStripButtonCursorMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCursorMoveNext.Click
		Dim iLastPos As Integer
		iLastPos = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ReportDataTable.Rows.Count
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
			' Next stops at the last row instead of wrapping.
			If .Cursor.CursorPosition < iLastPos - 1 Then
				.Cursor.CursorPosition += 1
			End If
		End With
		
		RefreshFormObj()
	End Sub
	
	Private Sub ToolStripButtonCursorMovePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCursorMovePrevious.Click
		With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
			' Previous stops at row 0.
			If .Cursor.CursorPosition > 0 Then
				.Cursor.CursorPosition -= 1
			End If
		End With
		
		RefreshFormObj()
	End Sub

	Private Sub frmChartReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
                
	End Sub

	''' <summary>
	''' F1 opens the same help topic as the help button.
	''' </summary>
	Private Sub frmChartReport_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		Call ShowHtmlHelp(Me, gHtmlUrl, mHelpID)
	End Sub

End Class
