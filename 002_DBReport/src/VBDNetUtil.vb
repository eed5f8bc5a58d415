Imports System.Diagnostics

Public Class VBDNetUtil

    ''' <summary>
    ''' Handle of the top-level window with this class name and caption (either may be Nothing), or 0.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32")>
    Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    End Function

    ''' <summary>
    ''' Ends this process when another copy of the same program is already running.
    ''' </summary>
    Public Sub CheckForPreviousInstanceAndExit()
        Dim tmpCurrent As Process = Process.GetCurrentProcess()
        Dim tmpProcess As Process

        For Each tmpProcess In Process.GetProcesses()
            If tmpProcess.Id <> tmpCurrent.Id AndAlso IsSameProgram(tmpProcess, tmpCurrent) Then
                End
            End If
        Next
    End Sub

    ' Under Mono every program runs as "mono <program>.exe", so where /proc is there, the command lines are compared:
    ' the same runtime, running the same program file.
    Private Function IsSameProgram(ByVal tmpProcess As Process, ByVal tmpCurrent As Process) As Boolean
        Dim tmpExeName As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        Dim tmpArgs(), tmpOwnArgs() As String

        If Not IO.File.Exists("/proc/self/cmdline") Then
            Return String.Equals(tmpProcess.ProcessName, tmpCurrent.ProcessName, StringComparison.OrdinalIgnoreCase)
        End If
        Try
            tmpArgs = IO.File.ReadAllText("/proc/" & tmpProcess.Id & "/cmdline").Split(ChrW(0))
            tmpOwnArgs = IO.File.ReadAllText("/proc/self/cmdline").Split(ChrW(0))
            Return IO.Path.GetFileName(tmpArgs(0)) = IO.Path.GetFileName(tmpOwnArgs(0)) AndAlso _
                tmpArgs.Skip(1).Any(Function(s) String.Equals(IO.Path.GetFileName(s), tmpExeName, StringComparison.OrdinalIgnoreCase))
        Catch
            Return False
        End Try
    End Function

End Class
