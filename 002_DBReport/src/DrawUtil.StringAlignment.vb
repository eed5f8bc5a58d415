Partial Public Class DrawUtil

    ''' <summary>Label.Alignment: 1 left, 2 centre, 3 right.</summary>
    Public Enum StringAlignment
        Near = 1
        Center = 2
        Far = 3
    End Enum

End Class
