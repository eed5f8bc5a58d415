Partial Public Class ChartReport

    ''' <summary>
    ''' Values of the chart settings as the editor names them.
    ''' </summary>
    Public Class Constant
        ''' <summary>DrawUtil.Label.Alignment: 1 left, 2 centre, 3 right.</summary>
        Public Enum enuChartTextAlignment
            Near = 1
            Center = 2
            Far = 3
        End Enum

        ''' <summary>Axis.AutoScaleMode: 1 auto, 0 user-defined.</summary>
        Public Enum enuAxisScaleMode
            Auto = 1
        End Enum
    End Class

    Partial Public Class Axis
        ''' <summary>AutoScaleMode: 1 auto, 0 user-defined.</summary>
        Public Enum e_AutoScaleMode
            Auto = 1
        End Enum
    End Class

End Class
