Partial Public Class TextReportUtil
    Partial Public Class TextReportDef
        ''' <summary>
        ''' Lays out a page of the print target (a PrintPageEventArgs) before DrawPage: the printing
        ''' area is the page inside its margins, the gaps are 0.5% of its width and 1% of its height
        ''' (as on a chart page), the top holds each title plus GapY, the bottom the page number, the
        ''' body the rest less GapY, and the columns stand side by side from the body's left edge,
        ''' GapX apart, each as wide as mkWidth makes it and as tall as the body.
        ''' </summary>
        Public Sub PageLayout(ByVal tmpDrawTarget As Object, ByVal tmpGraphics As System.Drawing.Graphics)
            Dim tmpTopHeight As Double = 0
            Dim tmpBottomHeight As Double
            Dim tmpLeft As Double
            Dim tmpLabel As New DrawUtil.Label

            Me.rectPagePrinting = CType(tmpDrawTarget, Printing.PrintPageEventArgs).MarginBounds
            Me.GapX = Me.rectPagePrinting.Width * 0.005
            Me.GapY = Me.rectPagePrinting.Height * 0.01

            If Len(Me.Title1.Text) > 0 Then
                tmpTopHeight = tmpTopHeight + Me.Title1.MeasureTextSizeF(tmpGraphics).Height + Me.GapY
            End If
            If Len(Me.Title2.Text) > 0 Then
                tmpTopHeight = tmpTopHeight + Me.Title2.MeasureTextSizeF(tmpGraphics).Height + Me.GapY
            End If
            ' The page number is drawn in this font by DrawPageBottom.
            tmpLabel.Text = "0"
            tmpLabel.Font = New Font("Arial", 10, FontStyle.Regular)
            tmpBottomHeight = tmpLabel.MeasureTextSizeF(tmpGraphics).Height

            With Me.rectPagePrinting
                Me.rectPageTop = New Rectangle(.Left, .Top, .Width, tmpTopHeight)
                Me.rectPageBottom = New Rectangle(.Left, .Bottom - tmpBottomHeight, .Width, tmpBottomHeight)
                Me.rectPageBody = New Rectangle(.Left, Me.rectPageTop.Bottom, .Width, _
                                                Me.rectPageBottom.Top - Me.GapY - Me.rectPageTop.Bottom)
            End With

            If IsNothing(Me.aColumnDef) Then Exit Sub
            tmpLeft = Me.rectPageBody.Left
            For Each tmpReportColumnDef As TextReportUtil.ReportColumnDef In Me.aColumnDef
                tmpReportColumnDef.mkWidth(tmpGraphics)
                tmpReportColumnDef.rectColumn = New Rectangle(tmpLeft, Me.rectPageBody.Top, tmpReportColumnDef.Width, Me.rectPageBody.Height)
                tmpLeft = tmpReportColumnDef.rectColumn.Right + Me.GapX
            Next
        End Sub
    End Class
End Class
