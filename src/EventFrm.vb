' Edits one reminder record held in the shared PassRow string as tilde-separated fields, delivered
' by a Microsoft Agent character, a text-only box or a wave file. On load the form hides the Alarm
' window and fills the hour, minute, AM/PM and character lists. It then splits PassRow into Flds
' and sets the controls from those fields. The user picks the date from the calendar or links and
' the time from the lists or a minutes-away box, and can try the chosen delivery with Test. Save
' rebuilds PassRow in the same field order and sets EventUpdated, while Cancel clears it. The
' Skipit flag stops the list handler from rewriting the time box while code sets the lists one at
' a time.
Imports AxAgentObjects 'NEEDED FOR REFERENCES IN MICROSOFT AGENT
Public Class EventFrm

    ''' <summary>
    ''' Flds keeps the split incoming row after Load, and Save copies its last element back out
    ''' unchanged. jj is a scratch index shared by several handlers. Skipit is True only while code
    ''' is setting the hour and minute lists.
    ''' </summary>
    Private Flds() As String, jj As Integer, Skipit As Boolean
    ''' <summary>
    ''' The character loaded by Test, kept by name so that Save can unload it if Test left it
    ''' loaded.
    ''' </summary>
    Private objChar As AgentObjects.IAgentCtlCharacterEx, AgChar As String

    Private Sub EventFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is never closed by the user or the code; their Close calls are cancelled, so Hide
        ' is what dismisses it and the same instance with its field values is reused. Windows
        ' shutting down or the program ending still close it.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub EventFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BackColor = Alarm.BackColor
        Dim DirServer As String, DirCharFiles As String, DirChar As String, DirStr As String, sTime As String
        Dim SysPos As Integer
        GetTime(sTime) 'SHOW SYSTEM TIME
        Me.Text = sTime

        Alarm.Hide() 'HIDE EXISTING ALARM WINDOW

        ListTm1.Items.Clear()
        ListTm2.Items.Clear()
        'SET HOURS LIST
        For jj = 1 To 12
            ListTm1.Items.Add(jj)
        Next
        'SET MINUTES LIST
        For jj = 0 To 9
            ListTm2.Items.Add("0" & jj)
        Next
        For jj = 10 To 59
            ListTm2.Items.Add(jj)
        Next
        ListTm3.Items.Clear()
        ListTm3.Items.Add("AM")
        ListTm3.Items.Add("PM")
        'LOAD CHARACTER DRIVES
        TxtAway.Text = ""
        ' Finds the Agent character folder by taking the part of the System32 path before
        ' "\system32": "C:\Windows\System32" gives "C:\Windows\msagent\chars\*.acs".
        DirServer = Environ("windir") & "\System32"
        SysPos = InStr(LCase(DirServer), "\system32")
        DirCharFiles = Mid$(DirServer, 1, SysPos - 1) & "\msagent\chars\*.acs"
        CboAgent.Items.Clear()
        DirChar = Dir(DirCharFiles)
        ' Dir returns one matching file name per call and an empty string when none are left.
        ' Cutting the last four characters drops ".acs", so "abc.acs" is listed as "ABC". Test
        ' later loads the file by that name.
        While Len(DirChar) > 0
            DirStr = UCase(Mid$(DirChar, 1, Len(DirChar) - 4))
            CboAgent.Items.Add(DirStr)
            DirChar = Dir()
        End While
        If CboAgent.Items.Count > 0 Then
            CboAgent.SelectedIndex = 0
        Else
            CboAgent.Enabled = False
        End If

        CboVia.Items.Clear()
        CboVia.Items.Add("VERBAL MESSAGE")
        CboVia.Items.Add("MESSAGE ONLY")
        CboVia.Items.Add("WAVE FILE")

        PaintScreen(Me)
        ' The date and time boxes are greyed because they are filled from the calendar and lists,
        ' and clicking them only shows a hint.
        TxtDt.BackColor = Color.LightGray
        TxtTm.BackColor = Color.LightGray

        ' Save writes the fields in this order: 0 reminder, 1 date, 2 time as "h:mm AM", 3 "0", 4
        ' message, 5 character index or -1, 6 "0", 7 24-hour time, 8 delivery index, 9 wave path,
        ' then one carried-through field. Flds(8) is always read, so the row needs at least nine
        ' fields.
        Flds = Split(PassRow, "~")
        ' A row starting with "~~~" has empty reminder, date and time fields, which marks a new
        ' reminder, so the boxes and lists start blank or at their first entry.
        If Mid$(PassRow, 1, 3) = "~~~" Then
            TxtReminder.Text = ""
            TxtMsg.Text = ""
            If CboAgent.Items.Count > 0 Then CboAgent.SelectedIndex = 0
            CboVia.SelectedIndex = 0
        End If

        ' Text containing "Click the '*'" is a placeholder prompt and is never copied into the
        ' reminder box.
        If Flds(0) <> "" And InStr(Flds(0), "Click the '*'") = 0 Then TxtReminder.Text = Flds(0) 'PUT REMINDER TEXT IN BOX

        If Flds(1) <> "" Then
            TxtDt.Text = Format(Flds(1), "short date") 'SET DATE
            Cal1.SelectionStart = CDate(TxtDt.Text)
            Cal1.SelectionEnd = CDate(TxtDt.Text)
        Else
            TxtDt.Text = Cal1.SelectionStart.ToShortDateString
        End If

        If Flds(2) <> "" Then
            TxtTm.Text = Flds(2) 'SET TIME
            ' For "3:07 PM", the colon is at 2, so hour "3" selects index 2 and minutes "07"
            ' select index 7.
            jj = InStr(TxtTm.Text, ":")
            Skipit = True
            'SET HOURS AND MINS LISTS
            ListTm1.SelectedIndex = CInt(Mid$(TxtTm.Text, 1, jj - 1) - 1)
            ListTm2.SelectedIndex = CInt(Mid$(TxtTm.Text, jj + 1, 2))
            Skipit = False
            If InStr(TxtTm.Text, "AM") > 0 Then
                ListTm3.SelectedIndex = 0
            Else
                ListTm3.SelectedIndex = 1
            End If
        End If
        If Flds(2) = "" Then
            ' With no stored time, the current time is used without its seconds. For "3:07:45 PM"
            ' the colon is at 2, so characters 1 to 4 plus the text from position 8 give "3:07
            ' PM". For "11:07:45 PM" the five-character cut gives "11:07 PM".
            Dim NowStr As String = FormatDateTime(System.DateTime.Now, DateFormat.LongTime)
            jj = InStr(NowStr, ":")
            If jj = 2 Then
                TxtTm.Text = Mid$(NowStr, 1, 4) & Mid$(NowStr, 8)
            Else
                TxtTm.Text = Mid$(NowStr, 1, 5) & Mid$(NowStr, 9)
            End If
            jj = InStr(TxtTm.Text, ":")
            'SET HOURS AND MINS LISTS
            Skipit = True
            ListTm1.SelectedIndex = CInt(Mid$(TxtTm.Text, 1, jj - 1) - 1)
            ListTm2.SelectedIndex = CInt(Mid$(TxtTm.Text, jj + 1, 2))
            Skipit = False
            If InStr(TxtTm.Text, "AM") > 0 Then
                ListTm3.SelectedIndex = 0
            Else
                ListTm3.SelectedIndex = 1
            End If
        End If

        ' An empty or placeholder message falls back to the reminder text, so Test always has
        ' something to say or show.
        TxtMsg.Text = Flds(4)
        If InStr(TxtMsg.Text, "Click the '*'") > 0 Then TxtMsg.Text = ""
        If TxtMsg.Text = "" Then TxtMsg.Text = Flds(0)

        'SELECT IF VERBAL MESSAGE OR NON-VERBAL LISTED
        ' A stored number past the listed characters gives the first; with none listed, none is selected.
        If Flds(5) <> "-1" And Flds(5) <> "" AndAlso CInt(Flds(5)) < CboAgent.Items.Count Then
            CboAgent.SelectedIndex = CInt(Flds(5))
        ElseIf CboAgent.Items.Count > 0 Then
            CboAgent.SelectedIndex = 0
        End If

        'SET DROPDOWN OF AGENT AND NON-VERBAL
        If Flds(8) = "" Then
            LabCharWave.Text = "CHARACTER:"
            LabCharWave.Visible = True
            TxtWave.Visible = False
            LinkWave.Visible = False
            CboAgent.Visible = True
            If CboAgent.Items.Count > 0 Then CboAgent.SelectedIndex = 0
            CboVia.SelectedIndex = 0
        Else
            'SELECT IF VERBAL MESSAGE OR NON-VERBAL LISTED
            CboVia.SelectedIndex = CInt(Flds(8))
            If Flds(8) = "2" Then
                LinkWave.Visible = True
                TxtWave.Text = Flds(9)
                TxtWave.Visible = True
            End If
            If Flds(8) <> "0" Then CboAgent.Visible = False
        End If

    End Sub

    Private Sub ButtCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtCan.Click
        ' PassRow is left as it was passed in, and EventUpdated stays False.
        EventUpdated = False
        Me.Close()
        Me.Hide()
    End Sub

    Private Sub ButtSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtSave.Click
        Dim dtDtTm As DateTime, Hrs As Integer
        If TxtReminder.Text = "" Then
            MsgBox("NO REMINDER TEXT WAS ENTERED.", , PTitle)
            Exit Sub
        End If
        ' A date before today only warns. For today, the typed time gets ":59" seconds, so "3:07
        ' PM" becomes "3:07:59 PM" and counts as past from 3:07 on. The record is saved whether or
        ' not a warning is shown.
        If DateDiff(DateInterval.Day, Date.Today, CDate(TxtDt.Text)) <= 0 Then
            If DateDiff(DateInterval.Day, Date.Today, CDate(TxtDt.Text)) < 0 Then
                MsgBox("WARNING: THIS DATE AND TIME HAVE ALREADY PAST", , PTitle)
            Else
                Dim TimeStr As String
                jj = InStr(TxtTm.Text, " ")
                TimeStr = Mid$(TxtTm.Text, 1, jj - 1) & ":59" & Mid$(TxtTm.Text, jj)
                dtDtTm = CDate(Date.Today & " " & TimeStr)
                If DateDiff(DateInterval.Minute, dtDtTm, Date.Now) >= 0 Then
                    MsgBox("WARNING: THIS DATE AND TIME HAVE ALREADY PAST", , PTitle)
                End If
            End If
        End If

        EventUpdated = True
        PassRow = ""
        Dim sb As System.Text.StringBuilder
        sb = New System.Text.StringBuilder
        Dim Delm As String = "~"
        ' A "~" typed in the texts would part the fields.
        sb.Append(Replace(TxtReminder.Text, Delm, "-"))
        sb.Append(Delm)
        sb.Append(TxtDt.Text)
        sb.Append(Delm)
        sb.Append(TxtTm.Text)
        sb.Append(Delm)
        ' Fields 3 and 6 are always written as "0" by this form.
        sb.Append("0")
        sb.Append(Delm)
        sb.Append(Replace(TxtMsg.Text, Delm, "-"))
        sb.Append(Delm)
        ' A hidden character list, as in text or wave delivery, stores -1, which Load turns back
        ' into the first character.
        If CboAgent.Visible = True Then sb.Append(CboAgent.SelectedIndex) Else sb.Append("-1")
        sb.Append(Delm)
        sb.Append("0")
        sb.Append(Delm)
        Dim TmStr As String
        ' The time box always holds "h:mm AM" or "h:mm PM", so the space separates the clock part
        ' from the suffix.
        jj = InStr(TxtTm.Text, " ")
        TmStr = Mid$(TxtTm.Text, 1, jj - 1)
        ' Converts to 24-hour: "3:07 PM" becomes "03:07", then "15:07". The new hour 13 to 23 is
        ' always two digits, so Mid$ replaces it in place. "12:xx PM" stays as it is, and
        ' "12:xx AM" becomes "00:xx".
        If Len(TmStr) = 4 Then TmStr = "0" & TmStr
        If InStr(TxtTm.Text, "PM") > 0 Then
            Hrs = CInt(Val(Mid$(TmStr, 1, 2)))
            If Hrs < 12 Then
                Hrs = Hrs + 12
                Mid$(TmStr, 1, 2) = Hrs.ToString()
            End If
        ElseIf Mid$(TmStr, 1, 2) = "12" Then
            Mid$(TmStr, 1, 2) = "00"
        End If
        sb.Append(TmStr)
        sb.Append(Delm)
        ' The delivery index is 0 for Agent, 1 for text only and 2 for wave, matching the cases in
        ' CboVia_SelectedIndexChanged and ButtTest_Click.
        sb.Append(CboVia.SelectedIndex)
        sb.Append(Delm)
        If TxtWave.Visible = True Then
            sb.Append(TxtWave.Text)
        Else
            sb.Append("")
        End If
        sb.Append(Delm)
        ' The final field of the incoming row passes through unchanged.
        sb.Append(Flds(Flds.GetUpperBound(0)))
        PassRow = sb.ToString
        sb = Nothing

        ' Unloads any character Test left loaded. The error raised when none is loaded is ignored.
        Try
            AxAgent1.Characters.Unload(AgChar)
        Catch ex As Exception
        End Try

        Me.Close()
        Me.Hide()
    End Sub

    Private Sub TxtDt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDt.MouseDown
        MsgBox("USE CALENDAR OR 'MINUTES AWAY', TO FILL IN THE DATE", , PTitle)
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged
        TxtDt.Text = Cal1.SelectionStart.ToShortDateString
    End Sub

    Private Sub ListTm1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListTm1.SelectedIndexChanged, ListTm2.SelectedIndexChanged, ListTm3.SelectedIndexChanged
        If Skipit Then Exit Sub
        Dim strTime As String
        strTime = ListTm1.SelectedItem & ":" & ListTm2.SelectedItem & " " & ListTm3.SelectedItem
        TxtTm.Text = strTime
    End Sub

    Private Sub TxtAway_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAway.LostFocus
        ' An empty box, passed on the way to another field, keeps the chosen date and time. Val
        ' gives 0 for non-numeric text, so the time becomes now and the date today.
        If TxtAway.Text = "" Then Exit Sub
        ' Entering "45" at 2:30:10 PM gives 3:15:10 PM, so the box becomes "3:15 PM", the lists
        ' follow, and the date is set to today.
        Dim dt As DateTime = DateAdd(DateInterval.Minute, Val(TxtAway.Text), Now)
        Dim aa As String = FormatDateTime(dt, DateFormat.LongTime)
        jj = InStr(aa, ":")
        If jj = 2 Then
            TxtTm.Text = Mid$(aa, 1, 4) & Mid$(aa, 8)
        Else
            TxtTm.Text = Mid$(aa, 1, 5) & Mid$(aa, 9)
        End If
        jj = InStr(TxtTm.Text, ":")
        'SET HOURS AND MINS LISTS
        Skipit = True
        ListTm1.SelectedIndex = CInt(Mid$(TxtTm.Text, 1, jj - 1) - 1)
        ListTm2.SelectedIndex = CInt(Mid$(TxtTm.Text, jj + 1, 2))
        Skipit = False
        If InStr(TxtTm.Text, "AM") > 0 Then
            ListTm3.SelectedIndex = 0
        Else
            ListTm3.SelectedIndex = 1
        End If
        TxtDt.Text = Format(System.DateTime.Today, "short date") 'SET DATE
        Cal1.SelectionStart = CDate(TxtDt.Text)
        Cal1.SelectionEnd = CDate(TxtDt.Text)
        ' The box is cleared so that leaving it again does not add the minutes a second time.
        TxtAway.Text = ""
    End Sub

    Private Sub CboVia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboVia.SelectedIndexChanged
        ' The index follows the order the items were added in Load: verbal, message only, wave
        ' file.
        Select Case CboVia.SelectedIndex
            Case 0 'MICROSOFT AGENT
                LabCharWave.Text = "CHARACTER:"
                LabCharWave.Visible = True
                CboAgent.Visible = True
                TxtWave.Visible = False
                LinkWave.Visible = False
            Case 1 'NON-VERBAL MESSAGE
                LabCharWave.Visible = False
                CboAgent.Visible = False
                TxtWave.Visible = False
                LinkWave.Visible = False
            Case 2 'WAVE FILE
                LabCharWave.Text = "WAVE FILE:"
                LabCharWave.Visible = True
                CboAgent.Visible = False
                TxtWave.Visible = True
                LinkWave.Visible = True
                ' TxtWave_MouseDown checks whether this text starts with "Browse" to choose its
                ' hint.
                If LinkWave.Text = "" Then LinkWave.Text = "Browse for wave file."
        End Select
    End Sub

    Private Sub TxtTm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtTm.MouseDown
        MsgBox("USE THE 'Hour' AND 'Minutes' LISTS, TO FILL IN THE TIME", , PTitle)
    End Sub

    Private Sub TxtWave_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtWave.MouseDown
        Try
            If Mid$(LinkWave.Text, 1, 6) = "Browse" Then
                MsgBox("USE THE 'Browse' LINK, TO BROWSE TO YOUR WAVE FILE", , PTitle)
            Else
                MsgBox("USE THE 'WAV' LINK BELOW, TO BROWSE TO ANOTHER WAVE FILE", , PTitle)
            End If
        Catch
            MsgBox("USE THE 'Browse' LINK, TO BROWSE TO YOUR WAVE FILE", , PTitle)
        End Try
    End Sub

    Private Sub FindWaveFile()
        ' Cancelling the dialog, or picking a name without ".wav" anywhere in it, leaves the path
        ' box unchanged.
        FileDialog.Filter = "*.wav|*.wav"
        If FileDialog.ShowDialog() = DialogResult.OK Then
            If InStr(LCase(FileDialog.FileName), ".wav") = 0 Then
                MsgBox("THE FILE YOU HAVE SELECTED IS NOT A WAVE FILE.", , PTitle)
                Exit Sub
            Else
                TxtWave.Text = FileDialog.FileName
            End If
        End If
    End Sub

    Private Sub LinkWave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkWave.Click
        FindWaveFile()
    End Sub

    Private Sub ButtTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtTest.Click
        Dim TextMsg As String = TxtMsg.Text
        If TxtMsg.Text = "" Then TextMsg = TxtReminder.Text

        Select Case CboVia.SelectedIndex

            Case 0 'AGENT
                ' Load failures are swallowed, for example when the character is already loaded.
                ' If the character still cannot be fetched, the Catch below shows the message as
                ' text instead.
                AgChar = CStr(CboAgent.SelectedItem)
                Try
                    AxAgent1.Characters.Load(AgChar, AgChar & ".acs")
                Catch ex As Exception
                End Try
                Try
                    objChar = AxAgent1.Characters(AgChar)
                    objChar.Show()
                    ' Places the character about 25 pixels left of and 100 above the Test button,
                    ' converted to Short for the MoveTo call.
                    objChar.MoveTo(CShort(Me.Left + ButtTest.Left - 25), CShort(Me.Top + ButtTest.Top - 100))
                    ' The backslash tags set Agent speech speed and pitch from AgSpd and AgPit
                    ' before the message text.
                    objChar.Speak("\spd=" & AgSpd & "\\pit=" & AgPit & "\" & TextMsg)
                    ' Save and Cancel stay disabled until the character is unloaded, so the form
                    ' cannot be dismissed mid-speech. The message starting "Hello. Enjoy" gets a
                    ' longer wait than other messages.
                    ButtSave.Enabled = False
                    ButtCan.Enabled = False
                    If Mid$(TextMsg, 1, 12) = "Hello. Enjoy" Then
                        WaitLoop(21)
                    Else
                        WaitLoop(10)
                    End If
                    objChar.Hide()
                    ' Hide animates, so the loop polls until the character is no longer visible
                    ' before unloading it.
                    Do
                        WaitLoop(1)
                    Loop Until objChar.Visible = False
                    AxAgent1.Characters.Unload(AgChar)
                    ButtSave.Enabled = True
                    ButtCan.Enabled = True
                Catch ex As Exception
                    NonVerbal.LabAgent.Text = ""
                    NonVerbal.LabWave.Text = ""
                    NonVerbal.LabNvMsg.Text = TextMsg
                    NonVerbal.ShowDialog()      'SHOW NON-VERBAL TEXT BOX 
                End Try

            Case 1 'NON-VERBAL TEXT MESSAGE 
                NonVerbal.LabAgent.Text = ""
                NonVerbal.LabWave.Text = ""
                NonVerbal.LabNvMsg.Text = TextMsg
                NonVerbal.ShowDialog()      'SHOW NON-VERBAL TEXT BOX 

            Case 2 'WAVE FILE
                ' SoundPlayer.Play plays in the background and returns at once, so Test does not
                ' wait for the sound to finish.
                Dim snd As New System.Media.SoundPlayer
                snd.SoundLocation = TxtWave.Text  ' opens the path you found
                snd.Play()                          ' plays
                snd = Nothing
        End Select
        ' Mono leaves this form disabled after the reminder screen's dialog, which ends by hiding.
        Me.Enabled = True


    End Sub

    ''' <summary>
    ''' Each date link sets both the text box and the calendar selection, so the two stay in
    ''' agreement.
    ''' </summary>
    Private Sub LinkToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkToday.Click
        TxtDt.Text = Format(System.DateTime.Today, "short date")
        Cal1.SelectionStart = CDate(TxtDt.Text)
        Cal1.SelectionEnd = CDate(TxtDt.Text)
    End Sub

    Private Sub LinkTomorrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkTomorrow.Click
        TxtDt.Text = Format(DateAdd(DateInterval.Day, 1, System.DateTime.Today), "short date")
        Cal1.SelectionStart = CDate(TxtDt.Text)
        Cal1.SelectionEnd = CDate(TxtDt.Text)
    End Sub

    Private Sub LinkTom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkTom2.Click
        TxtDt.Text = Format(DateAdd(DateInterval.Day, 2, System.DateTime.Today), "short date")
        Cal1.SelectionStart = CDate(TxtDt.Text)
        Cal1.SelectionEnd = CDate(TxtDt.Text)
    End Sub

End Class
