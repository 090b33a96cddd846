Imports System.Diagnostics
Imports System.Drawing

''' <summary>
''' Further jobs, each driven through the forms as a user would, with the help menu reached from the
''' main window's help link.
''' </summary>
Public Class MoreJobTests
    Inherits FormTest

    ''' <summary>
    ''' Selects a menu entry by its text and raises a double click, as choosing it does.
    ''' </summary>
    Private Sub ChooseHelp(ByVal Item As String)
        Forms.HelpTa.List1.SelectedItem = Item
        Raise(Forms.HelpTa.List1, "OnDoubleClick")
    End Sub

    <Fact>
    Public Sub SetColorsPreviewsSavesAndRestores()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        StartAlarm()
        Dim Colors = Forms.SetColors
        Dim Preview As Color
        Await(Forms.HelpTa, Sub() ChooseHelp("Setup Color Scheme"))
        ' This step meets, in order: the colour dialog, the restore question, and the colour
        ' dialog again. The loop below queues the answers in that same order.
        Await(Colors, Sub()
                          Colors.List1.SelectedItem = "Grid Row Color"
                          Raise(Colors.LinkColor, "OnClick")
                          ' The grid preview already shows the colour picked, before anything is
                          ' saved.
                          Preview = Colors.DGrid.RowsDefaultCellStyle.BackColor
                          Colors.List1.SelectedItem = "Restore Defaults"
                          ' Restoring puts grid row back to its default, Beige, as in
                          ' SetRgbDefaults.
                          Assert.Equal(Color.Beige.ToArgb, Colors.DGrid.RowsDefaultCellStyle.BackColor.ToArgb)
                          Colors.List1.SelectedItem = "Grid Row Color"
                          Raise(Colors.LinkColor, "OnClick")
                          Colors.ButtSave.PerformClick()
                      End Sub)
        For Each Pick In {1, 2}
            Await(Function() Application.OpenForms.Cast(Of Form).Any(Function(F) F.GetType.Name = "DialogForm" And F.Visible), _
                  Sub()
                      ' The dialog's OK button is a private field, found by reflection and
                      ' clicked, so the colour set here is returned.
                      Colors.ColorDialog.Color = Color.FromArgb(10, 20, 30)
                      CType(Field(Colors.ColorDialog, "okButton"), Button).PerformClick()
                  End Sub)
            ' The restore question falls between the two picks, so its Yes is queued after the
            ' first.
            If Pick = 1 Then Answer("Yes")
        Next
        Await(Forms.HelpTa, Sub() ChooseHelp("Exit Menu"))
        Run(Sub() Raise(Forms.Alarm.LinkHelp, "OnClick"))
        Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb, Preview.ToArgb)
        Assert.Equal("RESTORE DEFAULT COLORS?", Said.Single)
        Assert.Equal("Grid Row Color,10,20,30", File.ReadAllLines(DataFile("colors.txt"))(1))
        Assert.Equal("Desktop,0,0,128", File.ReadAllLines(DataFile("colors.txt"))(0))
    End Sub

    <Fact>
    Public Sub HelpMenuShowsItsPanels()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        StartAlarm()
        Dim Help = Forms.HelpTa
        Dim Usage As String = Nothing, Missing As String = Nothing, Email As String = Nothing, Links As Boolean
        Await(Help, Sub()
                        ' Before Usage.txt is copied in, the panel must show the missing-file
                        ' error naming the data folder's path.
                        ChooseHelp("Usage Notes")
                        Missing = Help.TxtUsage.Text
                        Help.ButtSubmit.PerformClick()
                        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Usage.txt"), DataFile("Usage.txt"))
                        ChooseHelp("Usage Notes")
                        Usage = Help.TxtUsage.Text
                        Help.ButtSubmit.PerformClick()
                        ChooseHelp("Email Suggestions")
                        ' Appending LinkEmail.Visible adds "True" or "False", so one string checks
                        ' both the text and the link.
                        Email = Help.TxtUsage.Text & Help.LinkEmail.Visible
                        Help.ButtSubmit.PerformClick()
                        ChooseHelp("Links to Related Sites")
                        Links = Help.Panel1.Visible
                        Help.ButtSubmit.PerformClick()
                        ' About raises a message box, answered by the OK queued next; the Exit
                        ' step runs after it.
                        ChooseHelp("About WikAlarm")
                    End Sub)
        Answer("OK")
        Await(Help, Sub() ChooseHelp("Exit Menu"))
        Run(Sub() Raise(Forms.Alarm.LinkHelp, "OnClick"))
        Assert.Equal(vbCrLf & "ERROR: THE '" & Folder & "\Usage.txt' FILE IS MISSING.", Missing)
        Assert.StartsWith("WIKALARM USAGE NOTES", Usage)
        Assert.Contains("Email us your suggestions", Email)
        Assert.EndsWith("True", Email)
        Assert.True(Links)
        Assert.Contains("WikAlarm  V1.18", Said.Single)
        ' GetOSVersion returns VersionString for any system but XP, so the box starts with that.
        Assert.StartsWith("O/S: " & Environment.OSVersion.VersionString, Said.Single)
        Assert.True(Forms.Alarm.Visible And Forms.Alarm.Enabled)
    End Sub

    <Fact>
    Public Sub AWrongBrandIsRefused()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        ' The registration file is read before the attempt, to prove the refusal leaves it
        ' unchanged.
        Dim Areg As String = File.ReadAllText(DataFile("areg"))
        StartAlarm()
        Dim Help = Forms.HelpTa
        Dim Request As String = Nothing
        Await(Help, Sub()
                        ChooseHelp("Register WikAlarm")
                        Request = Help.TxtReq.Text
                        Help.TxtBrand.Text = "123456"
                        Help.ButtSubmit.PerformClick()
                    End Sub)
        Answer("OK")
        Await(Help, Sub()
                        Help.ButtCancel.PerformClick()
                        ChooseHelp("Exit Menu")
                    End Sub)
        Run(Sub() Raise(Forms.Alarm.LinkHelp, "OnClick"))
        ' GetReqNo takes minutes since 2000, Mod 99999, plus 1, so it ranges from 1 to 99999. For
        ' example, 99999 minutes gives 1, and 99998 gives 99999.
        Assert.Matches("^[0-9]{1,5}$", Request)
        Assert.Equal("UNSUCCESSFUL.  THE  BRAND#  YOU  ENTERED  IS  NOT  VALID.", Said.Single)
        Assert.Equal(Areg, File.ReadAllText(DataFile("areg")))
        Assert.False(Module1.Branded)
    End Sub

    <Fact>
    Public Sub FirstStartMakesTheDesktopShortcut()
        ' The shortcut stub saves a text file, so its lines can be compared directly.
        Dim Shortcut As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "WikAlarm.lnk")
        File.Delete(Shortcut)
        ' No data files are written for this test, so the start raises a question answered Yes
        ' before the shortcut is saved.
        Answer("Yes")
        StartAlarm()
        ' Every path is built on the data folder, and the working directory keeps its trailing
        ' backslash.
        Assert.Equal({"TargetPath=" & Folder & "\WikAlarm.exe", "WindowStyle=1", "IconLocation=" & Folder & "\time.ico, 0", _
                      "Description=WikAlarm", "WorkingDirectory=" & Folder & "\"}, File.ReadAllLines(Shortcut))
    End Sub

    <Fact>
    Public Sub TrayIconRestoresTheWindowUnlessADialogIsOpenAndMinimisingHidesIt()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        StartAlarm()
        Forms.Alarm.Hide()
        ' Clicking the tray icon while the window is hidden must show it again in the Normal
        ' state.
        Raise(Forms.Alarm.NotifyIcon1, "OnClick")
        Assert.True(Forms.Alarm.Visible)
        Assert.Equal(FormWindowState.Normal, Forms.Alarm.WindowState)

        ' While the event form is open, the main window must stay hidden after an icon click.
        Await(Forms.EventFrm, Sub()
                                  Raise(Forms.Alarm.NotifyIcon1, "OnClick")
                                  Assert.False(Forms.Alarm.Visible)
                                  Forms.EventFrm.ButtCan.PerformClick()
                              End Sub)
        Answer("OK")
        Run(Sub() ClickRowHeader(1))
        ' The only message box in this part must be the reminder that the event form is still
        ' open.
        Assert.Equal("MUST COMPLETE THE EVENT MAINTENANCE SCREEN WHICH IS OPEN, FIRST", Said.Single)

        ' Minimising goes through a window manager, which Xvfb lacks; the test starts one.
        Dim Manager As Process = Process.Start("openbox")
        ' Minimising is retried for up to 100 rounds of 100 ms until the window is hidden.
        For Wait As Integer = 1 To 100
            Forms.Alarm.WindowState = FormWindowState.Minimized
            Application.DoEvents()
            If Not Forms.Alarm.Visible Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The window manager is stopped and waited for, so it does not outlive the test.
        Manager.Kill()
        Manager.WaitForExit()
        Assert.False(Forms.Alarm.Visible)
    End Sub

    <Fact>
    Public Sub TestScreenListsTheEventsAndSaysTheRowClicked()
        ' On this platform "C:/progra~1/talarm" is not a rooted path, so it becomes a folder under
        ' the data folder, the working folder, where the same relative path resolves.
        Directory.CreateDirectory(DataFile("C:/progra~1/talarm"))
        ' The file has a header line, a blank line, and a two-field "Notes, none" line among the
        ' two full rows.
        File.WriteAllLines(DataFile("C:/progra~1/talarm/events"), {"Date,Time,Descr,Freq,Agent", "12/17/2026,8:00 AM,Dentist,0,1", "", "Notes, none", "12/18/2026,9:00 AM,Meeting,1,0"})
        Dim Grid As DataGridView = Forms.Form1.DGrid
        Answer("OK")
        Run(Sub()
                Forms.Form1.Show()
                ' Column 0, row 1: a click on the Select button of the second row.
                Raise(Grid, "OnCellContentClick", New DataGridViewCellEventArgs(0, 1))
            End Sub)
        Assert.Equal({"Select", "Dat", "Tim", "Descr", "Freq", "Agent"}, Grid.Columns.Cast(Of DataGridViewColumn).Select(Function(C) C.HeaderText))
        ' Freq and Agent come back as numbers, and the first cell holds the button text.
        Assert.Equal({"Select", "12/17/2026", "8:00 AM", "Dentist", 0, 1}, Grid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(C) C.Value))
        Assert.Equal("Meeting", Grid.Rows(1).Cells(3).Value)
        ' Only the two full rows load, plus the new row; the blank and two-field lines are
        ' skipped.
        Assert.Equal(3, Grid.RowCount)
        Assert.Equal("Clicked in Row: 1", Said.Single)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowAsksFirst()
        WriteData(EventLine("First", Date.Today.AddDays(1), "8:00 AM"))
        StartAlarm()
        Answer("Cancel")
        ' Cancel on the warning must keep the window open; OK then closes it.
        Run(Sub() Forms.Alarm.Close())
        Assert.Equal("WikAlarm WILL STOP RUNNING NOW.", Said.Single)
        Assert.True(Forms.Alarm.Visible)
        Answer("OK")
        Run(Sub() Forms.Alarm.Close())
        Assert.True(Forms.Alarm.IsDisposed Or Not Forms.Alarm.Visible)
    End Sub

End Class
