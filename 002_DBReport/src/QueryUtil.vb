''' <summary>
''' The date-time of a query: one part each for year, month, day, hour, minute and second.
''' </summary>
Public Module QueryUtil
    Public Class clsQueryDateTimeFieldDef
        Public Value As Integer
        Public InitValue As Integer
        ''' <summary>
        ''' A hidden part has no combo box on the query strip and keeps its Value.
        ''' </summary>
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

        ''' <summary>
        ''' yyyy/MM/dd HH:mm:ss, the text CDate("#...#") and TO_DATE(..., 'yyyy/mm/dd hh24:mi:ss') read.
        ''' </summary>
        Public Function mkDateTimeStr() As String
            mkDateTimeStr = Format(Me.Year.Value, "0000") & "/" & Format(Me.Month.Value, "00") & "/" & Format(Me.Day.Value, "00") & " " & _
                            Format(Me.Hour.Value, "00") & ":" & Format(Me.Miniute.Value, "00") & ":" & Format(Me.Second.Value, "00")
        End Function

        ''' <summary>
        ''' Copies Me into tmpTarget, part by part.
        ''' </summary>
        Public Sub Copy(ByVal tmpTarget As clsQueryDateTimeDef)
            CopyField(Me.Year, tmpTarget.Year)
            CopyField(Me.Month, tmpTarget.Month)
            CopyField(Me.Day, tmpTarget.Day)
            CopyField(Me.Hour, tmpTarget.Hour)
            CopyField(Me.Miniute, tmpTarget.Miniute)
            CopyField(Me.Second, tmpTarget.Second)
        End Sub

        Private Sub CopyField(ByVal tmpSource As clsQueryDateTimeFieldDef, ByVal tmpTarget As clsQueryDateTimeFieldDef)
            tmpTarget.Value = tmpSource.Value
            tmpTarget.InitValue = tmpSource.InitValue
            tmpTarget.IsHide = tmpSource.IsHide
            tmpTarget.IsFixed = tmpSource.IsFixed
        End Sub
    End Class
End Module
