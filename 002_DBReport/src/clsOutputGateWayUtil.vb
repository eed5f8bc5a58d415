Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Public Class clsOutputGateWayUtil

''複合式訊息輸出函式
    Public Shared Function Output(ByVal tmpMessage As String, ByVal tmpMsgBoxStyle As MsgBoxStyle, ByVal tmpTitle As String, Optional ByVal tmpSpecTargetUrl As String = "") As Boolean

        ' A No or Cancel button counts as a refusal and returns False; any other
        ' button returns True.
        Dim tmpResult As MsgBoxResult = MsgBox(tmpMessage, tmpMsgBoxStyle, tmpTitle)
        If tmpResult <> MsgBoxResult.No AndAlso tmpResult <> MsgBoxResult.Cancel Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
