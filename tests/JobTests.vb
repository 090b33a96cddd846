' One test a job, through the program's own forms.
Public Class JobTests
    Inherits FormTest

    ''' <summary>
    ''' The new-row (star) header is clicked three times: first a save with no text, then a full
    ''' save, then a save while no agent character can be loaded.
    ''' </summary>
    <Fact>
    Public Sub AddAReminderThroughTheStarRow()
        ' WriteData adds a closing "eoj" line, so the file starts with two lines: one event and
        ' the end marker.
        WriteData(EventLine("First", Date.Today.AddDays(3), "8:00 AM"))
        StartAlarm()
        Dim Frm = Forms.EventFrm
        ' Steps run in queue order, each once its condition holds: Save with an empty reminder
        ' text, then the message box that raises, then Cancel while the form is still shown.
        Await(Frm, Sub() Frm.ButtSave.PerformClick())
        Answer("OK")
        Await(Frm, Sub() Frm.ButtCan.PerformClick())
        ' With one event in the grid, row 1 is the new row, so its header opens the event form for
        ' a new reminder.
        Run(Sub() ClickRowHeader(1))
        Assert.Equal("NO REMINDER TEXT WAS ENTERED.", Said.Single)
        ' Still the one event and "eoj", so neither the refused save nor the cancel wrote the
        ' file.
        Assert.Equal(2, Events.Length)

        Await(Frm, Sub()
                       Frm.TxtReminder.Text = "Take the pills"
                       Raise(Frm.LinkTomorrow, "OnClick")
                       Frm.ListTm1.SelectedItem = 9
                       Frm.ListTm2.SelectedItem = 30
                       Frm.ListTm3.SelectedItem = "PM"
                       Frm.CboVia.SelectedItem = "MESSAGE ONLY"
                       Frm.ButtSave.PerformClick()
                   End Sub)
        Run(Sub() ClickRowHeader(1))
        Dim Tomorrow As String = Date.Today.AddDays(1).ToShortDateString
        ' 9, 30 and PM give "9:30 PM" and the sort key 21:30; MESSAGE ONLY is stored as via 1 with
        ' agent -1, and the message and wave fields stay empty because they were never filled.
        Assert.Equal("Take the pills~" & Tomorrow & "~9:30 PM~0~~-1~0~21:30~1~", Events(0))
        Assert.Equal(3, Events.Length)
        ' Events are ordered by date, so tomorrow's reminder sits above "First", which is three
        ' days away; the last grid row is the empty new row.
        Assert.Equal({"Take the pills", "First", Nothing}, Forms.Alarm.DGrid.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells(0).Value))
        ' The main window must be usable again once the event form has closed.
        Assert.True(Forms.Alarm.Visible And Forms.Alarm.Enabled)

        ' With no agent characters installed, a spoken reminder is saved with none.
        Dim Windir As String = Environ("windir")
        ' AgentCharacters.Load builds its folder from windir; the empty data folder has no
        ' msagent\chars, so every character load throws FileNotFoundException.
        Environment.SetEnvironmentVariable("windir", Folder)
        Await(Frm, Sub()
                       Frm.TxtReminder.Text = "Call home"
                       Raise(Frm.LinkTomorrow, "OnClick")
                       Frm.ButtSave.PerformClick()
                   End Sub)
        ' The finally block puts windir back even when a step fails, so later tests in the same
        ' process see the real folder.
        Try
            ' Two events are in the grid now, so row 2 is the new row.
            Run(Sub() ClickRowHeader(2))
        Finally
            Environment.SetEnvironmentVariable("windir", Windir)
        End Try
        ' Found by text and date rather than by position, since it shares tomorrow's date with
        ' "Take the pills".
        Dim Fields() As String = Events.Single(Function(L) L.StartsWith("Call home~" & Tomorrow & "~")).Split("~"c)
        ' Field 5 is the agent and field 8 the via code: -1 means no character, and 0 is the
        ' verbal kind, as in the verbal test's EventLine calls, next to 1 for message only and 2
        ' for a wave file.
        Assert.Equal({"-1", "0"}, {Fields(5), Fields(8)})
    End Sub

    <Fact>
    Public Sub EditAReminderThroughItsRowHeader()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"), EventLine("Second", Date.Today.AddDays(2), "8:00 AM"))
        StartAlarm()
        Dim Before() As String = Events()
        Dim Frm = Forms.EventFrm
        ' A double click on a row header opens that event; cancelling must leave the file exactly
        ' as written.
        Await(Frm, Sub() Frm.ButtCan.PerformClick())
        ' Clicks = 2 raises OnMouseDoubleClick on row 1, the "Second" event.
        Run(Sub() ClickRowHeader(1, 2))
        Assert.Equal(Before, Events)

        ' The form must open on the row clicked, row 0, "First".
        Await(Frm, Sub()
                       Assert.Equal("First", Frm.TxtReminder.Text)
                       Frm.TxtReminder.Text = "First ~ later"
                       Frm.TxtMsg.Text = "Bring the card" & vbCrLf & "and the keys"
                       Frm.ListTm1.SelectedItem = 10
                       Frm.ButtSave.PerformClick()
                   End Sub)
        Run(Sub() ClickRowHeader(0, 2))
        ' The "~" in the text is stored as "-" and the message's line break as a space, so "First
        ' ~ later" and the two-line message each stay inside one field. Hour 10 keeps the minutes
        ' and AM, giving "10:00 AM".
        Assert.StartsWith("First - later~" & Date.Today.AddDays(1).ToShortDateString & "~10:00 AM~0~Bring the card and the keys~", Events(0))
        ' Ten fields confirm that no separator or line break leaked into the line.
        Assert.Equal(10, Events(0).Split("~"c).Length)
        ' "First" is still tomorrow, so it stays ahead of "Second".
        Assert.StartsWith("Second~", Events(1))
    End Sub

    <Fact>
    Public Sub EditATimeInTheGrid()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"), EventLine("Second", Date.Today.AddDays(2), "8:00 AM"))
        StartAlarm()
        Dim Grid As DataGridView = Forms.Alarm.DGrid
        ' Each refused entry raises one message box, answered by the OK step queued just before
        ' it.
        Answer("OK")
        ' Hour 25 fails the time check. The cell must leave edit mode holding its old value, as
        ' the next two asserts check.
        Run(Sub() TypeInto(Grid, 0, "25:00 PM"))
        Assert.Equal("TIME MUST BE OF FORMAT: '99:99 XM'. REENTER.", Said.Single)
        Assert.False(Grid.IsCurrentCellInEditMode)
        Assert.Equal("8:00 AM", Grid.Rows(0).Cells(2).Value)
        Answer("OK")
        ' Column 1 is the date; month 13 and day 45 make it invalid.
        Run(Sub() TypeInto(Grid, 0, "13/45/2026", 1))
        Assert.Equal("THE DATE ENTERED IS NOT VALID.  REENTER", Said(1))
        Assert.False(Grid.IsCurrentCellInEditMode)
        ' The date cell holds a Date value, not the typed text.
        Assert.Equal(Date.Today.AddDays(1), Grid.Rows(0).Cells(1).Value)

        ' No Answer is queued here: the entry must be accepted without a message box and called
        ' directly. "9:05pm" is normalised to "9:05 PM", and column 7 gets the 24-hour sort key
        ' 21:05.
        TypeInto(Grid, 0, "9:05pm")
        Assert.Equal("9:05 PM", Grid.Rows(0).Cells(2).Value)
        Assert.Equal("21:05", Grid.Rows(0).Cells(7).Value)
        ' The file is checked only after the current cell has left row 0.
        Grid.CurrentCell = Grid.Rows(1).Cells(0)
        Assert.StartsWith("First~" & Date.Today.AddDays(1).ToShortDateString & "~9:05 PM~0~", Events(0))
        Assert.Contains("~21:05~", Events(0))
    End Sub

    <Fact>
    Public Sub DeleteAReminder()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"), EventLine("Second", Date.Today.AddDays(2), "8:00 AM"))
        StartAlarm()
        Dim Grid As DataGridView = Forms.Alarm.DGrid
        ' Cancel in the confirmation keeps both events, three file lines with "eoj", and three
        ' grid rows with the new row.
        Answer("Cancel")
        Run(Sub() PressDelete(Grid, 0))
        Assert.Equal(3, Events.Length)
        Assert.Equal(3, Grid.RowCount)

        Answer("OK")
        ' After OK the file holds "Second" and "eoj", and the grid holds "Second" and the new row.
        Run(Sub() PressDelete(Grid, 0))
        Assert.Equal({"OK TO DELETE THIS REMINDER?", "OK TO DELETE THIS REMINDER?"}, Said)
        Assert.Equal(2, Events.Length)
        Assert.StartsWith("Second~", Events(0))
        Assert.Equal(2, Grid.RowCount)
    End Sub

    ''' <summary>
    ''' Selects the whole row and raises KeyDown with Delete on the grid itself, as the key press
    ''' does.
    ''' </summary>
    Private Shared Sub PressDelete(ByVal Grid As DataGridView, ByVal Row As Integer)
        Grid.ClearSelection()
        Grid.Rows(Row).Selected = True
        Raise(Grid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
    End Sub

    <Fact>
    Public Sub ADueMessageShowsAndIsClosedOrSnoozed()
        ' DueNow returns the current minute with at least twenty seconds of it left, so the
        ' reminder is due when the tick below runs.
        WriteData(EventLine("Pills", Date.Today, DueNow()))
        StartAlarm()
        Dim Shown As New List(Of String)
        Dim CloseShown As Action = Sub()
                                       Shown.Add(Forms.NonVerbal.LabNvMsg.Text)
                                       Forms.NonVerbal.ButtClose.PerformClick()
                                   End Sub
        Await(Function() Forms.NonVerbal.Visible, CloseShown)
        ' The timer's tick is raised directly rather than waiting for its interval.
        Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        ' The window shows field 4, which EventLine fills with the text plus " now".
        Assert.Contains("Pills now", Shown.Single)
        ' Field 3 goes from "0" to "1" once the reminder has been shown and closed.
        Assert.Equal("1", Events(0).Split("~"c)(3))

        WriteData(EventLine("Pills", Date.Today, DueNow()))
        ' Dropping the default main window makes StartAlarm build a new one that reads the
        ' rewritten events file.
        Forms.Alarm = Nothing
        StartAlarm()
        Await(Function() Forms.NonVerbal.Visible, Sub()
                                                      Forms.NonVerbal.ButtSnooze.PerformClick()
                                                      Forms.NonVerbal.CboSnoozeMin.SelectedItem = "10"
                                                      Forms.NonVerbal.ButtClose.PerformClick()
                                                  End Sub)
        Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        Dim Fields() As String = Events(0).Split("~"c)
        ' Snoozing for 10 moves the time field to now plus ten minutes. For example, a reminder
        ' shown at 2:15 PM becomes "2:25 PM". Field 3 stays "0", so the reminder stays pending.
        Assert.Equal(Now.AddMinutes(10).ToString("h:mm tt"), Fields(2))
        Assert.Equal("0", Fields(3))

        ' A reminder typed into the grid has only its text, date and time.
        WriteData(EventLine("Later", Date.Today.AddDays(1), "8:00 AM"))
        Forms.Alarm = Nothing
        StartAlarm()
        ' Added straight to the grid's DataView with only four values, leaving the message and
        ' later fields empty.
        Dim Typed As DataRowView = CType(Forms.Alarm.DGrid.DataSource, DataView).AddNew()
        Typed.Row.ItemArray = {"Walk", Date.Today, DueNow(), 0}
        Typed.EndEdit()
        ' The same CloseShown step is reused, so this window's text lands in Shown(1).
        Await(Function() Forms.NonVerbal.Visible, CloseShown)
        Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        ' The window still shows the reminder, though the row has no message field.
        Assert.Contains("Walk", Shown(1))
    End Sub

    <Fact>
    Public Sub ADueVerbalMessageIsSpokenOrShownWithoutItsCharacter()
        ' Both rows are via 0, the verbal kind. "Pills" starts with agent 0 and "Water" with agent
        ' 7.
        WriteData(EventLine("Pills", Date.Today, DueNow(), 0, 0), EventLine("Water", Date.Today, DueNow(), 0, 7))
        StartAlarm()
        ' Both reminders of the minute come in one tick.
        Forms.Alarm.Timer1.Enabled = False
        ' Row 0's agent cell is set to MERLIN's index in the event form's agent list. Agent 7 on
        ' "Water" is left as written, and that reminder is expected to be shown as text.
        Forms.Alarm.DGrid.Rows(0).Cells(5).Value = Forms.EventFrm.CboAgent.Items.IndexOf("MERLIN")
        Dim Spoken As New StringWriter, Shown As New List(Of String)
        ' The agent stub writes every action to standard output, so capturing it records what each
        ' character did.
        Console.SetOut(Spoken)
        ' The first window shown gets one tick of its own timer and is then closed. The next step
        ' waits for the "Water" text, so it cannot take that first window.
        Await(Function() Forms.NonVerbal.Visible, Sub()
                                                      Raise(Forms.NonVerbal.Timer1, "OnTick")
                                                      Forms.NonVerbal.ButtClose.PerformClick()
                                                  End Sub)
        Await(Function() Forms.NonVerbal.Visible And Forms.NonVerbal.LabNvMsg.Text.Contains("Water"), Sub()
                                                      Shown.Add(Forms.NonVerbal.LabNvMsg.Text)
                                                      Forms.NonVerbal.ButtClose.PerformClick()
                                                  End Sub)
        Try
            Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        Finally
            ' Standard output is restored even when a step fails. AutoFlush keeps later output
            ' from sitting in the writer's buffer.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput) With {.AutoFlush = True})
        End Try
        ' The spoken text carries Agent speed and pitch tags ahead of the message field.
        Assert.Contains("MERLIN speaks: \spd=150\\pit=100\Pills now", Spoken.ToString)
        Assert.Contains("MERLIN plays: ", Spoken.ToString)
        Assert.Contains("MERLIN hides", Spoken.ToString)
        Assert.Contains("Water now", Shown.Single)
        ' Both reminders of the tick are marked as shown in field 3.
        Assert.All(Events.Take(2), Sub(Line) Assert.Equal("1", Line.Split("~"c)(3)))
    End Sub

    <Fact>
    Public Sub ADueWaveFileIsPlayed()
        ' Removing the sound device's file first means SoundPlayed sees only this test's output.
        File.Delete(SoundFile)
        ' Via 2 is the wave-file kind, with the tone file's path as the last field.
        WriteData(EventLine("Bell", Date.Today, DueNow(), 2, -1, MakeWave()))
        StartAlarm()
        Dim Played As Boolean
        Await(Function() Forms.NonVerbal.Visible, Sub()
                                                      ' SoundPlayed polls for up to ten seconds while the
                                                      ' message window is still open.
                                                      Played = SoundPlayed()
                                                      Forms.NonVerbal.ButtClose.PerformClick()
                                                  End Sub)
        Run(Sub() Raise(Forms.Alarm.Timer1, "OnTick"))
        Assert.True(Played)
    End Sub

    <Fact>
    Public Sub TestEachAlertAndMinutesAway()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        StartAlarm()
        Dim Frm = Forms.EventFrm
        Dim Spoken As New StringWriter, Shown As String = Nothing, Played As Boolean
        File.Delete(SoundFile)
        Await(Frm, Sub()
                       ' Tomorrow at hour 9 is set first. The lost focus on an empty TxtAway must
                       ' leave that date and hour alone.
                       Raise(Frm.LinkTomorrow, "OnClick")
                       Frm.ListTm1.SelectedItem = 9
                       Raise(Frm.TxtAway, "OnLostFocus")
                       Assert.Equal(Date.Today.AddDays(1).ToShortDateString, Frm.TxtDt.Text)
                       Assert.StartsWith("9:", Frm.TxtTm.Text)
                       Frm.TxtAway.Text = "30"
                       ' Thirty minutes away replaces both fields. For example, at 2:10 PM it
                       ' gives today and "2:40 PM".
                       Raise(Frm.TxtAway, "OnLostFocus")
                       Assert.Equal(Now.AddMinutes(30).ToString("h:mm tt"), Frm.TxtTm.Text)
                       Assert.Equal(Date.Today.ToShortDateString, Frm.TxtDt.Text)
                       Frm.TxtMsg.Text = "Stretch"
                       Frm.CboVia.SelectedItem = "VERBAL MESSAGE"
                       Frm.CboAgent.SelectedItem = "GENIE"
                       ' Output is captured only around the verbal test, so the log holds GENIE's
                       ' lines alone.
                       Console.SetOut(Spoken)
                       Frm.ButtTest.PerformClick()
                       Console.SetOut(New StreamWriter(Console.OpenStandardOutput) With {.AutoFlush = True})
                       Frm.CboVia.SelectedItem = "MESSAGE ONLY"
                       ' This click may wait in the message window it opens, so the next queued
                       ' step closes that window from the message loop.
                       Frm.ButtTest.PerformClick()
                   End Sub)
        Await(Function() Forms.NonVerbal.Visible, Sub()
                                                      Shown = Forms.NonVerbal.LabNvMsg.Text
                                                      Forms.NonVerbal.ButtClose.PerformClick()
                                                  End Sub)
        ' The wave test plays while the form is open, and the form must stay enabled afterward.
        Await(Frm, Sub()
                       Frm.CboVia.SelectedItem = "WAVE FILE"
                       Frm.TxtWave.Text = MakeWave()
                       Frm.ButtTest.PerformClick()
                       Played = SoundPlayed()
                       Assert.True(Frm.Enabled)
                       Frm.ButtCan.PerformClick()
                   End Sub)
        ' A longer limit than the default 60 seconds leaves room for the two sound waits of up to
        ' ten seconds each.
        Run(Sub() ClickRowHeader(1), 90)
        Assert.Contains("GENIE speaks: \spd=150\\pit=100\Stretch", Spoken.ToString)
        Assert.Contains("GENIE hides", Spoken.ToString)
        ' With no reminder text entered, the window shows just the message field.
        Assert.Equal("Stretch", Shown)
        Assert.True(Played)
    End Sub
End Class
