''' <summary>
''' Reads INI-style settings ([Section] headers, Key=Value lines) out of a text already in memory:
''' DBReport.set, a .cat file or a report's ReportSetting.
''' </summary>
Public Class SettingDNetUtil

    ''' <summary>
    ''' Returns the value of tmpKey inside section tmpSection (both matched without regard to case),
    ''' or tmpDefault when the section or the key is absent. Only the first '=' splits key and value.
    ''' </summary>
    Public Function ReadSettingString(ByVal tmpContent As String, ByVal tmpSection As String, ByVal tmpKey As String, ByVal tmpDefault As String) As String
        Dim tmpLine As String
        Dim tmpCurSection As String = Nothing
        Dim iPos As Integer

        If tmpContent Is Nothing Then Return tmpDefault
        For Each tmpLine In tmpContent.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            ' The value is kept as written, so a trailing blank (the " " blank mark) survives.
            If tmpLine.Trim().StartsWith("[") AndAlso tmpLine.Trim().EndsWith("]") Then
                tmpCurSection = tmpLine.Trim().Trim("["c, "]"c).Trim()
            ElseIf tmpCurSection IsNot Nothing AndAlso String.Compare(tmpCurSection, tmpSection, True) = 0 Then
                iPos = tmpLine.IndexOf("="c)
                If iPos > 0 AndAlso String.Compare(tmpLine.Substring(0, iPos).Trim(), tmpKey, True) = 0 Then
                    Return tmpLine.Substring(iPos + 1)
                End If
            End If
        Next
        Return tmpDefault
    End Function

End Class
