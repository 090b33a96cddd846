''' <summary>
''' Checks what the program does on its first start and on later starts, each run through
''' Forms.Alarm.Show. With no data files, the only question asked is about a desktop shortcut, and
''' the program writes a Welcome event due one minute later followed by "eoj", an install record
''' dated today and nine colour lines. With events already written, the grid sorts them by time of
''' day and ends with a placeholder row, the timer runs and the title shows 14 demo days left. Under
''' en-GB, a day-first install record is still read correctly. Setting Forms.Alarm to Nothing
''' between stages forces each new form to reread the files, and the Finally restores the culture
''' for later tests.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub FirstStartWritesTheDataFilesAndLaterStartShowsTheEvents()
        Answer("No")
        Run(Sub() Forms.Alarm.Show())
        Assert.Equal("DO YOU WANT A SHORTCUT TO WikAlarm ON YOUR DESKTOP?", Said.Single)
        Dim Welcome() As String = Events()(0).Split("~"c)
        Assert.Equal({"Welcome", Date.Today.ToShortDateString}, Welcome.Take(2))
        Assert.Equal(Now.AddMinutes(1).ToString("h:mm tt"), Welcome(2))
        Assert.Equal("eoj", Events()(1))
        Assert.StartsWith(Date.Today.ToString("MM/dd/yy"), File.ReadAllText(DataFile("areg")))
        Assert.Equal({"Desktop,0,0,128", "Grid Row Color,245,245,220"}, File.ReadAllLines(DataFile("colors.txt")).Take(2))
        Assert.Equal(9, File.ReadAllLines(DataFile("colors.txt")).Length)
        Forms.Alarm = Nothing

        WriteData(EventLine("Later", Date.Today.AddDays(1), "9:00 AM"), EventLine("Sooner", Date.Today.AddDays(1), "8:30 PM"), _
                  EventLine("Earlier", Date.Today.AddDays(1), "8:30 AM"))
        Run(Sub() Forms.Alarm.Show())
        Dim Grid As DataGridView = Forms.Alarm.DGrid
        Assert.Equal({"Earlier", "Later", "Sooner", Nothing}, Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells(0).Value))
        Assert.Equal("Click the '*' to add a Reminder.", Grid.Rows(3).Cells(0).FormattedValue)
        Assert.True(Forms.Alarm.Timer1.Enabled)
        Assert.StartsWith("WikAlarm     14 Demo-days Left     " & Date.Today.ToShortDateString, Forms.Alarm.Text)
        Assert.Empty(Said.Skip(1))
        Forms.Alarm = Nothing

        ' On a day-first system, with its install date written day first.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            WriteData(EventLine("Later", Date.Today.AddDays(13), "9:00 AM"))
            File.WriteAllText(DataFile("areg"), Date.Today.ToString("dd/MM/yy") & "09:00" & Space(7) & "E" & vbCrLf)
            Run(Sub() Forms.Alarm.Show())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal(Date.Today.AddDays(13), Forms.Alarm.DGrid.Rows(0).Cells(1).Value)
        Assert.Equal(80, Forms.Alarm.DGrid.Columns(1).Width)
    End Sub
End Class
