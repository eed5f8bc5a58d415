Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Public Class clsOutputGateWayUtil

''複合式訊息輸出函式
    Public Shared Function Output(ByVal tmpMessage As String, ByVal tmpMsgBoxStyle As MsgBoxStyle, ByVal tmpTitle As String, Optional ByVal tmpSpecTargetUrl As String = "") As Boolean

        ' MsgBoxResult is converted to Boolean, and every member of that enum is nonzero, so any
        ' button returns True.
        If MsgBox(tmpMessage, tmpMsgBoxStyle, tmpTitle) Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
