' Prepares the current report's shared PrintDocument and sends it to either a preview dialog or
' the printer. PrepareToPrint checks that the current report has rows and copies its data view
' into the text report table. It then builds a fresh PrintDocument with the report's page settings
' and attaches two PrintPage handlers, chosen by whether the report type is TEXT. PrintPreview and
' PrintToPrinter both call it first and stop if it returns False. Text reports keep a page counter
' and row cursor on TextReportDef across PrintPage events, while chart reports always print as one
' page.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Public Module PrintUtil

    Public Function PrepareToPrint() As Boolean

        Dim VBC As New DBUtil
        Dim r As DBReportInfoUtil.DBReportInfoReport

        ' The report is found by CurReportIndex, and every PrintPage handler repeats this lookup,
        ' so the index must stay unchanged until printing or preview ends.
        r = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
        ' A missing view and a view with zero rows both show the same message and return False, so
        ' callers open no dialog.
        If r.ReportDataTable.DefaultView Is Nothing Then
            MsgBox("No Data for Report [" & r.Name & "]!", MsgBoxStyle.Exclamation, Application.ProductName)
            Return False
        ElseIf r.ReportDataTable.DefaultView.Count = 0 Then
            MsgBox("No Data for Report [" & r.Name & "]!", MsgBoxStyle.Exclamation, Application.ProductName)
            Return False
        End If

        'Copy ReportDataTable to TextReportDataTable
        VBC.CopyDataViewToDataTable(r.ReportDataTable.DefaultView, r.TextReportDef.TextReportDataTable)

        With gDBReportInfo
            ' A new PrintDocument on each call starts with no handlers, so the handlers attached
            ' below do not pile up across repeated previews or prints.
            .pd = Nothing
            .pd = New Printing.PrintDocument
            .pd.DocumentName = .aReport(.CurReportIndex).Name
        End With

        'prepare report layout settings
        With r

            Dim tp As TextReportUtil.TextReportDef = .TextReportDef
            ' The cursor and page counter are reset before the first page event, so each job
            ' starts from the report's beginning.
            tp.CurRowIndexInReportDataTable = -1
            tp.CurPageNo = 0
            gDBReportInfo.pd.DefaultPageSettings = tp.PageSettings

            If UCase(r.ReportType) = "TEXT" Then
                With r.TextReportDef
                    .CurRowIndexInReportDataTable = -1
                    .CurPageNo = 0
                    gDBReportInfo.pd.DefaultPageSettings = .PageSettings
                End With

                ' Both handlers hang on PrintPage and run in the order added, so PageLayout runs
                ' before DrawPage on every page, not once per job.
                AddHandler gDBReportInfo.pd.PrintPage, AddressOf PD_TextReportBeginPrint
                AddHandler gDBReportInfo.pd.PrintPage, AddressOf PD_TextReportPrintPage
            Else
                With r.ChartReportDef
                    gDBReportInfo.pd.DefaultPageSettings = .PageSettings
                End With

                ' Chart reports use the same two-handler pattern, with an empty first handler.
                AddHandler gDBReportInfo.pd.PrintPage, AddressOf PD_ChartReportBeginPrint
                AddHandler gDBReportInfo.pd.PrintPage, AddressOf PD_ChartReportPrintPage
            End If

        End With
        Return True
    End Function

    'Preview report
    Sub PrintPreview(ByVal e As EventArgs)
        Dim PPV As New PrintPreviewDialog
        Dim c As Control
        Dim s As String
        Dim PreviewControl As New PrintPreviewControl
        Dim Tb As New ToolBar
        Dim TS As ToolStrip = Nothing

        If PrepareToPrint() = False Then Exit Sub

        With PPV
            s = VB.Space(0) & _
                "Count=" & .Controls.Count & vbCrLf

            For Each c In .Controls
                s = s & TypeName(c) & vbCrLf
                ' The preview control and ToolStrip are found by type name among the dialog's own
                ' controls.
                If TypeName(c) = "PrintPreviewControl" Then PreviewControl = CType(c, PrintPreviewControl)
                If TypeName(c) = "ToolStrip" Then TS = CType(c, ToolStrip)
                ' Tb starts as a new empty ToolBar, so the button check below finds zero buttons
                ' when the dialog has no ToolBar.
                If TypeOf c Is ToolBar Then Tb = CType(c, ToolBar)
            Next c

            If PreviewControl IsNot Nothing Then
                s &= "PrintPreviewControl:" & _
                PreviewControl.ToString & "" & vbCrLf
            End If
            If TS IsNot Nothing Then
                s &= "ToolStrip:" & TS.ToString() & "" & vbCrLf
            End If

            If PreviewControl IsNot Nothing Then
                s &= "<<PrintPreviewControl>>Count=" & PreviewControl.Controls.Count & "" & vbCrLf
                For Each c In PreviewControl.Controls
                    s &= c.ToString & "" & vbCrLf
                Next
            End If

            If TS IsNot Nothing Then
                s &= "<<ToolStrip.Controls>>Count=" & TS.Controls.Count & "" & vbCrLf

                For Each c In TS.Controls
                    s &= c.ToString & "" & vbCrLf
                Next
                ''- Open/Exit - PrintSetup - Zoom - PageSetup- Navigation within Pages(First,Previous,Next,Last)- Print 
                TS.Items(3).Visible = False
                TS.Items(4).Visible = False
                TS.Items(5).Visible = False
                TS.Items(6).Visible = False
                TS.Items(7).Visible = False
                TS.Items(8).Visible = False
                TS.Items(9).Visible = False
                ' With gVersionMode 0, the first ToolStrip item is disabled, matching the ToolBar
                ' case below.
                If gVersionMode = 0 Then
                    TS.Items(0).Enabled = False
                End If
            End If
            ' A dialog with a ToolBar (as under Mono) has its Print button first.
            If gVersionMode = 0 And Tb.Buttons.Count > 0 Then Tb.Buttons(0).Enabled = False

            ' The document is assigned only after the toolbar changes, and ShowDialog blocks while
            ' the preview renders pages through the attached handlers.
            .Document = gDBReportInfo.pd
            .ShowDialog()
        End With

    End Sub

    Sub PrintToPrinter()
        Dim pd As New PrintDialog
        Dim r As DialogResult

        If PrepareToPrint() = False Then Exit Sub

        With pd
            .Document = gDBReportInfo.pd
            r = .ShowDialog()

            ' Printing starts only on OK; any other result leaves the prepared document unprinted.
            If r = Windows.Forms.DialogResult.OK Then
                System.Windows.Forms.Application.DoEvents()
                gDBReportInfo.pd.Print()
            End If

        End With
    End Sub

    Public Sub PD_ChartReportBeginPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)

    End Sub

    Public Sub PD_ChartReportPrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)
        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).ChartReportDef
            Dim r As DBReportInfoUtil.DBReportInfoReport = gDBReportInfo.aReport(gDBReportInfo.CurReportIndex)
            .Layout(r, e, e.Graphics)
            .DrawChart(r, e, e.Graphics)
        End With
        ' A chart always fits one page, so no further PrintPage event follows.
        e.HasMorePages = False

    End Sub
    Public Sub PD_TextReportBeginPrint(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)
        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).TextReportDef
            .PageLayout(e, e.Graphics)
        End With
    End Sub
    Public Sub PD_TextReportPrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs)
        With gDBReportInfo.aReport(gDBReportInfo.CurReportIndex).TextReportDef
            ' The counter is raised before drawing, so the first page is drawn with CurPageNo 1.
            .CurPageNo += 1
            .DrawPage(e, e.Graphics, gVersionMode, gLanguage)
            ' With 25 rows, the last index is 24. Once DrawPage leaves the cursor at 24 or beyond,
            ' printing stops and both values reset for the next job. Otherwise HasMorePages raises
            ' another PrintPage event, and both text handlers run again.
            If .CurRowIndexInReportDataTable >= .TextReportDataTable.Rows.Count - 1 Then
                ' No more pages
                e.HasMorePages = False
                .CurRowIndexInReportDataTable = -1
                .CurPageNo = 0
            Else
                ' Yes, more pages exist
                e.HasMorePages = True

            End If
        End With
    End Sub

End Module
