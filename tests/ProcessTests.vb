Imports System.Diagnostics

' The jobs that end the program or start it again, run as the program itself.
Public Class ProcessTests
    Inherits FormTest

    ''' <summary>
    ''' Every copy a test starts goes here, so Dispose can kill any copy still running when the test
    ''' ends.
    ''' </summary>
    Private ReadOnly Started As New List(Of Process)

    ''' <summary>
    ''' Starts the built program under mono from the test assembly's base folder, doubling each
    ''' backslash in the argument, and returns the Process just recorded in Started.
    ''' </summary>
    Private Function StartProgram(ByVal Argument As String) As Process
        Dim Info As New ProcessStartInfo("mono", "WikAlarm.exe " & Argument.Replace("\", "\\")) With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False}
        Started.Add(Process.Start(Info))
        Return Started.Last
    End Function

    ''' <summary>
    ''' Polls Done every 200 ms until it holds or the deadline passes, then asks Done once more, so
    ''' a condition met right at the deadline still counts; Within(30, ...) returns False only after
    ''' about 30 seconds.
    ''' </summary>
    Private Shared Function Within(ByVal Seconds As Integer, ByVal Done As Func(Of Boolean)) As Boolean
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do Until Done() Or Now > Limit
            Threading.Thread.Sleep(200)
        Loop
        Return Done()
    End Function

    ' The X windows of that name, by xdotool.
    Private Shared Function Windows(ByVal Name As String) As String
        ' Name is a pattern for xdotool, so "^WikAlarm$" matches only the bare title and
        ' "^WikAlarm " the main window's longer title; the output lists window ids and is empty
        ' when nothing matches.
        Dim Search As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name """ & Name & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' All output is read before WaitForExit so xdotool cannot stall on a full output pipe.
        Dim Found As String = Search.StandardOutput.ReadToEnd.Trim
        Search.WaitForExit()
        Return Found
    End Function

    Private Shared Sub PressEnter(ByVal Window As String)
        ' The --sync option waits until the window has focus before Return is sent.
        Process.Start("xdotool", "windowfocus --sync " & Window & " key Return").WaitForExit()
    End Sub

    <Fact>
    Public Sub TheFirstArgumentIsTheDataFolder()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        ' The data folder is passed with a trailing separator; colors.txt must then appear there
        ' and not in the program's own folder.
        StartProgram(Folder & "\")
        Assert.True(Within(30, Function() File.Exists(DataFile("colors.txt"))))
        Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "colors.txt")))

    End Sub

    <Fact>
    Public Sub AnExpiredDemoAsksForRegistration()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        ' The install record is fifteen days old, so the demo has run out.
        Dim Installed As String = Date.Today.AddDays(-15).ToString("MM/dd/yy") & "09:00" & Space(7) & "E" & vbCrLf
        File.WriteAllText(DataFile("areg"), Installed)
        Dim Program As Process = StartProgram(Folder & "\")
        Assert.True(Within(30, Function() Windows("^WikAlarm$") <> ""))
        PressEnter(Windows("^WikAlarm$"))
        Assert.True(Within(30, Function() Windows("^Help Menu$") <> ""))
        ' After Enter, the help window replaces the prompt and no window titled WikAlarm is left,
        ' yet the program keeps running and the install record stays unchanged.
        Assert.Equal("", Windows("^WikAlarm"))
        Assert.False(Program.HasExited)
        Assert.Equal(Installed, File.ReadAllText(DataFile("areg")))
    End Sub

    <Fact>
    Public Sub ASecondCopySaysItIsAlreadyRunning()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        Dim First As Process = StartProgram(Folder & "\")
        ' The first copy must have its main window up before the second copy starts.
        Assert.True(Within(30, Function() Windows("^WikAlarm ") <> ""))
        Dim Second As Process = StartProgram(Folder & "\")
        Assert.True(Within(30, Function() Windows("^WikAlarm$") <> ""))
        ' Enter on the second copy's bare "WikAlarm" message must end that copy only.
        PressEnter(Windows("^WikAlarm$"))
        Assert.True(Within(30, Function() Second.HasExited))
        Assert.False(First.HasExited)
    End Sub

    Public Overrides Sub Dispose()
        For Each Copy As Process In Started
            ' Leftover copies are killed before the base class's Dispose runs.
            If Not Copy.HasExited Then Copy.Kill()
        Next
        MyBase.Dispose()
    End Sub
End Class
