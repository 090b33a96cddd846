''' <summary>
''' Values and helpers shared by all the forms.
''' </summary>
Module Module1

    Public PTitle As String = "WikAlarm"
    Public EventDir As String           ' data folder, ending in a backslash
    Public Boa As Boolean
    Public R1 As String                 ' the areg line
    Public Branded As Boolean
    Public DoReg As Boolean
    Public EventUpdated As Boolean
    Public PassRow As String            ' row handed between the grid and EventFrm
    Public SnoozeMin As Integer
    Public AgSiz As Integer
    Public AgVol As Integer
    Public AgSpd As String
    Public AgPit As String

    ' The colour scheme: one row for each entry of SetColors.List1 before "Restore Defaults"
    ' (Desktop, Grid Row, Grid Alternating Row, Grid Text, Label Background, Label Text,
    ' Text Entrybox Background, Text Entrybox Text, Link), columns red, green, blue.
    Public Rgb(8, 2) As Integer

    Public Sub SetRgbDefaults()
        Dim Defaults() As Color = {Color.Navy, Color.Beige, Color.Lavender, Color.Black, Color.Khaki, _
              Color.Black, Color.FromArgb(255, 255, 192), Color.Black, SystemColors.GradientActiveCaption}
        For I As Integer = 0 To Rgb.GetUpperBound(0)
            Rgb(I, 0) = Defaults(I).R
            Rgb(I, 1) = Defaults(I).G
            Rgb(I, 2) = Defaults(I).B
        Next
    End Sub

    ' Reads a colors.txt line, "Name,R,G,B", into row Index of Rgb. Throws on any other line, and
    ' on Nothing at the end of the file, which ends the readers' loops.
    Public Sub SetRGB(ByVal Line As String, ByVal Index As Integer)
        Dim Parts() As String = Line.Split(","c)
        Rgb(Index, 0) = CInt(Parts(1))
        Rgb(Index, 1) = CInt(Parts(2))
        Rgb(Index, 2) = CInt(Parts(3))
    End Sub

    Private Function RgbColor(ByVal Index As Integer) As Color
        Return Color.FromArgb(Rgb(Index, 0), Rgb(Index, 1), Rgb(Index, 2))
    End Function

    Public Sub PaintScreen(ByVal Frm As Form)
        Frm.BackColor = RgbColor(0)
        For Each Ctl As Control In Frm.Controls
            If TypeOf Ctl Is DataGridView Then
                Dim Grid As DataGridView = Ctl
                Grid.RowsDefaultCellStyle.BackColor = RgbColor(1)
                Grid.AlternatingRowsDefaultCellStyle.BackColor = RgbColor(2)
                Grid.DefaultCellStyle.ForeColor = RgbColor(3)
            ElseIf TypeOf Ctl Is LinkLabel Then
                CType(Ctl, LinkLabel).LinkColor = RgbColor(8)
            ElseIf TypeOf Ctl Is Label Then
                Ctl.BackColor = RgbColor(4)
                Ctl.ForeColor = RgbColor(5)
            ElseIf TypeOf Ctl Is TextBox Then
                Ctl.BackColor = RgbColor(6)
                Ctl.ForeColor = RgbColor(7)
            End If
        Next
    End Sub

    ' The window title: the program's name, the demo days left while unregistered, today's date
    ' and the time of day.
    Public Sub GetTime(ByRef Text As String)
        Text = PTitle & "     "
        If Not Branded And Not DoReg Then Text &= (14 - DateDiff("d", CDate(Mid(R1, 1, 8)), Date.Today)) & " Demo-days Left     "
        Text &= Date.Today & "     " & FormatDateTime(Now, DateFormat.LongTime)
    End Sub

    ' Waits while the program goes on handling its events.
    Public Sub WaitLoop(ByVal Seconds As Integer)
        Dim EndTime As Date = DateAdd(DateInterval.Second, Seconds, Now)
        Do While Now < EndTime
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Sub RunModalExe(ByVal Path As String)
        Process.Start(Path).WaitForExit()
    End Sub

    Public Function GetOSVersion() As String
        Dim Os As Version = Environment.OSVersion.Version
        If Environment.OSVersion.Platform = PlatformID.Win32NT And Os.Major = 5 And Os.Minor >= 1 Then
            Return "Windows XP"
        End If
        Return Environment.OSVersion.VersionString
    End Function

    ' The request number of an install: minutes from 2000 to the install date "MM/dd/yy" and
    ' time "HH:mm", reduced to one to five digits.
    Public Function GetReqNo(ByVal InstallDate As String, ByVal InstallTime As String) As Long
        Dim Installed As Date = CDate(InstallDate & " " & InstallTime)
        Return DateDiff(DateInterval.Minute, #1/1/2000#, Installed) Mod 99999 + 1
    End Function

End Module
