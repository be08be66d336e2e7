' Runs the built helper as a user starts it (xvfb-run -a mono MzUltimateToolsHelper.exe ARGUMENT)
' beside stand-ins for the suite's tools (stubs/tool.sh). The tests stay in one class, so that they
' run one after another and the stand-ins of one test never meet the helper of another.
Public Class HelperTests
    Implements IDisposable

    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", ".."))
    ' The helper built in the same configuration as these tests (tests/bin/CONFIGURATION/net10.0).
    Private Shared ReadOnly Exe As String = Path.Combine(Root, "src", "bin", New DirectoryInfo(AppContext.BaseDirectory).Parent.Name, "net48", "MzUltimateToolsHelper.exe")
    Private ReadOnly Started As New List(Of Process)

    Private Function StartTool(ByVal Name As String) As Process
        Dim p As Process = Process.Start("bash", Path.Combine(Root, "stubs", "tool.sh") & " " & Name)
        Started.Add(p)
        ' The script becomes the named program once it has copied sleep.
        Do While File.ReadAllText("/proc/" & p.Id & "/comm").Trim() = "bash"
            Threading.Thread.Sleep(20)
        Loop
        Return p
    End Function

    Private Function RunHelper(ByVal Argument As String) As Integer
        Using p As Process = Process.Start("xvfb-run", "-a mono " & Exe & " " & Argument)
            Assert.True(p.WaitForExit(30000), "the helper did not end by itself")
            Return p.ExitCode
        End Using
    End Function

    Private Shared Sub AssertClosed(ByVal p As Process)
        Assert.True(p.WaitForExit(5000), "a process was left running")
    End Sub

    Private Shared Sub AssertRunning(ByVal p As Process)
        Threading.Thread.Sleep(200)
        Assert.False(p.HasExited, "a process was closed")
    End Sub

    <Fact>
    Public Sub NoArgumentEndsAndClosesNothing()
        Dim Tool As Process = StartTool("MzRamBooster")
        Assert.Equal(0, RunHelper(""))
        AssertRunning(Tool)
    End Sub

    <Fact>
    Public Sub CloseAllClosesEveryCopyOfTheSuiteToolsOnly()
        Dim Closed() As Process = {StartTool("MzRamBooster"), StartTool("MzRamBooster"), StartTool("MzUltimateToolsUpdater")}
        Dim Kept() As Process = {StartTool("mzrambooster"), StartTool("Notepad")}
        Assert.Equal(0, RunHelper("-closeall"))
        Array.ForEach(Closed, AddressOf AssertClosed)
        Array.ForEach(Kept, AddressOf AssertRunning)
    End Sub

    <Fact>
    Public Sub NameClosesEveryCopyOfThatProgramWithHyphensRemoved()
        Dim Closed() As Process = {StartTool("Notepad"), StartTool("Notepad")}
        Dim Kept As Process = StartTool("MzRamBooster")
        Assert.Equal(0, RunHelper("-Note-pad"))
        Array.ForEach(Closed, AddressOf AssertClosed)
        AssertRunning(Kept)
    End Sub

    <Fact>
    Public Sub SecondCopyEndsWithoutClosing()
        StartTool("MzUltimateToolsHelper")
        Dim Tool As Process = StartTool("MzRamBooster")
        Assert.Equal(0, RunHelper("-closeall"))
        AssertRunning(Tool)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In Started
            If Not p.HasExited Then p.Kill()
            p.Dispose()
        Next
    End Sub
End Class
