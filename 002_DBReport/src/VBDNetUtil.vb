Imports System.Diagnostics

Public Class VBDNetUtil

    ''' <summary>
    ''' Handle of the top-level window with this class name and caption (either may be Nothing), or 0.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    ''' <summary>
    ''' Ends this process when another copy of the same program is already running.
    ''' </summary>
    Public Sub CheckForPreviousInstanceAndExit()
        Dim tmpCurrent As Process = Process.GetCurrentProcess()
        Dim tmpImage As String = Reflection.Assembly.GetEntryAssembly().Location
        Dim tmpProcess As Process

        For Each tmpProcess In Process.GetProcessesByName(tmpCurrent.ProcessName)
            If tmpProcess.Id <> tmpCurrent.Id AndAlso IsSameProgram(tmpProcess, tmpImage) Then
                End
            End If
        Next
    End Sub

    ' Under Mono every program's process is named "mono", so the command line tells the programs apart.
    Private Function IsSameProgram(ByVal tmpProcess As Process, ByVal tmpImage As String) As Boolean
        Dim tmpCmdLine As String = "/proc/" & tmpProcess.Id & "/cmdline"
        If Not IO.File.Exists(tmpCmdLine) Then Return True
        Try
            Return IO.File.ReadAllText(tmpCmdLine).Split(ChrW(0)).Any(Function(s) String.Equals(IO.Path.GetFileName(s), IO.Path.GetFileName(tmpImage), StringComparison.OrdinalIgnoreCase))
        Catch
            Return False
        End Try
    End Function

End Class
