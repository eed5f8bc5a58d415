Imports System.IO
Imports System.Text

''' <summary>
''' Whole text files to and from strings, in the system's default encoding.
''' </summary>
Public Class StrTxtAryDNetUtil

    Public Function txt2str(ByVal tmpFilePath As String) As String
        Return File.ReadAllText(tmpFilePath, Encoding.Default)
    End Function

    Public Sub str2txt(ByVal tmpContent As String, ByVal tmpFilePath As String)
        File.WriteAllText(tmpFilePath, tmpContent, Encoding.Default)
    End Sub

End Class
