' The rules that the jobs rest on.
Public Class RuleTests
    Inherits FormTest

    <Fact>
    Public Sub TheEventsFileKeepsEveryFieldAndSkipsItsEndAndShortLines()
        Dim Wave As String = EventLine("Bell", Date.Today.AddDays(2), "3:07 PM", 2, -1, "/tmp/bell.wav")
        Dim Spoken As String = EventLine("Talk", Date.Today.AddDays(1), "9:00 AM", 0, 2)
        ' The file has a one-letter line and an "eoj" in the middle, and both must be gone once
        ' the file is written back.
        File.WriteAllLines(DataFile("events"), {Wave, "x", "eoj", Spoken, "eoj"})
        ' An install record dated today keeps the demo from running out during the test.
        File.WriteAllText(DataFile("areg"), Date.Today.ToString("MM/dd/yy") & "09:00" & Space(7) & "E" & vbCrLf)
        StartAlarm()
        ' Rows are in date order, so row 1 is the event two days ahead; renaming it must reach its
        ' line unchanged apart from the name.
        Forms.Alarm.DGrid.Rows(1).Cells(0).Value = "Bell rings"
        Raise(Forms.Alarm.DGrid, "OnUserDeletedRow", New DataGridViewRowEventArgs(Forms.Alarm.DGrid.Rows(0)))
        ' Raising the delete event makes the form rewrite the file, which holds the events in date
        ' order followed by a single "eoj".
        Assert.Equal({Spoken, Wave.Replace("Bell~", "Bell rings~"), "eoj"}, Events)
    End Sub

    <Fact>
    Public Sub TheUserClosesNoDialogButWindowsShutdownClosesEach()
        For Each Dialog As Form In {CType(Forms.EventFrm, Form), Forms.SetColors}
            For Each Reason In {CloseReason.UserClosing, CloseReason.WindowsShutDown}
                Dim Closing As New FormClosingEventArgs(Reason, False)
                Raise(Dialog, "OnFormClosing", Closing)
                ' Only a close by the user is cancelled; a Windows shutdown always closes each
                ' dialog.
                Assert.Equal(Reason = CloseReason.UserClosing, Closing.Cancel)
            Next
        Next
    End Sub

    <Fact>
    Public Sub TwelveAmIsTheFirstHourOfTheDay()
        WriteData(EventLine("Noon", Date.Today.AddDays(1), "12:30 PM"), EventLine("Morning", Date.Today.AddDays(1), "1:00 AM"))
        StartAlarm()
        Dim Grid As DataGridView = Forms.Alarm.DGrid
        ' Typed "12:30 am" must become the 24-hour "00:30" and not "12:30".
        TypeInto(Grid, 0, "12:30 am")
        Assert.Equal("00:30", Grid.Rows(0).Cells(7).Value)

        Dim Frm = Forms.EventFrm
        Await(Frm, Sub()
                       Frm.TxtReminder.Text = "Midnight"
                       Raise(Frm.LinkTomorrow, "OnClick")
                       Frm.ListTm1.SelectedItem = 12
                       Frm.ListTm2.SelectedItem = "05"
                       Frm.ListTm3.SelectedItem = "AM"
                       Frm.ButtSave.PerformClick()
                   End Sub)
        Run(Sub() ClickRowHeader(2))
        Assert.StartsWith("Midnight~", Events(0))
        ' The saved line keeps both the 12-hour "12:05 AM" and the 24-hour "00:05".
        Assert.Contains("~12:05 AM~0~~", Events(0))
        Assert.Contains("~00:05~", Events(0))

        ' A reminder of this minute with the hour written as 12 AM is due only in the hour after midnight.
        WriteData(EventLine("Twelve", Date.Today, "12:" & DueNow().Split(":"c)(1).Substring(0, 2) & " AM"))
        ' Clearing the form makes StartAlarm build a new one that rereads the rewritten file.
        Forms.Alarm = Nothing
        StartAlarm()
        ' The reminder is due only if the test runs between 00:00 and 00:59; at 14:xx, "12 AM"
        ' must not be taken as noon or as 2 PM.
        Dim Due As Boolean = Now.Hour = 0
        If Due Then Await(Function() Forms.NonVerbal.Visible, Sub() Forms.NonVerbal.ButtClose.PerformClick())
        Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        ' Field 3 of the event reads "1" only when the reminder fired.
        Assert.Equal(If(Due, "1", "0"), Events(0).Split("~"c)(3))
    End Sub

    <Fact>
    Public Sub AColorLineIsReadOrRefused()
        ' A name followed by three numbers fills the three components at the given index; a bare
        ' name, Nothing, or the line at index 9 must throw.
        Module1.SetRGB("Link Color,1,2,3", 8)
        Assert.Equal({1, 2, 3}, {Module1.Rgb(8, 0), Module1.Rgb(8, 1), Module1.Rgb(8, 2)})
        Assert.ThrowsAny(Of Exception)(Sub() Module1.SetRGB("Link Color", 8))
        Assert.ThrowsAny(Of Exception)(Sub() Module1.SetRGB(Nothing, 0))
        Assert.ThrowsAny(Of Exception)(Sub() Module1.SetRGB("Extra,1,2,3", 9))
    End Sub
End Class
