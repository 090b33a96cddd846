''' <summary>
''' Shows a reminder window that announces itself with an animated agent character, a wave file or a
''' beep. On load, a non-empty LabAgent starts ShowAgent, which rebuilds EventFrm's character list
''' from the agent folder, loads and shows the chosen character, speaks TxtSpeak and enables Timer1.
''' If the character cannot be shown, LabAgent is cleared and Load falls back to sound. Timer1 then
''' plays random animations from PlayOpt until its count passes 20. The snooze controls set
''' EventUpdated and SnoozeMin, which ButtClose_Click reads when it hides and unloads the character
''' and disposes the form.
''' </summary>
Public Class NonVerbal
    Dim objChar As AgentObjects.IAgentCtlCharacterEx
    ''' <summary>
    ''' Declared without a type, so oRand is an Object and its Next calls are late bound; the seed
    ''' is the current millisecond, 0 to 999.
    ''' </summary>
    Dim oRand = New Random(System.DateTime.Now.Millisecond)
    Dim PlayOpt() As String
    Dim TimerCnt As Integer
    ''' <summary>
    ''' Starts as EventFrm's current selection; ShowAgent overwrites it, and ButtClose_Click unloads
    ''' the character under this name.
    ''' </summary>
    Dim AgChar As String = EventFrm.CboAgent.SelectedItem

    '#################################################
    'In this form, we handle the procedures for agent display, wave files etc.
    '#################################################

    Private Sub NonVerbal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user's and the code's close requests are cancelled, so Me.Close() has no effect. The
        ' form only goes away through Hide and Dispose in ButtClose_Click, or when Windows shuts
        ' down or the program ends.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub ButtClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtClose.Click
        'remove agent
        Try
            If objChar.Visible Then objChar.Stop() : objChar.Hide()
' Polls once per WaitLoop(1) until the character reports it is hidden; if objChar was never set,
' the error lands in the empty Catch.
Label1:
            WaitLoop(1)
            If objChar.Visible Then GoTo Label1
        Catch
        End Try

        Timer1.Enabled = False
        ' Timer1 is already off, but a tick that still ran would rebuild oRand in the Catch of
        ' Timer1_Tick.
        oRand = Nothing

        Me.Close()
        Me.Hide()
        Me.Dispose()

        Try
            ' Errors are ignored, such as AgChar never having been loaded.
            AxAgent1.Characters.Unload(AgChar)
        Catch
        End Try

        'remember snooze min
        If EventUpdated Then
            ' SnoozeMin is taken from the combo only when snooze was pressed; otherwise it keeps
            ' what Load and the combo handler left, which starts at 0.
            SnoozeMin = CboSnoozeMin.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Only reveals the minute picker; the chosen value is read when the form is closed.
    ''' </summary>
    Private Sub ButtSnooze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtSnooze.Click
        'turn eventupdated on before shutting off timer.
        EventUpdated = True
        ButtSnooze.Visible = False
        LabSnooze.Visible = True
        CboSnoozeMin.Visible = True
    End Sub

    Private Sub NonVerbal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CboSnoozeMin.Visible = False
        CboSnoozeMin.Visible = False
        LabSnooze.Visible = False
        ButtSnooze.Visible = True
        ' Setting the index raises CboSnoozeMin_SelectedIndexChanged, which writes SnoozeMin, so
        ' the 0 below must come after it.
        CboSnoozeMin.SelectedIndex = 5      'default=5minutes
        SnoozeMin = 0

        'flash-to-front
        Me.TopMost = True
        ' Turning TopMost off right after on raises the window above others once without keeping
        ' it pinned.
        Me.TopMost = False
        LabNvMsg.TextAlign = ContentAlignment.MiddleCenter
        PaintScreen(Me)

        'Start reminder actions - agent, speak and wave file
        If LabAgent.Text <> "" Then
            ShowAgent()
            ' ShowAgent clears LabAgent only on failure, so a label that is still set means the
            ' character is running and no sound is needed.
            If LabAgent.Text <> "" Then Exit Sub
            ' After a failed agent both labels are emptied here, so the Beep below is what sounds.
            LabWave.Text = ""
            LabAgent.Text = ""
        End If
        Timer1.Enabled = False

        If LabWave.Text = "" And LabAgent.Text = "" Then Beep()
        If LabWave.Text <> "" Then
            Dim SndWav As New Media.SoundPlayer
            SndWav.SoundLocation = LabWave.Text
            ' SoundPlayer.Play plays on another thread, so Load returns while the sound continues.
            SndWav.Play()
            SndWav = Nothing
        End If
    End Sub

    ''' <summary>
    ''' LabAgent holds a position in the rebuilt list, read with Val, so "2" picks the third .acs
    ''' file Dir returns.
    ''' </summary>
    Private Sub ShowAgent()
        '---------------------------------------------
        'Starts agent and the defined action according to the Combos.
        'Will also check if the Agent exists on the machine.
        '---------------------------------------------

        Dim AgNum As Integer = Val(LabAgent.Text)
        Dim AgentOptions As String
        Dim AgentOpt2 As Boolean = False

        Dim FileName As String
        Dim testStr As String
        Dim i As Integer

        'add agents to dropdown list
        testStr = Environ("windir") & "\System32"
        ' Cuts the path at "\system32": for C:\WINDOWS\System32, i is 11, Mid keeps "C:\WINDOWS"
        ' and the pattern becomes C:\WINDOWS\msagent\chars\*.acs.
        i = InStr(LCase(testStr), "\system32")
        FileName = Mid(testStr, 1, i - 1) _
        & "\msagent\chars\*.acs"

        EventFrm.CboAgent.Items.Clear()
        FileName = Dir(FileName, FileAttribute.Normal)

        ' Dir with no argument returns the next match and an empty string when done; each name
        ' loses its last four characters and is upper-cased, so merlin.acs becomes MERLIN.
        While Len(FileName) > 0
            EventFrm.CboAgent.Items.Add( _
              UCase(Mid(FileName, 1, _
              Len(FileName) - 4)))
            FileName = Dir()
        End While

        If EventFrm.CboAgent.Items.Count > 0 Then
            EventFrm.CboAgent.SelectedIndex = 0
        Else
            ' With no files the selection below becomes -1, AgChar is Nothing and the Item lookup
            ' fails into the fallback.
            EventFrm.CboAgent.Enabled = False
        End If

        ' A number past the listed characters selects none, so the Item lookup below fails.
        EventFrm.CboAgent.SelectedIndex = If(AgNum < EventFrm.CboAgent.Items.Count, AgNum, -1)
        AgChar = EventFrm.CboAgent.SelectedItem
        Try
            ' Load errors are ignored; the Item call further down is the real test that the
            ' character exists.
            AxAgent1.Characters.Load(AgChar, AgChar + ".acs")
        Catch
        End Try
        
        ' Four known names get a fixed animation list split on single spaces; any other name sets
        ' AgentOpt2 so the list is read from the character after it is shown.
        Select Case LCase(AgChar)
                Case "merlin"
                    AgentOptions = "RestPose Blink Idle2_2 Idle2_1 Idle1_1 Idle1_3 Idle1_2 Idle1_4 Idle3_1 Idle3_2 GestureUp GestureDown GestureLeft GestureRight" & _
                    " Alert Explain Processing Thinking Searching Acknowledge Wave DontRecognize Uncertain " & _
                    "Decline Sad StopListening GetAttentioncontinued Surprised Congratulate Confused Suggest StartListening LookDown LookDownBlink LookLeft LookLeftBlink LookRight LookRightBlink LookUp LookUpBlink LookUpReturn Pleased Process Search Think"
                    PlayOpt = Split(AgentOptions, " ")

                Case "peedy"
                    AgentOptions = "Acknowledge GetAttention GestureDown GestureUp GestureLeft " & _
                    "GestureRight Think Alert RestPose DontRecognize StartListening LookDown " & _
                    "LookDownBlink LookLeft LookLeftBlink LookUp LookUpBlink Explain Sad " & _
                    "StopListening Surprised Uncertain Decline Idle1_1 Idle1_2 Idle1_3 Idle1_4 " & _
                    "Idle1_5 Idle3_3 Suggest Wave Write WriteReturn Writing Searching Idle2_1 " & _
                    "Congratulate Read ReadReturn Reading GetAttentionContinued GetAttentionReturn " & _
                    "Blink WriteContinued Announce ReadContinued Pleased Idle2_2 Processing " & _
                    "Idle3_1 LookDownLeft LookDownLeftBlink LookDownRight LookDownRightBlink " & _
                    "LookUpLeftBlink LookUpLeft LookUpRight LookUpRightBlink Process Search " & _
                    "LookRight LookRightBlink Idle3_2 Thinking "
                    PlayOpt = Split(AgentOptions, " ")

                Case "genie"
                    AgentOptions = "RestPose Blink Idle1_4 Idle1_2 Idle1_1 Idle1_3 Idle3_2 " & _
                    "Idle3_1 Idle2_2 Idle2_3 GestureRight Announce GestureLeft Acknowledge " & _
                    "Think Pleased Hearing_4 Hearing_1 Hearing_2 Hearing_3 Congratulate_2 " & _
                    "Decline Confused DontRecognize StopListening Alert Sad Explain Wave GetAttention " & _
                    "GetAttentionReturn Surprised Greet Uncertain GestureUp GestureDown Suggest Idle1_6 " & _
                    "Idle1_5 Searching Read Writing Reading Write StartListening LookDown LookLeft LookRight" & _
                    " LookUp LookUpBlink LookRightBlink LookLeftBlink LookDownBlink WriteContinued Idle2_1 " & _
                    "Process Search Thinking "
                    PlayOpt = Split(AgentOptions, " ")

                Case "robby"
                    AgentOptions = "RestPose Acknowledge Alert Announce Idle2_2 Processing Confused Congratulate" & _
                           " Decline Idle3_1 DontRecognize Explain GestureDown GestureLeft GestureRight GestureUp " & _
                           "GetAttention Greet Pleased Read Sad Searching StopListening Suggest Think Idle2_1 Idle1_1" & _
                           " Blink Idle1_2 Wave Surprised StartListening Uncertain Reading Writing Write LookDown " & _
                           "LookLeft LookRight LookUp ReadContinued WriteContinued Idle1_3 Idle1_4 Process Search Idle3_2 Thinking"
                    PlayOpt = Split(AgentOptions, " ")

                Case Else
                    AgentOpt2 = True

            End Select

        LabNvMsg.TextAlign = ContentAlignment.TopLeft

        Try
            objChar = AxAgent1.Characters.Item(AgChar)
            objChar.Show()
            ' Screen position 70 pixels left of and 160 above the close button.
            objChar.MoveTo(Me.Left + ButtClose.Left - 70, Me.Top + ButtClose.Top - 160)

        Catch ex As Exception
            ' Clearing LabAgent is the failure signal NonVerbal_Load checks.
            LabAgent.Text = ""
            If Boa Then LabWave.Text = _
            "c:\windows\media\elvira4.wav"
            Exit Sub
        End Try

        'bring to front and say "hello".
        Try
            ' Only the greeting text starting "Hello. Enjoy" plays explain first and waits eight
            ' WaitLoop units after speaking.
            If Mid(TxtSpeak.Text, 1, 12) = "Hello. Enjoy" Then objChar.Play("explain")
        Catch
        End Try

        If AgentOpt2 Then
            Dim str As New System.Text.StringBuilder

            ' Builds a space-separated list of the character's own animation names, ending with a
            ' space.
            For Each iTem In objChar.AnimationNames
                str.Append(iTem)
                str.Append(" ")
            Next
            PlayOpt = Split(str.ToString, " ")
            str = Nothing
        End If

        ' Speed and pitch tags go ahead of the text, so AgSpd 150 and AgPit 100 give
        ' "\spd=150\\pit=100\Hello".
        objChar.Speak("\spd=" & AgSpd & "\\pit=" & AgPit & "\" & TxtSpeak.Text)
        If Mid(TxtSpeak.Text, 1, 12) = "Hello. Enjoy" Then
            WaitLoop(8)
        End If

        Timer1.Enabled = True
        ' Counting restarts from zero for each showing.
        TimerCnt = 0
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Timer will remain active for a maximum of 5 loops of 20
        '(the last loop should be 19 for extra play).

        Dim RndNum As Integer
        TimerCnt = TimerCnt + 1
        ' Ticks 1 to 20 play animations; the 21st stops the timer and returns the character to its
        ' rest pose.
        If TimerCnt > 20 Then
            Timer1.Enabled = False
            objChar.Stop()
            objChar.Play("restpose")
            Exit Sub
        End If

        'Random pick of agent action according to combo relevant list
        Try
            ' Next excludes its upper limit, so RndNum runs from 0 to two below the element count;
            ' for lists built with a trailing space, the excluded last slot is the empty string
            ' after it.
            RndNum = oRand.next(0, PlayOpt.GetUpperBound(0))
        Catch
            oRand = New Random(System.DateTime.Now.Millisecond)
            RndNum = oRand.next(0, PlayOpt.GetUpperBound(0))
        End Try

        '    Now : activate random option
        Try
            ' Stop cancels queued animations so each tick starts a fresh one.
            objChar.Stop()
            Try
                ' A "hide" pick is replaced by restpose so a random choice never makes the
                ' character vanish.
                If LCase(PlayOpt(RndNum)) <> "hide" Then
                    objChar.Play(PlayOpt(RndNum))
                Else
                    objChar.Play("restpose")
                End If
            Catch
            End Try

            'IN THE PEEDY OPTION THE "GETATTENTIONCONTINUED" CONTINUOUSLY. 
            'RESTORE IT IF ACTIVATED
            If LCase(PlayOpt(RndNum)) = "getattentioncontinued" Then
                objChar.Play(PlayOpt(RndNum))
                objChar.Play("getattentioncontinued")
                objChar.Play("getattentionreturn")
            End If
        Catch ex As Exception
            'nothing on error
        End Try

    End Sub

    Private Sub CboSnoozeMin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSnoozeMin.SelectedIndexChanged
        ' Also runs when Load sets the default index.
        SnoozeMin = CboSnoozeMin.SelectedValue
    End Sub
End Class
