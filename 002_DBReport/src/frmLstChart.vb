''' <summary>
''' Shows a chart described by a shared LstChartInfo in a picture box, with an optional data grid
''' below a splitter, and lets the user page through the data, print or preview it, and click a
''' chart point to select its data row. LoadFormObj must run after the caller fills mLstChartInfo:
''' it binds the grid, sets up paging and raises mbLoadFormObjOK, which gates painting, page
''' switching and cursor tracking. Layout lives in RefreshFormObj, rerun on resize and splitter
''' moves. Screen and printer output both go through LstChartUtil.DrawChart, given either the
''' picture box or the print event args.
''' </summary>
Public Class frmLstChart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds all chart state (series, points, limits, page numbers, data table) that every drawing,
    ''' paging and hit-testing path in this form reads.
    ''' </summary>
    Public mLstChartInfo As New LstChartUtil.LstChartInfo

    ''' <summary>
    ''' Created anew by each PrepareToPrint call.
    ''' </summary>
    Private mPD As System.Drawing.Printing.PrintDocument

#Region " Windows Form 設計工具產生的程式碼 "

    ''' <summary>
    ''' RefreshFormObj runs here with the default chart info, before any caller fills mLstChartInfo
    ''' or calls LoadFormObj.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '建構 Windows Form 設計工具所需的方法呼叫。
        InitializeComponent()

        '在 InitializeComponent() 呼叫之後加入任何初始設定。
        Me.RefreshFormObj()
    End Sub

#End Region

    ''' <summary>
    ''' Stays False until LoadFormObj finishes; Paint, page selection and MouseMove do nothing until
    ''' then.
    ''' </summary>
    Public mbLoadFormObjOK As Boolean = False

    ''' <summary>
    ''' Resets the three public change flags, so each load starts with no recorded changes.
    ''' </summary>
    Public Sub LoadFormObj()
        Me.mChartSettingIsChange = False
        Me.mQC5LLimitsIsChange = False
        Me.mQCDataIsChange = False
        If Me.mLstChartInfo.bShowDataGrid Then
            With Me.DataGrid
                .DataSource = Me.mLstChartInfo.DataTable
            End With
            ' Paging is set up only when the grid is shown; when pages exist, the view starts on
            ' page 1.
            Me.mLstChartInfo.SetDataPage()
            If Me.mLstChartInfo.MaxPageNo > 0 Then Me.mLstChartInfo.CurPageNo = 1
            Me.DataGrid.AllowSorting = False
        End If
        ' Puts the splitter at half the client height, for example 300 for a height of 600, so
        ' chart and grid start with equal space.
        If Me.mLstChartInfo.bShowDataGrid Then Me.Splitter1.Top = Me.ClientSize.Height / 2
        ' The flag is raised only after this call, because mkcbxPageNo sets SelectedIndex inside
        ' it; the change event then goes to its log branch and does not draw a chart that is only
        ' half loaded.
        Me.RefreshFormObj()
        Me.mbLoadFormObjOK = True
    End Sub

    ''' <summary>
    ''' Lays out the controls in one of two modes. With the grid, the panel fills down to the
    ''' splitter, the picture box fills the panel below the toolbar, and the grid fills below the
    ''' splitter. Without it, the panel takes the whole client area and the grid is hidden. For
    ''' example, a splitter top of 300 and a toolbar 28 high give a picture box 272 high.
    ''' </summary>
    Private Sub RefreshFormObj()
        If Me.mLstChartInfo.bShowDataGrid Then
            With Me.PanelPicture
                .Top = 0
                .Left = 0
                .Width = Me.ClientSize.Width
                .Height = Me.Splitter1.Top
            End With

            With Me.piclstchart
                .Top = Me.ToolBar.Height
                .Left = Me.PanelPicture.Left
                .Width = Me.ClientSize.Width
                .Height = Me.PanelPicture.Height - .Top
                .Refresh()
            End With

            With Me.DataGrid
                .Top = Me.Splitter1.Bottom
                .Left = 0
                .Width = Me.ClientSize.Width
                .Height = Me.ClientSize.Height - Me.Splitter1.Bottom
            End With
        Else
            With Me.PanelPicture
                .Top = 0
                .Left = 0
                .Width = Me.ClientSize.Width
                .Height = Me.ClientSize.Height
            End With

            With Me.piclstchart
                .Top = Me.ToolBar.Height
                .Left = Me.PanelPicture.Left
                .Width = Me.ClientSize.Width
                .Height = Me.PanelPicture.Height - .Top
                .Refresh()
            End With

            Me.DataGrid.Hide()
        End If
        ' Keeps the page combo 10 pixels from the right edge and hides it when it would reach the
        ' right side of btnRefresh.
        With Me.cbxPageNo
            .Left = Me.ClientSize.Width - .Width - 10
            If .Left <= Me.btnRefresh.Left + Me.btnRefresh.Width Then
                .Visible = False
            Else
                .Visible = True
            End If
        End With
        Call mkcbxPageNo()
    End Sub

    ''' <summary>
    ''' Builds a fresh PrintDocument titled with the chart's first title and using the global page
    ''' settings; Print, PrintPreview and PrintDirect all call it first.
    ''' </summary>
    Public Sub PrepareToPrint()
        mPD = New System.Drawing.Printing.PrintDocument
        mPD.DocumentName = Me.mLstChartInfo.ChartTitle1.Text
        mPD.DefaultPageSettings = DBReportGlobal.gPageSettings
        ' Both handlers are attached to PrintPage, so the chart is drawn on each page event.
        ' HasMorePages is left False, so the document is one page.
        AddHandler mPD.PrintPage, AddressOf mPD_BeginPrint
        AddHandler mPD.PrintPage, AddressOf mPD_PrintPage
    End Sub

    Private Sub mPD_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e
            ' Uses the same DrawChart routine as the screen paths, with the print event args as
            ' the drawing target.
            Call LstChartUtil.DrawChart(e, e.Graphics, Me.mLstChartInfo)
        End With
    End Sub

    Private Sub mPD_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    End Sub

    ''' <summary>
    ''' Opens the standard preview dialog for a new document. It finds the dialog's preview control
    ''' and toolbar by type name, then hides some toolbar items before showing it.
    ''' </summary>
    Public Sub PrintPreview(ByVal e As System.EventArgs)
        Dim ppDialog As New PrintPreviewDialog
        Dim ppCtrl As New PrintPreviewControl
        Dim tbar As New ToolBar
        Dim bar As Windows.Forms.ToolBarButton
        Dim obj As Control
        Dim a As String

        Call Me.PrepareToPrint()

        With ppDialog
            a = Space(0)
            a &= "Count=" & .Controls.Count & vbCrLf
            For Each obj In .Controls
                a &= TypeName(obj) & vbCrLf
                If TypeName(obj) = "PrintPreviewControl" Then
                    ppCtrl = obj
                End If
                If TypeName(obj) = "ToolBar" Then
                    tbar = obj
                End If
            Next
            a &= "PrintPreviewControl:" & ppCtrl.ToString & vbCrLf
            a &= "ToolBar:" & tbar.ToString & vbCrLf
            a &= "<<PrintPreviewControl>>Count=" & ppCtrl.Controls.Count & vbCrLf
            For Each obj In ppCtrl.Controls
                a &= obj.ToString & vbCrLf
            Next
            a &= "<<ToolBar.Controls>>Count=" & tbar.Controls.Count & vbCrLf
            For Each obj In tbar.Controls
                a &= obj.ToString & vbCrLf
            Next
            a &= "<<ToolBar.Buttons>>Count=" & tbar.Buttons.Count & vbCrLf
            For Each bar In tbar.Buttons
                a &= bar.ToString & vbCrLf
            Next

            ' Hides the first three toolbar child controls, and toolbar buttons 3 to 7, only when
            ' there are enough of them, so a shorter collection is left as it is.
            If tbar.Controls.Count > 2 Then
                tbar.Controls.Item(0).Visible = False
                tbar.Controls.Item(1).Visible = False
                tbar.Controls.Item(2).Visible = False
            End If
            If tbar.Buttons.Count > 7 Then
                tbar.Buttons.Item(3).Visible = False
                tbar.Buttons.Item(4).Visible = False
                tbar.Buttons.Item(5).Visible = False
                tbar.Buttons.Item(6).Visible = False
                tbar.Buttons.Item(7).Visible = False
            End If

            .Document = mPD

            .ShowDialog()
            ' The dialog and the document are both disposed after the preview closes; the next
            ' preview or print builds a new document through PrepareToPrint.
            .Dispose()
            mPD.Dispose()
        End With


    End Sub

    ''' <summary>
    ''' Prints only when the user confirms the print dialog with OK; any other result prints
    ''' nothing.
    ''' </summary>
    Public Sub Print(ByVal e As System.EventArgs)
        Dim PD As New PrintDialog
        Dim DResult As Windows.Forms.DialogResult = Nothing

        PrepareToPrint()

        With PD
            .Document = mPD
            DResult = .ShowDialog()
            If DResult = Windows.Forms.DialogResult.OK Then
                mPD.Print()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Prints without a dialog, to the printer settings the caller passes.
    ''' </summary>
    Public Sub PrintDirect(ByVal ps As System.Drawing.Printing.PrinterSettings)
        Call Me.PrepareToPrint()
        Me.mPD.PrinterSettings = ps
        Call Me.mPD.Print()
    End Sub

    ''' <summary>
    ''' LoadFormObj resets these three flags to False.
    ''' </summary>
    Public mChartSettingIsChange As Boolean
    Public mQC5LLimitsIsChange As Boolean
    Public mQCDataIsChange As Boolean

    ''' <summary>
    ''' Collects Cpk, average and standard deviation from the settings into a text summary, then
    ''' redraws the chart.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim UWL, LWL, CPK, AVG, SD As Double
        UWL = 0 : LWL = 0
        Dim dt As New DataTable
        Dim a As String
        Dim AVG25, SD25 As Double
        AVG25 = 0 : SD25 = 0

        UWL = Me.mLstChartInfo.Limit5L.LimitUWL.Data
        LWL = Me.mLstChartInfo.Limit5L.LimitLWL.Data
        dt = Me.mLstChartInfo.DataTable

        Dim UWLLWL0 As Boolean
        If LWL = 0 Or UWL = 0 Then
            UWLLWL0 = True
        Else
            UWLLWL0 = False
        End If

        With Me.mLstChartInfo
            CPK = .JALVANORSettingInfo.Cpk : AVG = .JALVANORSettingInfo.AVG : SD = .JALVANORSettingInfo.SD
            AVG25 = .JALVANORSettingInfo.AVG25 : SD25 = .JALVANORSettingInfo.SD25
        End With

        a = Space(0)
        a &= "CPK=" & CPK & vbCrLf
        a &= "AVG=" & AVG & vbCrLf
        a &= "SD=" & SD
        ' The 25-point average and SD lines are added only when at least one of them is nonzero.
        If AVG25 = 0 And SD25 = 0 Then
        Else
            a &= vbCrLf & "AVG(25)=" & AVG25 & vbCrLf
            a &= "SD(25)=" & SD25
        End If

        Dim myGraphics As Graphics
        ' Draws straight onto the picture box through a temporary Graphics, which is disposed at
        ' once; the next Paint event redraws from the same info anyway.
        myGraphics = piclstchart.CreateGraphics
        Call LstChartUtil.DrawChart(piclstchart, myGraphics, Me.mLstChartInfo)
        myGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Resizing the form reruns the full layout, including rebuilding the page list.
    ''' </summary>
    Private Sub frmlstchart_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Me.RefreshFormObj()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Moving the splitter changes the panel and grid heights, so the layout is recomputed.
    ''' </summary>
    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        Me.RefreshFormObj()
    End Sub

    Private Sub piclstchart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles piclstchart.Paint
        ' Painting before LoadFormObj finishes would draw incomplete chart info, so it is skipped.
        If Me.mbLoadFormObjOK Then
            Call LstChartUtil.DrawChart(Me.piclstchart, e.Graphics, Me.mLstChartInfo)
        End If
    End Sub

    Private Sub cbxPageNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPageNo.SelectedIndexChanged
        If Me.mbLoadFormObjOK Then
            ' Val turns the combo text into the page number, and the chart is redrawn for that
            ' page at once.
            Me.mLstChartInfo.CurPageNo = Val(Me.cbxPageNo.Text)
            With Me.piclstchart
                Dim myGraphics As Graphics
                myGraphics = Me.piclstchart.CreateGraphics

                Call LstChartUtil.DrawChart(Me.piclstchart, myGraphics, Me.mLstChartInfo)
                myGraphics.Dispose()
            End With
        Else
            Console.WriteLine("FirstTime -- cbxPageNo_SelectedIndexChanged")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the page combo with items 1 to MaxPageNo and selects CurPageNo. An out-of-range
    ''' CurPageNo selects the last page: with MaxPageNo 3 and CurPageNo 5 the index is 2. With no
    ''' pages the index becomes -1, which clears the selection.
    ''' </summary>
    Private Sub mkcbxPageNo()
        Dim i As Integer
        Me.cbxPageNo.Items.Clear()
        If Me.mLstChartInfo.MaxPageNo > 0 Then
            For i = 1 To Me.mLstChartInfo.MaxPageNo
                Me.cbxPageNo.Items.Add(i)
            Next
        Else
            Me.cbxPageNo.Text = 0
        End If

        If Me.mLstChartInfo.CurPageNo > 0 And Me.mLstChartInfo.CurPageNo <= Me.mLstChartInfo.MaxPageNo Then
            Me.cbxPageNo.SelectedIndex = Me.mLstChartInfo.CurPageNo - 1
        Else
            Me.cbxPageNo.SelectedIndex = Me.mLstChartInfo.MaxPageNo - 1
        End If
    End Sub

    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        'Second, start a print preview instance.
        Call PrintPreview(e)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Gives the panel and picture box a first layout from the splitter's designed position,
    ''' whatever the grid mode; RefreshFormObj later applies the mode-specific layout.
    ''' </summary>
    Private Sub frmlstchart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With PanelPicture
            .Top = 0
            .Left = 0
            .Width = Me.ClientSize.Width
            .Height = Me.Splitter1.Top
        End With

        With piclstchart
            .Top = ToolBar.Height
            .Left = PanelPicture.Left
            .Width = Me.ClientSize.Width
            .Height = Me.PanelPicture.Height - .Top
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Exits unless there is at least one series and the first series has points, since the hit
    ''' test needs point rectangles from a previous draw.
    ''' </summary>
    Private Sub piclstchart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles piclstchart.MouseDown
        If Me.mLstChartInfo.aDataSeriesYInfo_l = 0 Then
            Exit Sub
        End If
        If mLstChartInfo.aDataSeriesYInfo(0).aDataPoint Is Nothing Then
            Exit Sub
        End If

        Dim i, j, k As Integer
        Dim a As String
        Dim row As Data.DataRow
        Dim RowIndex As Integer
        Dim PointX, PointY As Double
        Dim PageNo, SeqNo As Integer

        a = Space(0)
        a &= "MainForm Location=" & Me.ParentForm.Left & "," & Me.ParentForm.Top & Me.ParentForm.Size.ToString & vbCrLf
        a &= "Form Location=" & Me.Left & "," & Me.Top & Me.Size.ToString & vbCrLf
        a &= "Panel Location=" & Me.PanelPicture.Left & "," & Me.PanelPicture.Top & Me.PanelPicture.Size.ToString & vbCrLf
        a &= "Picturbox Location=" & Me.piclstchart.Left & "," & Me.piclstchart.Top & Me.piclstchart.Size.ToString & vbCrLf

        a &= "DataPoint1=" & mLstChartInfo.aDataSeriesYInfo(0).aDataPoint(0).RectF.ToString & vbCrLf

        PointX = Control.MousePosition.X : PointY = Control.MousePosition.Y
        a &= "MouseLocation=" & Control.MousePosition.ToString & vbCrLf
        a &= "e=" & e.X & "," & e.Y

        ' Hit-tests the click, in picture-box coordinates, against every point rectangle of every
        ' series, with edges counted as inside.
        With mLstChartInfo
            For k = 0 To .aDataSeriesYInfo_l - 1
                With .aDataSeriesYInfo(k)
                    If Not .aDataPoint Is Nothing Then
                    For i = 0 To UBound(.aDataPoint)
                        With .aDataPoint(i)
                            If e.X >= .RectF.Left And e.X <= .RectF.Right And e.Y >= .RectF.Top And e.Y <= .RectF.Bottom Then
                                RowIndex = .DataRowIndex
                                PageNo = Me.mLstChartInfo.CurPageNo
                                ' Points are numbered from 1 within the current page. Clicking the
                                ' third point on page 2 looks for the row with PageNo 2 and Seq 3.
                                SeqNo = i + 1
                                With Me.mLstChartInfo.DataTable
                                    RowIndex = 0
                                    For j = 0 To .Rows.Count - 1
                                        row = .Rows(j)
                                        ' The first row that matches becomes the grid's only
                                        ' selected and current row; the search then stops for that
                                        ' point.
                                        If row("PageNo") = PageNo And row("Seq") = SeqNo Then
                                            RowIndex = j
                                            With Me.DataGrid
                                                .UnSelect(.CurrentRowIndex)
                                                .CurrentRowIndex = RowIndex
                                                .Select(RowIndex)
                                            End With
                                            Exit For
                                        End If
                                    Next
                                End With
                            End If
                        End With
                    Next
                    End If
                End With
            Next
        End With


    End Sub

    ''' <summary>
    ''' Shows a hand cursor over any chart point and the default cursor elsewhere.
    ''' </summary>
    Private Sub piclstchart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles piclstchart.MouseMove
        If Not Me.mbLoadFormObjOK Then
            Exit Sub
        End If
        Dim i, k As Integer
        Dim a As String
        Dim isChart As Boolean

        a = Space(0)

        With mLstChartInfo
            For k = 0 To .aDataSeriesYInfo_l - 1
                With .aDataSeriesYInfo(k)
                    ' A series with no points ends the check, leaving the cursor as it was.
                    If .aDataPoint Is Nothing Then
                        Exit Sub
                    End If
                    For i = 0 To UBound(.aDataPoint)
                        With .aDataPoint(i)
                            If (e.X >= .RectF.Left And e.X <= .RectF.Right) And (e.Y >= .RectF.Top And e.Y <= .RectF.Bottom) Then
                                Me.piclstchart.Cursor = Cursors.Hand
                                Exit Sub
                            End If
                        End With
                    Next
                End With
            Next
        End With
        Me.piclstchart.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the expanded state of each grid row, then the grid's column names and the values of
    ''' every row, in two message boxes. Its late-bound calls need DataSource to be the DataTable
    ''' bound in LoadFormObj.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim a As String
        Dim j, k As Integer
        Dim dc As Data.DataColumn
        Dim dr As Data.DataRow

        a = Space(0)
        With Me.DataGrid
            .Refresh()
            a = "IsExpanded:" & vbCrLf
            For j = 0 To .DataSource.rows.count - 1
                a &= Space(4) & "[" & j & "]" & .IsExpanded(j) & vbCrLf
                ' Sets the grid caption to the table name; it is set again for each row, with the
                ' same value.
                .CaptionText = "CaptionText " & .DataSource.tablename
            Next
        End With
        Call MsgBox(a)

        a = Space(0)
        With Me.DataGrid.DataSource
            a &= "欄位列舉:" & vbCrLf
            j = 0
            For Each dc In .Columns
                a &= Space(4) & "[" & j & "]" & dc.ColumnName & vbCrLf
                j += 1
            Next
            a &= "資料列舉:" & vbCrLf
            j = 0
            For Each dr In .Rows
                a &= Space(4) & "[" & j & "]"
                For k = 0 To .Columns.Count - 1
                    a &= dr(k) & ","
                Next
                a &= vbCrLf
                j += 1
            Next
        End With
        Call MsgBox(a)

    End Sub

    ''' <summary>
    ''' Every toolbar button opens the print preview, whichever one is clicked.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Call PrintPreview(e)
    End Sub

    Private Sub PanelPicture_Paint(ByVal Sender As System.Object, ByVal e As PaintEventArgs) Handles PanelPicture.Paint
    End Sub

    Public mByte() As Byte
    Public mPicBitMap As Bitmap
End Class
