' SCRATCH: placeholders so the build gets through while the real code is written. Each piece is removed when its real file lands.
Partial Public Class DrawUtil
    Public Sub DrawDataSymbol(ByVal g As Graphics, ByVal p As PointF, ByVal s As DataSymbol, ByVal r As Rectangle)
        Throw New NotImplementedException()
    End Sub
    Partial Public Class Label
        Public Enum LabelAlignEnum
            Left = 1
            Center = 2
            Right = 3
        End Enum
        Public Sub DrawLabelInRectangle(ByVal g As Graphics, ByVal r As Rectangle, ByRef y As Double)
            Throw New NotImplementedException()
        End Sub
    End Class
End Class

Partial Public Class ChartReport
    Partial Public Class ChartReportDef
        Public Sub Layout(ByRef r As DBReportInfoUtil.DBReportInfoReport, ByVal t As Object, ByVal g As Graphics)
            Throw New NotImplementedException()
        End Sub
        Public Sub DrawDataSeries(ByVal g As Graphics, ByVal k As String)
            Throw New NotImplementedException()
        End Sub
        Public Sub DrawCursorLine(ByVal g As Graphics, ByVal k As String)
            Throw New NotImplementedException()
        End Sub
    End Class
End Class

Partial Public Class TextReportUtil
    Partial Public Class TextReportDef
        Public Sub PageLayout(ByVal t As Object, ByVal g As Graphics)
            Throw New NotImplementedException()
        End Sub
    End Class
End Class

Partial Public Module LstChartUtil
    Public Sub PrepareToDraw(ByVal i As LstChartInfo, ByVal t As Object, ByRef g As Graphics)
        Throw New NotImplementedException()
    End Sub
    Public Sub DrawDataSeries(ByVal i As LstChartInfo, ByRef g As Graphics)
        Throw New NotImplementedException()
    End Sub
End Module
