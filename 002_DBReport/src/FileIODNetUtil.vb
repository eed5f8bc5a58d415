' Deletes a file or a directory, then polls for up to a given number of seconds until the path no
' longer exists, and returns whether the removal was seen. Both methods follow the same pattern:
' check existence, delete, then loop on DateDiff against a start time. Inside the loop,
' Application.DoEvents keeps the window processing messages during the wait.
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.IO


Public Class FileIODNetUtil


    Public Function RemoveFile(ByVal tmpFilePath As String, Optional ByVal tmpTimeout As Long = 5) As Boolean
        Dim mStime As Date
        Dim mETime As Date
        Dim mbCheckResult As Boolean
        ' A path that is already absent returns False, the same result as a timeout, so a caller
        ' cannot tell the two cases apart.
        If System.IO.File.Exists(tmpFilePath) = False Then
            Return False
        Else
            ' There is no exception handling here, so a file that is in use or not permitted to be
            ' deleted throws out of this method.
            System.IO.File.Delete(tmpFilePath)

            mStime = Now
            mETime = Now
            mbCheckResult = False
            ' With a timeout of 0 or less the loop body never runs, and the result is False even
            ' when the delete succeeded.
            Do While DateDiff([DateInterval].Second, mStime, mETime) < tmpTimeout
                If Not System.IO.File.Exists(tmpFilePath) Then
                    mbCheckResult = True
                    Exit Do
                Else
                    Application.DoEvents()
                End If
                mETime = Now
            Loop

            If mbCheckResult Then
                Return True
            Else
                Return False
            End If

        End If

    End Function

    Public Function RemoveDir(ByVal tmpDirPath As String, Optional ByVal tmpIsRecursive As Boolean = True, Optional ByVal tmpTimeout As Long = 5) As Boolean
        Dim mStime As Date
        Dim mETime As Date
        Dim mbCheckResult As Boolean

        Dim mException As System.IO.IOException

        If System.IO.Directory.Exists(tmpDirPath) = False Then
            Return False
        Else

            Try
                ' With tmpIsRecursive False, a non-empty directory throws an IOException, which is
                ' caught below. Other exception types, such as access denial, propagate to the
                ' caller.
                System.IO.Directory.Delete(tmpDirPath, tmpIsRecursive)

            Catch mException
                MsgBox("無法移除目錄[" & tmpDirPath & "]!" & vbNewLine & "錯誤原因:" & mException.Message, MsgBoxStyle.Critical, "Error--RemoveDir()")
                Return False
            Finally

            End Try

            mStime = Now
            mETime = Now
            mbCheckResult = False
            Do While DateDiff([DateInterval].Second, mStime, mETime) < tmpTimeout
                If Not System.IO.Directory.Exists(tmpDirPath) Then
                    mbCheckResult = True
                    Exit Do
                Else
                    Application.DoEvents()
                End If
                mETime = Now
            Loop

            ' On success a box reports the elapsed whole seconds, and on timeout a failure box is
            ' shown. Both boxes appear regardless of MLDNetUtil settings.
            If mbCheckResult Then
                MsgBox("RemovDir OK, Time= " & DateDiff([DateInterval].Second, mStime, mETime))
                Return True
            Else
                MsgBox("目錄移除失敗(" & tmpDirPath & ")")
                Return False
            End If

        End If

    End Function

End Class
