' SCRATCH: placeholders so the build gets through while the real code is written. Each piece is removed when its real file lands.
Public Module QueryUtil
    Public Class clsQueryDateTimeFieldDef
        Public Value As Integer
        Public InitValue As Integer
        Public IsHide As Boolean
        Public IsFixed As Boolean
    End Class
    Public Class clsQueryDateTimeDef
        Public Year As New clsQueryDateTimeFieldDef
        Public Month As New clsQueryDateTimeFieldDef
        Public Day As New clsQueryDateTimeFieldDef
        Public Hour As New clsQueryDateTimeFieldDef
        Public Miniute As New clsQueryDateTimeFieldDef
        Public Second As New clsQueryDateTimeFieldDef
        Public Function mkDateTimeStr() As String
            Throw New NotImplementedException()
        End Function
        Public Sub Copy(ByVal tmpTarget As clsQueryDateTimeDef)
            Throw New NotImplementedException()
        End Sub
    End Class
End Module

Public Module QueryForFormUtil
    Public Class QueryFieldDataDef
        Public FieldName As String
        Public FieldType As String
        Public DataLength As Integer
        Public InitValueOrMarco As String
        Public FieldData As String
        Public FieldPromptMsg As String
        Public PrefixOp As String
        Public Op As String
        Public IsEnabled As Boolean
        Public RuntimeDefaultChecked As Boolean
        Public bAutoCollectFieldDataList As Boolean
        Public aFieldDataList() As String
        Public Function Copy() As QueryFieldDataDef
            Throw New NotImplementedException()
        End Function
        Public Function FindInitFieldData(ByVal r As DBReportInfoUtil.DBReportInfoReport) As String
            Throw New NotImplementedException()
        End Function
        Public Sub mkAutoFieldDataList(ByVal r As DBReportInfoUtil.DBReportInfoReport)
            Throw New NotImplementedException()
        End Sub
        Public Sub mkToolStripQueryFieldDataButtons(ByVal ts As ToolStrip, ByVal i As Integer, ByVal il As ImageList)
            Throw New NotImplementedException()
        End Sub
        Public Sub SaveToolStripFieldDataButtons(ByVal ts As ToolStrip, ByVal i As Integer)
            Throw New NotImplementedException()
        End Sub
    End Class
    Public Class QueryVariable
        Public Name As String
        Public Type As String
        Public InitValue As String
        Public Content As String
        Public Length As Integer
        Public PromptText As String
        Public UIControl As String
        Public Style As String
        Public bMustInput As Boolean
        Public EmptyErrorMessage As String
        Public IsDisabled As Boolean
        Public Function FindInitFieldData(ByVal r As DBReportInfoUtil.DBReportInfoReport) As String
            Throw New NotImplementedException()
        End Function
        Public Sub mkAutoFieldDataList(ByVal r As DBReportInfoUtil.DBReportInfoReport)
            Throw New NotImplementedException()
        End Sub
        Public Sub mkToolStripQueryTextComboBoxButtons(ByVal c As ToolStripComboBox, ByVal b As Boolean)
            Throw New NotImplementedException()
        End Sub
        Public Sub SaveToolStripQueryTextButtons(ByVal ts As ToolStrip, ByVal n As String)
            Throw New NotImplementedException()
        End Sub
    End Class
    Public Class QueryDateTimeDefForForm
        Public Sub mkToolStripQueryDateTimeButtons(ByVal d As clsQueryDateTimeDef, ByVal o As Integer, ByVal t As Boolean, ByVal ts As ToolStrip, ByVal tip As ToolTip, ByVal a As Integer, ByVal b As Integer)
            Throw New NotImplementedException()
        End Sub
        Public Function SaveToolStripQueryDateTimeButtons(ByVal d As clsQueryDateTimeDef, ByVal o As Integer, ByVal t As Boolean, ByVal ts As ToolStrip, ByVal a As Integer, ByVal b As Integer) As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Module

Public Class MacroUtil
    Public Function SubstituteMacro(ByVal r As DBReportInfoUtil.DBReportInfoReport, ByVal s As String) As String
        Throw New NotImplementedException()
    End Function
End Class

Public Class DBReportSettingUtil
    Public Sub NewDBReportRuntimeForms(ByVal b As Boolean)
        Throw New NotImplementedException()
    End Sub
    Public Sub ReadDBReportSetSetting()
        Throw New NotImplementedException()
    End Sub
    Public Sub ReadDBReportOneGroupReportSetting(ByVal g As DBReportConfigClassUtil.DBReportGroup)
        Throw New NotImplementedException()
    End Sub
    Public Sub GetProjWksInfo(ByRef p As String, ByRef w As String)
        Throw New NotImplementedException()
    End Sub
    Public Function GetRealFilePath(ByVal p As String) As String
        Throw New NotImplementedException()
    End Function
    Public Function IsReportSettingsError(ByVal r As DBReportInfoUtil.DBReportInfoReport, ByVal b As Boolean, ByRef m As String) As Boolean
        Throw New NotImplementedException()
    End Function
End Class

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
