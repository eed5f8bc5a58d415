Imports DBReport

' ParseDBReportCommandLine reads the process's own command line and ends the process with End, so these tests run
' DBReport.exe as a child from the bin folder of a temporary project tree. Mono's --trace prints the key of every
' MLMsgBox call and the main window's LoadFormObj, which tells the message apart even where captions are alike.
Public Class StartupTests
    Implements IDisposable

    ''' <summary>
    ''' X11 client calls used by CloseWindow to deliver the same close request a window manager
    ''' sends, so the test can use the program's own close path.
    ''' </summary>
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal tmpName As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XInternAtom(ByVal tmpDisplay As IntPtr, ByVal tmpName As String, ByVal tmpOnlyIfExists As Boolean) As Long
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XSendEvent(ByVal tmpDisplay As IntPtr, ByVal tmpWindow As Long, ByVal tmpPropagate As Boolean, ByVal tmpMask As Long, ByVal tmpEvent As Byte()) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XCloseDisplay(ByVal tmpDisplay As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Standard output lines of the child most recently started by StartViewer, which Output joins
    ''' for the trace checks.
    ''' </summary>
    Private mOutput As Collections.Concurrent.ConcurrentQueue(Of String)
    Private mBin As String
    Private mRoot As String

    ' bin\DBReport.set, and Project\P1 with workstation W1 (group G1, report R1) and W2 (no DBReport.rpl).
    Public Sub New()
        ' Each test gets its own instance, and so its own folder under the temp path, which
        ' Dispose deletes again.
        Dim tmpRoot As String = Path.Combine(Path.GetTempPath(), "StartupTests" & Guid.NewGuid().ToString("N"))
        Dim tmpRpl As String = Path.Combine(tmpRoot, "Project", "P1", "cfg", "W1", "DBReport.rpl")
        Dim tmpConn

        mRoot = tmpRoot
        mBin = Path.Combine(tmpRoot, "bin")
        Directory.CreateDirectory(mBin)
        Directory.CreateDirectory(Path.Combine(tmpRoot, "Project", "P1", "cfg", "W1"))
        Directory.CreateDirectory(Path.Combine(tmpRoot, "Project", "P1", "cfg", "W2"))
        ' DBReport.set comes from the folder of the DBReport assembly and is copied next to where
        ' the child runs.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(VBDNetUtil).Assembly.Location), "DBReport.set"), Path.Combine(mBin, "DBReport.set"))
        ' A zero-length file is put at W1's settings path before opening it, and the tables are
        ' then built through that connection, so group G1 holds one enabled TEXT report R1.
        File.WriteAllBytes(tmpRpl, New Byte() {})
        tmpConn = OleDBDNetUtil.OpenMDBOleDbConnection(tmpRpl, "", "")
        For Each tmpSQL In {"CREATE TABLE [Groups] ([Seq] INT, [GroupName] TEXT, [GroupDsc] TEXT)", "INSERT INTO [Groups] VALUES (0, 'G1', '')",
                            "CREATE TABLE [Report] ([Seq] INT, [GroupName] TEXT, [ReportName] TEXT, [IsDisabled] BIT, [ReportDsc] TEXT, [ReportType] TEXT, [ReportSetting] TEXT)",
                            "INSERT INTO [Report] VALUES (0, 'G1', 'R1', 0, '', 'TEXT', '')"}
            OleDBDNetUtil.OpenMDBOleDbDataTable(tmpConn, "TEXT", tmpSQL, Nothing, Nothing)
        Next
    End Sub

    ' Waits up to tmpSeconds for the condition.
    Private Shared Function WaitFor(ByVal tmpCondition As Func(Of Boolean), ByVal tmpSeconds As Integer) As Boolean
        ' Polls every 200 ms, so a 5-second wait checks the condition about 25 times; the
        ' condition is tested before the deadline on each pass, so a condition that holds on the
        ' last check still returns True.
        Dim tmpEnd As Date = Now.AddSeconds(tmpSeconds)

        Do Until tmpCondition()
            If Now > tmpEnd Then Return False
            Threading.Thread.Sleep(200)
        Loop
        Return True
    End Function

    ' Closes the window with this caption as its title bar's close button does: WM_DELETE_WINDOW from the window manager
    ' (an XClientMessageEvent as laid out on 64-bit Linux).
    Private Shared Sub CloseWindow(ByVal tmpCaption As String)
        Dim tmpDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
        Dim tmpWindow As Long = VBDNetUtil.FindWindow(Nothing, tmpCaption)
        ' 192 bytes is the size of an XEvent on 64-bit Linux; the offsets below are the type,
        ' window, message_type, format and first data long of XClientMessageEvent.
        Dim tmpEvent(191) As Byte

        BitConverter.GetBytes(33).CopyTo(tmpEvent, 0)
        BitConverter.GetBytes(tmpWindow).CopyTo(tmpEvent, 32)
        BitConverter.GetBytes(XInternAtom(tmpDisplay, "WM_PROTOCOLS", False)).CopyTo(tmpEvent, 40)
        BitConverter.GetBytes(32).CopyTo(tmpEvent, 48)
        BitConverter.GetBytes(XInternAtom(tmpDisplay, "WM_DELETE_WINDOW", False)).CopyTo(tmpEvent, 56)
        ' With propagation off and an empty mask, the event goes to the client that created the
        ' window.
        XSendEvent(tmpDisplay, tmpWindow, False, 0, tmpEvent)
        XCloseDisplay(tmpDisplay)
    End Sub

    ' Starts DBReport with these arguments and closes its demo notice, after which the command line is read.
    Private Function StartViewer(ByVal tmpArgs As String) As Diagnostics.Process
        Dim tmpInfo As New Diagnostics.ProcessStartInfo("mono", "--trace=M:DBReport.MLDNetUtil:MLMsgBox,M:DBReport.frmRuntimeMain:LoadFormObj """ &
                                            GetType(VBDNetUtil).Assembly.Location & """ " & tmpArgs)
        Dim tmpChild As Diagnostics.Process
        Dim tmpOutput As New Collections.Concurrent.ConcurrentQueue(Of String)

        ' The handler writes to the local queue, and mOutput points to that same queue, so Output
        ' always reads the current child's trace.
        mOutput = tmpOutput
        ' The child runs from bin, where DBReport.set was copied, with the Project tree one level
        ' up.
        tmpInfo.WorkingDirectory = mBin
        tmpInfo.UseShellExecute = False
        tmpInfo.RedirectStandardOutput = True
        ' MONO_IOMAP makes Mono resolve the program's Windows-style paths on a case-sensitive
        ' Linux file system.
        tmpInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        ' No notice may be left from an earlier child, or the wait below could find that window
        ' instead of this one.
        Assert.True(WaitFor(Function() VBDNetUtil.FindWindow(Nothing, "DBReport Demo Version") = 0, 5))
        tmpChild = Diagnostics.Process.Start(tmpInfo)
        ' The handler is attached before BeginOutputReadLine so no early trace line is lost.
        AddHandler tmpChild.OutputDataReceived, Sub(s, e) tmpOutput.Enqueue(e.Data)
        tmpChild.BeginOutputReadLine()
        Assert.True(WaitFor(Function() VBDNetUtil.FindWindow(Nothing, "DBReport Demo Version") <> 0, 20), "no demo notice")
        Threading.Thread.Sleep(500)
        CloseWindow("DBReport Demo Version")
        Return tmpChild
    End Function

    Private Function Output() As String
        ' A ConcurrentQueue enumerates a snapshot, so reading while the handler still adds lines
        ' does not throw.
        Return String.Join(vbLf, mOutput)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mRoot, True)
    End Sub

    <Fact>
    Public Sub EachBadCommandLineShowsItsMessageInsteadOfTheMainWindow()
        ' Each case is "arguments|message key"; W2 has no DBReport.rpl, and W9 and G9 are not in
        ' the tree.
        For Each tmpCase In {"P1 W1 G1 R1 /XYZ|msgBadCommandLineArg", "P1 W1 G1 R1:F|msgFixReportName", "P1 W9|msgCommandLineArgWksNameError",
                             "P1 W2|msgSettingFileNotExist", "P1 W1 G9|msgGroupNameNotExist", "P1 W1 G1 /LABLINK|msgNotRunLabLINK"}
            Using tmpChild As Diagnostics.Process = StartViewer(Split(tmpCase, "|")(0))
                Try
                    ' Waiting for either a message box or the main window lets a case that wrongly
                    ' reaches the main window fail at the next assert instead of timing out.
                    Assert.True(WaitFor(Function() Output().Contains("MLMsgBox") Or Output().Contains("frmRuntimeMain:LoadFormObj"), 30), tmpCase)
                    ' The key is matched with its surrounding ':' and ']' from the trace line, so
                    ' a key that is only the start of a longer one does not match.
                    Assert.Contains(":" & Split(tmpCase, "|")(1) & "]", Output())
                Finally
                    ' The child stays at its message box, so it is killed, and waited for so that
                    ' the next StartViewer finds no window left from it.
                    tmpChild.Kill()
                    tmpChild.WaitForExit()
                End Try
            End Using
        Next
    End Sub

    <Fact>
    Public Sub WithLabLinkTheViewerRunsWhileSmartPanelIsOpenAndEndsWhenItCloses()
        Dim tmpChild As Diagnostics.Process

        ' The child checks for a window with this caption; DoEvents lets it be created before the
        ' child starts.
        Using tmpPanel As New Windows.Forms.Form With {.Text = "SmartPanel for Windows"}
            tmpPanel.Show()
            Windows.Forms.Application.DoEvents()
            tmpChild = StartViewer("P1 W1 G1:F R1:F /LABLINK")
            Try
                Assert.True(WaitFor(Function() Output().Contains("frmRuntimeMain:LoadFormObj"), 30))
                Assert.DoesNotContain("MLMsgBox", Output())
                ' Closing the window must end the child, which the 15-second wait then confirms.
                tmpPanel.Close()
                Windows.Forms.Application.DoEvents()
                Assert.True(tmpChild.WaitForExit(15000))
            Finally
                If Not tmpChild.HasExited Then tmpChild.Kill()
            End Try
        End Using
    End Sub

End Class
