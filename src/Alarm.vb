Imports System.XML
Imports System.IO
Imports System.Text

''' <summary>
''' Main window. Reminders are kept in the "events" file beside the program, shown in a grid bound
''' to a sorted DataView, and checked by Timer1 every 15 seconds. The grid's last row is always the
''' new-row placeholder, which is never saved.
''' </summary>
Public Class Alarm

    Dim ii As Integer                 ' counter
    Dim TrxCd As String                 ' transaction code
    Dim RowHgt As Integer             ' height of a row
    Dim HoldRw As Integer             ' holds row no for row copy
    Dim Soj As Boolean                  ' TRUE means a split has occurred
    Dim DoColor As Integer              ' Holds index for color
    Dim Swk As String                   ' save wrk field
    Dim dv As DataView
    Dim Dig As String                   ' day of week
    Dim ComClick As Boolean
    Dim CrtDt As System.DateTime
    Dim InRout As Boolean       ' flag set when routine hasn't finished
    Dim BrReqNo As Integer
    Dim SrtSw As String

    ' Number of rows in the grid
    Dim MaxRows As Integer
    Dim Ci As Long                      ' Current Item No.
    Dim Secs As Integer                 ' Current Second
    Dim EndTime As Date                 ' End Time As Date
    Dim Wks As String
    Dim DateWk As Date
    Dim MaxHgt As Integer
    Dim HDate As String
    Dim MaxRuns As Integer
    Dim Loading As Boolean

    Public InTimer As Boolean
    Public Wrk As String
    Public WinDir As String
    ' Show message with or without time
    Dim ShowTime As Boolean

    Dim Mhdl As Long
    Dim SaveHeight As Integer
    Dim NeedUpd8 As Boolean
    ' Mono's grid raises no row header click events, and deletes rows without UserDeletingRow and
    ' UserDeletedRow; the handlers below raise them there as Windows does.
    Dim OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Private Sub Alarm_FormClosing(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.FormClosingEventArgs) _
              Handles Me.FormClosing
        ' When the C:\tmp\boa marker file exists, closing skips the confirmation prompt.
        If Boa Then Exit Sub
        If MsgBox(PTitle & " WILL STOP RUNNING NOW.", MsgBoxStyle.OkCancel, PTitle) = MsgBoxResult.Cancel Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Alarm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xArr() As String
        Dim xProcessName As String = Process.GetCurrentProcess.ProcessName
        ' The count includes this process, so a value above 1 means another copy with the same
        ' process name is already running.
        Dim xProcCount As Integer = System.Diagnostics.Process.GetProcessesByName(xProcessName).Length
        ' Under Mono the other copies are named mono-sgen, with the program on their command line.
        If OnMono Then xProcCount += Process.GetProcessesByName("mono-sgen").Count(Function(p) _
              File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(Chr(0)).Any(Function(a) Path.GetFileName(a) = xProcessName & ".exe"))
        If xProcCount > 1 Then
            MsgBox(PTitle & " IS ALREADY RUNNING. " & vbCrLf & _
                  "CLICK IT ON THE TASKBAR TO REACTIVATE.", MsgBoxStyle.OkOnly, PTitle)
            End
        End If

        Boa = False

        ' The marker file also moves the data directory to C:\TAlarm\.
        If Dir("C:\tmp\boa") <> "" Then
            Boa = True
            EventDir = "C:\TAlarm\"
        Else
            EventDir = CurDir() & "\"
        End If

        ' Get event directory, if any
        If Command() <> "" Then
            ' Only the first comma-separated argument is used. It is joined directly to file
            ' names, so it must end with a backslash.
            xArr = Split(Command(), ",")
            EventDir = xArr(0)
        End If


        Dim WindowsDir As String

        WindowsDir = Environ("windir") & "\System32"
        Dim thePos As Integer = InStr(LCase(WindowsDir), "\system32")
        ' Agent characters live in a folder next to system32, e.g. "C:\Windows\System32" gives
        ' "C:\Windows\msagent\chars\*.acs".
        Dim strTemp As String = Mid(WindowsDir, 1, thePos - 1) & "\msagent\chars\*.acs"
        EventFrm.CboAgent.Items.Clear()
        Dim xCharFile As String
        xCharFile = Dir(strTemp)
        While (Len(xCharFile) > 0)
            ' The ".acs" extension is stripped. A row's Agent column stores an index into this
            ' list, so the file enumeration order decides which number maps to which character.
            If Len(xCharFile) > 4 Then EventFrm.CboAgent.Items.Add(UCase(Mid(xCharFile, 1, Len(xCharFile) - 4)))
            xCharFile = Dir$()  ' Get next .acs file.
        End While

        If Dir(EventDir & "events") = "" Then
            If GetOSVersion() = "Windows XP" Then
                MsgBox(PTitle & " WILL NOW DO A 1-TIME INSTALLATION OF THE MICROSOFT TEXT-TO-SPEECH ENGINE", MsgBoxStyle.OkOnly, PTitle)
                RunModalExe(EventDir & "sapi40.exe")
                RunModalExe(EventDir & "tv_enua.exe")
            End If

            Dim strm As StreamWriter
            strm = Nothing

            Dim AddAgt As Integer = 0
            Dim AddStr As String
            Dim Noagent As Integer = 0

            strm = New StreamWriter(EventDir & "events")
            AddStr = "Hello. Enjoy using Wik Alarm.  While designed to be intuitive, you can click on the 'Help' link for some instructions.  You can also set up your own color scheme."
            If EventFrm.CboAgent.Items.Count = 0 Then
                AddStr &= " You have no Microsoft Agent characters on your system."
                AddStr &= " Click on 'Help', then 'Microsoft Agent', to see how to download animated Characters from Microsoft's website."
                AddAgt = 1
                Noagent = -1
            End If
            AddStr &= "  Have fun!"

            ' Drops the seconds from a long time. "9:05:30 PM" becomes "9:05" & " PM", and
            ' "10:05:30 PM" becomes "10:05" & " PM". This relies on an h:mm:ss layout.
            Dim xTim As String = FormatDateTime(DateAdd(DateInterval.Minute, 1, Now()), _
                      DateFormat.LongTime)
            Dim xid As Integer = InStr(xTim, ":")
            Dim xTim2 As String
            If xid = 2 Then
                xTim2 = Mid(xTim, 1, 4) & Mid(xTim, 8)
            Else
                xTim2 = Mid(xTim, 1, 5) & Mid(xTim, 9)
            End If

            ' An events line holds ten "~"-separated fields in grid column order: Descr, Dat, Tim,
            ' Expired, Comment, Agent, Snooze, TimeSort, AlertVia, FilName. With no agents
            ' installed, Agent is -1 and AlertVia is 1, the non-spoken alert.
            strm.WriteLine("Welcome~" & Date.Today & "~" & xTim2 & "~0~" & AddStr & _
                   "~" & Noagent.ToString & "~~~" & AddAgt.ToString & "~~")
            ' "eoj" ends the file. LoadGrid skips it, and every rewrite appends it.
            strm.WriteLine("eoj")
            strm.Close()
            strm = Nothing

            If MsgBox("DO YOU WANT A SHORTCUT TO " & PTitle & " ON YOUR DESKTOP?", _
                  MsgBoxStyle.YesNo, PTitle) = MsgBoxResult.Yes Then
                MakeShortCut()
            End If

        End If

        ' if the file does not yet exist, create it along with the periods in the past
        Dim BuiFil As String

        ' The Hidden attribute lets Dir find the file after it has been hidden below.
        If Dir(EventDir & "areg", FileAttribute.Hidden) = "" Then

            Dim strm As StreamWriter
            strm = Nothing

            strm = New StreamWriter(EventDir & "areg")

            Dim dte As String = Date.Today.Month
            Dim day As String = Date.Today.Day
            ' Two-digit year, e.g. 2024 gives "24".
            Dim yer As String = Date.Today.Year - 2000
            Dim hr As String = Date.Now.Hour
            Dim min As String = Date.Now.Minute
            If Len(dte) = 1 Then dte = "0" & dte
            If Len(day) = 1 Then day = "0" & day
            If Len(yer) = 1 Then yer = "0" & yer
            If Len(hr) = 1 Then hr = "0" & hr
            If Len(min) = 1 Then min = "0" & min

            ' Layout is MM/dd/yy, HH:mm, seven spaces, then "E", e.g. "03/07/2409:05       E".
            ' Columns 1-8 hold the install date and columns 15-20 fall inside the spaces.
            BuiFil = dte & "/" & day & "/" & yer & hr & ":" & min & Space(7) & "E"
            strm.WriteLine(BuiFil)
            strm.Close()
            strm = Nothing

        End If
        Try
            ' Runs at every start. Failures are ignored.
            System.IO.File.SetAttributes(EventDir & "areg", System.IO.FileAttributes.Hidden)
        Catch ex As Exception

        End Try

        If Dir(EventDir & "colors.txt") = "" Then
            Dim strm3 As StreamWriter
            strm3 = Nothing

            strm3 = New StreamWriter(EventDir & "colors.txt")

            SetRgbDefaults()
            Dim fil As Integer
            ' One line per color: the name from SetColors.List1, then the three values of that Rgb
            ' row, comma-separated.
            For fil = 0 To Rgb.GetUpperBound(0)
                strm3.Write(SetColors.List1.Items.Item(fil))      ' color name
                strm3.Write(",")
                strm3.Write(Rgb(fil, 0))            ' color code
                strm3.Write(",")
                strm3.Write(Rgb(fil, 1))            ' color code
                strm3.Write(",")
                strm3.WriteLine(Rgb(fil, 2))            ' color code
            Next
            strm3.Close()
            strm3 = Nothing

        End If

        ' set form title
        Me.Text = PTitle

        Dim dr4 As StreamReader
        dr4 = Nothing
        dr4 = New StreamReader(EventDir & "areg")
        R1 = dr4.ReadLine
        dr4.Close()
        dr4 = Nothing

        ' Check to see if this copy has been registered
        If Mid(R1, 15, 6) <> "      " Then
            Branded = True
        Else
            Branded = False

            ii = DateDiff("d", CDate(Mid(R1, 1, 8)), Date.Today)
            If (14 - ii) > 0 Then
                Me.Text = PTitle & Space(17) & (14 - ii) & " Demo-days Left"
            Else
                DoReg = True
                MsgBox("14-DAY DEMO PERIOD HAS EXPIRED.  IF YOU HAVE ENJOYED USING THIS" & vbCrLf & _
                       "PRODUCT, YOU MAY PURCHASE IT FOR $25 FROM:  QUILLFERN SOFTWARE" & vbCrLf & _
                       vbCrLf & "Click on link to Paypal, at www.quillfern.example/Wikalarm.aspx")
            End If
        End If

        AgSiz = 1          ' large
        AgVol = 2         ' Medium
        AgSpd = "150"
        AgPit = "100"
        Loading = True
        LoadGrid()
        Loading = False

        ' The visible columns cannot be header-sorted, so the view stays ordered by date and
        ' TimeSort.
        DGrid.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DGrid.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DGrid.Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable
        ' The window is 8% wider than the grid and 22 px tall per row plus six rows of overhead,
        ' with a 220 px minimum. For example, 4 rows give (4+6)*22 = 220.
        Me.Width = Int(DGrid.Width * 1.08)
        Me.Height = (DGrid.RowCount + 6) * 22
        If Me.Height < 220 Then Me.Height = 220
        DGrid.Top = 15
        DGrid.Left = (Me.Width - DGrid.Width) \ 2
        LinkHelp.Top = Me.Height - 50
        LinkHelp.Left = Me.Width - LinkHelp.Width - 20
        NeedUpd8 = False
        LinkHelp.Enabled = True
        SetLastRowMsg()

        Dim rline As StreamReader
        rline = New StreamReader(EventDir & "colors.txt")
        Dim SwtColor As String
        Dim IsColor As Integer = -1
        Try
            ' This loop has no exit test. It ends only when ReadLine or SetRGB throws, and the
            ' reader is closed only in the Catch.
            Do
                SwtColor = rline.ReadLine
                IsColor += 1
                SetRGB(SwtColor, IsColor)
            Loop
        Catch
            rline.Close()
            rline = Nothing
        End Try
        PaintScreen(Me)

        If Not DoReg Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
            Me.Hide()
            HelpTa.ShowDialog()
            If DoReg Then End

        End If


    End Sub

    ''' <summary>
    ''' Column indexes are used by number throughout: 0 Descr, 1 Dat, 2 Tim, 3 Expired, 4 Comment, 5
    ''' Agent, 6 Snooze, 7 TimeSort, 8 AlertVia, 9 FilName. UpdateEventsFile writes cells in this
    ''' same order, so the file round-trips.
    ''' </summary>
    Private Sub LoadGrid()

        ' establish data set

        Dim ds1 As New DataSet
        Dim vArr() As String
        Dim cvarr1 As String
        Dim xfil1 As StreamReader
        xfil1 = Nothing

        ' Create table
        ds1.Tables.Add("Events")
        With ds1.Tables("Events")

            .Columns.Add("Descr", System.Type.GetType("System.String"))
            .Columns.Add("Dat", System.Type.GetType("System.DateTime"))
            .Columns.Add("Tim", System.Type.GetType("System.String"))
            .Columns.Add("Expired", System.Type.GetType("System.Int32"))
            ' A row typed into the grid has no message and is shown as a message only (AlertVia 1).
            .Columns.Add("Comment", System.Type.GetType("System.String")).DefaultValue = ""
            .Columns.Add("Agent", System.Type.GetType("System.Int32"))
            ' Column 6 is for snooze
            .Columns.Add("Snooze", System.Type.GetType("System.Int32"))
            .Columns.Add("TimeSort", System.Type.GetType("System.String"))
            ' Column 8 is Alert via; Verbal, NonVerbal, Both
            .Columns.Add("AlertVia", System.Type.GetType("System.String")).DefaultValue = "1"
            .Columns.Add("FilName", System.Type.GetType("System.String"))

        End With

        xfil1 = New StreamReader(EventDir & "events")

        ' load events from disk
        Dim bee As System.Data.DataRow
        While Not xfil1.EndOfStream
            cvarr1 = xfil1.ReadLine
            ' Lines under 5 characters are skipped. Any other line must have at least ten "~"
            ' fields, or vArr(9) is out of range.
            If Len(cvarr1) < 5 Then GoTo NewRead
            vArr = Split(cvarr1, "~")
            If vArr(0) = "eoj" Then GoTo NewRead

            bee = ds1.Tables("Events").NewRow

            bee.Item("Dat") = vArr(1)
            bee.Item("Tim") = vArr(2)
            bee.Item("Descr") = vArr(0)
            ' An empty Expired field is treated as expired (1), and an empty Agent field as no
            ' agent (-1).
            If vArr(3) = "" Then vArr(3) = "1"
            bee.Item("Expired") = vArr(3)
            If vArr(5) = "" Then vArr(5) = "-1"
            bee.Item("Agent") = vArr(5)
            bee.Item("Comment") = vArr(4)
            ' Column 6 is for snooze
            If vArr(6) <> "" Then bee.Item("Snooze") = vArr(6)
            bee.Item("TimeSort") = vArr(7)
            bee.Item("Alertvia") = vArr(8)
            bee.Item("FilName") = vArr(9)

            ds1.Tables("Events").Rows.Add(bee)
NewRead:
        End While

        xfil1.Close()
        xfil1 = Nothing

        ' Create Data View to sort by date and time
        dv = ds1.Tables(0).DefaultView
        ' TimeSort is a zero-padded 24-hour "HH:MM" string, so string order matches clock order.
        dv.Sort = "Dat ASC, TimeSort ASC"
        DGrid.DataSource = dv
        ds1 = Nothing

        ' Only Reminder, Date and Time stay visible.
        For ii = 3 To DGrid.ColumnCount - 1
            DGrid.Columns(ii).Visible = False
        Next
        DGrid.Columns.Item(0).Width = 320

        ' Grab a date and reformat its date, so we can adjust for longer formatted dates
        DGrid.Columns.Item(1).Width = 63
        ' Test for longer dates for non-US datetime formats
        Dim FormatDate As String = Format(#7/16/2009#, "short date")
        If Len(FormatDate) > 8 Then
            DGrid.Columns.Item(1).Width = 80
            DGrid.Width += 16
        End If

        DGrid.Columns.Item(2).Width = 63
        DGrid.Columns.Item(3).Width = 30
        DGrid.Columns.Item(0).HeaderText = "Reminder"
        DGrid.Columns.Item(1).HeaderText = "Date"
        DGrid.Columns.Item(2).HeaderText = "Time"
        DGrid.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGrid.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGrid.Columns.Item(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGrid.Columns.Item(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGrid.Refresh()
        DispTime()

    End Sub

    Private Sub HouseKp()

    End Sub

    Public Sub DispTime()
        Dim xtitle As String
        GetTime(xtitle)
        Me.Text = xtitle
    End Sub

    Private Sub LinkHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkHelp.Click
        Me.Hide()
        HelpTa.ShowDialog()
        Me.Visible = True
    End Sub

    Private Sub DGrid_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGrid.CellBeginEdit
        ' Set while editing. It stops the timer from firing alarms and makes RowEnter save the
        ' file when the user leaves the row.
        NeedUpd8 = True
        LinkHelp.Enabled = False
    End Sub

    Private Sub DGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
       Handles DGrid.CellEndEdit
        Dim xDate As Date

        If Not e.ColumnIndex = 1 And Not e.ColumnIndex = 2 Then
            GoTo EditFields
        End If

        If e.ColumnIndex = 2 Then
            Wrk = UCase(DGrid.Rows(e.RowIndex).Cells(2).Value & "")

            DGrid.Rows(e.RowIndex).Cells(2).Value = Wrk
            If Wrk = "" Then Exit Sub

            ' Check for a 'am' or 'pm' without a space in front of it
            ii = InStr(Wrk, "AM")
            If ii > 0 Then
                ' Inserts a missing space, e.g. "9:05PM" becomes "9:05 PM". Later parsing splits
                ' on that space.
                If Mid(Wrk, ii - 1, 1) <> " " Then
                    Wrk = Mid(Wrk, 1, ii - 1) & " " & Mid(Wrk, ii)
                    DGrid.Rows(e.RowIndex).Cells(2).Value = Wrk
                End If
            End If

            ii = InStr(Wrk, "PM")
            If ii > 0 Then
                If Mid(Wrk, ii - 1, 1) <> " " Then
                    Wrk = Mid(Wrk, 1, ii - 1) & " " & Mid(Wrk, ii)
                    DGrid.Rows(e.RowIndex).Cells(2).Value = Wrk
                End If
            End If

        End If

        ' test whether the date field is earlier than today.  If so, warn.
        Try
            ' A future date skips the past-time check, and so does a date that will not parse.
            If DateDiff(DateInterval.Day, Date.Today, CDate(DGrid.Rows(e.RowIndex).Cells(1).Value)) > 0 Then GoTo EditFields
        Catch
            GoTo EditFields
        End Try
        If DateDiff(DateInterval.Day, Date.Today, CDate(DGrid.Rows(e.RowIndex).Cells(1).Value)) < 0 Then

            MsgBox("WARNING: THIS DATE AND TIME HAVE ALREADY PAST", vbOKOnly, PTitle)
        ElseIf Not e.ColumnIndex = 1 Then

            ii = InStr(DGrid.Rows(e.RowIndex).Cells(2).Value, " ")
            ' The seconds are set to :59, e.g. "9:05 PM" becomes "9:05:59 PM". A time in the
            ' current minute is then compared against the end of that minute.
            Wrk = Mid(DGrid.Rows(e.RowIndex).Cells(2).Value, 1, ii - 1) & ":59" & Mid(DGrid.Rows(e.RowIndex).Cells(2).Value, ii)
            xDate = CDate(Date.Today & " " & Wrk)
            If DateDiff(DateInterval.Minute, xDate, Now()) >= 0 Then
                MsgBox("WARNING: THIS DATE AND TIME HAVE ALREADY PAST", vbOKOnly, PTitle)
            End If

        End If

EditFields:
        DGrid.UpdateCellValue(e.RowIndex, e.ColumnIndex)
        ' Any edit clears Expired, so the reminder will fire again.
        DGrid.Rows(e.RowIndex).Cells(3).Value = 0

        ' Convert 'pm <time>  to military' if in 'pm'
        If e.ColumnIndex = 2 Then
            DGrid.Rows(e.RowIndex).Cells(2).Value = UCase(DGrid.Rows(e.RowIndex).Cells(2).Value)
            ii = InStr(DGrid.Rows(e.RowIndex).Cells(2).Value, " ")
            Wrk = Mid(DGrid.Rows(e.RowIndex).Cells(2).Value, 1, ii - 1)
            ' Builds TimeSort, e.g. "3:05 PM" becomes "03:05" and then "15:05". "12:30 PM" stays
            ' "12:30", and "12:30 AM" becomes "00:30".
            If Len(Wrk) = 4 Then
                Wrk = "0" & Wrk
            End If
            Dim HoldTm As Integer
            If InStr(DGrid.Rows(e.RowIndex).Cells(2).Value, "PM") > 0 Then
                HoldTm = Val(Mid(Wrk, 1, 2))
                If HoldTm < 12 Then
                    HoldTm = HoldTm + 12
                    Mid(Wrk, 1, 2) = HoldTm.ToString
                End If
            ElseIf Mid(Wrk, 1, 2) = "12" Then
                Mid(Wrk, 1, 2) = "00"
            End If

            ' save military time for TIMER1 access later
            DGrid.Rows(e.RowIndex).Cells(7).Value = Wrk

        End If

    End Sub

    Private Sub DGrid_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGrid.CellValidating

        If Not e.ColumnIndex = 2 Then Exit Sub
        ' Return if on the last row
        If e.RowIndex = DGrid.RowCount - 1 And DGrid.Rows(e.RowIndex).Cells(2).Value & "" = "" Then Exit Sub
        Wrk = UCase(e.FormattedValue)
        ii = InStr(Wrk, ":")
        ' Test for time validity
        If ii <> 0 Then
            ' Accepts hours 1-12 and minutes 0-59. After the space is inserted, the length must be
            ' 7 or 8, e.g. "9:05 PM" or "12:30 AM". This local Wrk is not written back to the
            ' cell.
            If Val(Mid(Wrk, 1, ii - 1)) <= 0 Or Val(Mid(Wrk, 1, ii - 1)) > 12 Then GoTo TimeError
            If Val(Mid(Wrk, ii + 1, 2)) < 0 Or Val(Mid(Wrk, ii + 1, 2)) > 59 Then GoTo TimeError

            ' Check for a 'am' or 'pm' without a space in front of it
            ii = InStr(Wrk, "AM")
            If ii > 0 Then
                If Mid(Wrk, ii - 1, 1) <> " " Then
                    Wrk = Mid(Wrk, 1, ii - 1) & " " & Mid(Wrk, ii)
                End If
            End If

            ii = InStr(Wrk, "PM")
            If ii > 0 Then
                If Mid(Wrk, ii - 1, 1) <> " " Then
                    Wrk = Mid(Wrk, 1, ii - 1) & " " & Mid(Wrk, ii)
                End If
            End If

            ' Test for correct length of string
            If Len(Wrk) >= 7 And Len(Wrk) <= 8 Then Exit Sub
        End If
TimeError:

        MsgBox("TIME MUST BE OF FORMAT: '99:99 XM'. REENTER.", vbOKOnly, PTitle)
        e.Cancel = True
        ' Escape abandons the edit and restores the previous cell value. Mono's grid takes no sent
        ' Escape, so there the edit is cancelled directly.
        If OnMono Then DGrid.CancelEdit() Else SendKeys.Send(Chr(27))
    End Sub

    Private Sub DGrid_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGrid.DataError
        If e.ColumnIndex = 1 Then
            MsgBox("THE DATE ENTERED IS NOT VALID.  REENTER", vbOKOnly, PTitle)
            If OnMono Then DGrid.CancelEdit() Else SendKeys.Send(Chr(27))
        End If
    End Sub

    Private Sub DGrid_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGrid.RowEnter
        ' if row was edited via a new click in the grid, save it
        If NeedUpd8 Then
            ' Saves without the placeholder row.
            UpdateEventsFile(False)
            NeedUpd8 = False
            LinkHelp.Enabled = True
        End If
    End Sub

    Private Sub DGrid_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGrid.RowHeaderMouseClick
        ' Only handle a click on the last row
        If e.RowIndex <> DGrid.Rows.Count - 1 Then Exit Sub
        Dim xst As New StringBuilder
        ' PassRow holds ColumnCount fields followed by the row index. Here the fields are all
        ' empty, e.g. ten "~" and then "7". UpdateGrid relies on this layout.
        PassRow = ""
        For ii = 0 To DGrid.ColumnCount - 1
            xst.Append("~")
        Next
        xst.Append(e.RowIndex)
        PassRow = xst.ToString
        xst = Nothing

        Me.Hide()
        ' Turn off the timer, to prevent the NonVerbal screen from opening when using
        ' the 'Set Alarm' screen
        Timer1.Enabled = False
        EventFrm.ShowDialog()
        If Not EventUpdated Then
            Me.Visible = True
            Timer1.Enabled = True
            Exit Sub
        End If

        ' Update Grid
        UpdateGrid()
        Me.Visible = True
        Timer1.Enabled = True
    End Sub

    Private Sub DGrid_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                Handles DGrid.RowHeaderMouseDoubleClick

        Dim xst As New StringBuilder
        PassRow = ""
        For ii = 0 To DGrid.ColumnCount - 1
            xst.Append(DGrid.Rows(e.RowIndex).Cells(ii).Value)
            xst.Append("~")
        Next
        xst.Append(e.RowIndex)
        PassRow = xst.ToString
        xst = Nothing

        Me.Hide()
        ' Turn off the timer, to prevent the NonVerbal screen from opening when using
        ' the 'Set Alarm' screen
        Timer1.Enabled = False
        EventFrm.ShowDialog()
        If Not EventUpdated Then
            Me.Visible = True
            Timer1.Enabled = True
            SetLastRowMsg()
            Exit Sub
        End If

        ' Update Grid
        UpdateGrid()
        Me.Visible = True
        Timer1.Enabled = True
    End Sub

    Private Sub DGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DGrid.MouseClick, DGrid.MouseDoubleClick
        Dim Hit As DataGridView.HitTestInfo = DGrid.HitTest(e.X, e.Y)
        If Not OnMono Or Hit.Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        Dim Args As New DataGridViewCellMouseEventArgs(-1, Hit.RowIndex, e.X, e.Y, e)
        If e.Clicks = 1 Then DGrid_RowHeaderMouseClick(DGrid, Args) Else DGrid_RowHeaderMouseDoubleClick(DGrid, Args)
    End Sub

    Private Sub DGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DGrid.KeyDown
        If Not OnMono Or e.KeyCode <> Keys.Delete Then Exit Sub
        For Each Rw As DataGridViewRow In DGrid.SelectedRows.Cast(Of DataGridViewRow).ToList()
            If Rw.IsNewRow Then Continue For
            Dim Deleting As New DataGridViewRowCancelEventArgs(Rw)
            DGrid_UserDeletingRow(DGrid, Deleting)
            If Not Deleting.Cancel Then dv(Rw.Index).Delete() : DGrid_UserDeletedRow(DGrid, New DataGridViewRowEventArgs(Rw))
        Next
        ' Nothing is left selected for Mono's own deletion.
        DGrid.ClearSelection()
    End Sub

    Private Sub UpdateGrid()
        Dim PaSpl() As String
        Dim EndItem As Integer
        PaSpl = Split(PassRow, "~")
        ' The last element is the target row index. The elements before it are copied into that
        ' row's cells by column index.
        EndItem = CInt(PaSpl(PaSpl.GetUpperBound(0)))
        ' A reminder made from the placeholder row is added to the table as a row of its own, so
        ' the placeholder stays last and is not saved.
        If EndItem = DGrid.RowCount - 1 Then
            dv.Table.Rows.Add(PaSpl.Take(DGrid.ColumnCount).ToArray())
        Else
            For ii = 0 To PaSpl.GetUpperBound(0) - 1
                DGrid.Rows(EndItem).Cells(ii).Value = PaSpl(ii)
            Next
        End If
        ' Update events file on disk
        UpdateEventsFile(False)
        DGrid.Sort(DGrid.Columns.Item(1), System.ComponentModel.ListSortDirection.Descending)
        DGrid.Sort(DGrid.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
        ' Whatever the two grid sorts leave behind, the final order comes from resetting dv.Sort
        ' and rebinding.
        dv.Sort = "Dat ASC, TimeSort ASC"
        DGrid.DataSource = dv
        SetLastRowMsg()

    End Sub

    ''' <summary>
    ''' Rewrites the whole events file. With RowCount 5, rows 0-3 are written, or rows 0-4 when
    ''' IncludeLastRow is set. A date that cannot be formatted is written as today.
    ''' </summary>
    Private Sub UpdateEventsFile(ByVal IncludeLastRow As Boolean)
        ' update file on disk

        Dim xSkip As Integer
        Dim fil As Integer
        ' A counter of its own: Timer1_Tick's loop over the rows calls this through TimerUpd8.
        Dim ii As Integer
        Dim strmE As StreamWriter
        strmE = Nothing

        xSkip = 2
        If IncludeLastRow Then
            xSkip = 1
        End If

        strmE = New StreamWriter(EventDir & "events")

        For ii = 0 To DGrid.Rows.Count - xSkip

            For fil = 0 To DGrid.ColumnCount - 1

                If fil <> 1 Then
                    ' "~" parts the fields and a line break ends the line, so neither is written
                    ' inside a field.
                    strmE.Write(Replace(Replace(Replace(DGrid.Rows(ii).Cells(fil).Value & "", "~", "-"), vbCr, ""), vbLf, " "))
                Else
                    Try
                        strmE.Write(Format(DGrid.Rows(ii).Cells(fil).Value, "short date"))
                    Catch
                        strmE.Write(Format(Date.Today, "short date"))
                    End Try
                End If
                If fil < DGrid.ColumnCount - 1 Then strmE.Write("~")
            Next
            strmE.WriteLine()
        Next
        strmE.WriteLine("eoj")
        strmE.Close()
        strmE = Nothing
        ' Cleared here so TimerUpd8 sees only updates made by the reminder dialog.
        EventUpdated = False

    End Sub

    Private Sub DGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DGrid.RowsAdded
        ' When an item is added, if on row 0, check for an empty row.  Remove it.
        If e.RowIndex <> 0 Then Exit Sub
        ' During LoadGrid, rows are added by data binding and are left alone.
        If Loading Then Exit Sub
        Try
            ' An all-empty row at index 0 is removed.
            If DGrid.Rows(0).Cells(0).Value & "" = "" And _
                  DGrid.Rows(0).Cells(1).Value & "" = "" And _
                  DGrid.Rows(0).Cells(2).Value & "" = "" Then
                Dim rw As DataGridViewRow = DGrid.Rows(0)
                DGrid.Rows.Remove(rw)
            End If
        Catch
        End Try
    End Sub

    Private Sub DGrid_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DGrid.UserDeletedRow
        UpdateEventsFile(False)
    End Sub

    Private Sub DGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DGrid.UserDeletingRow
        If MsgBox("OK TO DELETE THIS REMINDER?", MsgBoxStyle.OkCancel, PTitle) = MsgBoxResult.Cancel Then
            e.Cancel = True
            Exit Sub
        End If
        ' if last row, then empty events file on disk
        If DGrid.RowCount = 2 Then
            Dim strm As StreamWriter
            strm = Nothing
            strm = New StreamWriter(EventDir & "events")
            strm.WriteLine("eoj")
            strm.Close()
            strm = Nothing
        End If

    End Sub

    Private Sub SetLastRowMsg()
        Dim rr As Integer = DGrid.RowCount - 1
        ' The hint text is shown in the placeholder row's empty Descr cell and has to be set again
        ' after each rebind.
        DGrid.Rows(rr).Cells(0).Style.NullValue = "Click the '*' to add a Reminder."
    End Sub

    Private Sub DGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles DGrid.CellFormatting
        ' Mono paints an empty cell where Windows paints the style's NullValue.
        If e.Value Is Nothing Then e.Value = e.CellStyle.NullValue : e.FormattingApplied = True
    End Sub

    Private Sub Alarm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Mono leaves this window disabled after a dialog that ends by hiding instead of closing.
        If Visible Then Enabled = True
    End Sub

    Private Sub Alarm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Normal Then
            ' Toggling TopMost brings the window to the front without keeping it above other
            ' windows.
            Me.TopMost = True
            Me.TopMost = False
        Else
            If Me.WindowState = FormWindowState.Minimized Then
                ' Minimizing hides the window so it is reachable only from the tray.
                Me.Hide()
            End If
        End If

    End Sub

    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        ' The tray click is refused while a modal reminder or edit dialog is open.
        If EventFrm.Visible Then
            MsgBox("MUST COMPLETE THE EVENT MAINTENANCE SCREEN WHICH IS OPEN, FIRST", MsgBoxStyle.OkOnly, PTitle)
            Return
        End If
        If NonVerbal.Visible Then
            MsgBox("MUST CLOSE THE REMINDER SCREEN WHICH IS OPEN, FIRST", MsgBoxStyle.OkOnly, PTitle)
            Return
        End If

        If SetColors.Visible Then
            SetColors.Hide()
        End If
        If HelpTa.Visible Then
            HelpTa.Hide()
        End If

        Me.Show()
        ' set to normal state
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If DoReg Then Exit Sub
        DispTime()
        ' ShowDialog below keeps pumping messages, so Tick can re-enter. InTimer blocks that, and
        ' NeedUpd8 blocks firing during an edit.
        If InTimer Then Exit Sub
        If NeedUpd8 Then Exit Sub
        InTimer = True
        Dim pMin As Integer           ' parse minute
        Dim pHr As Integer            ' parse hour
        Dim tdt As Date               ' test date
        Dim twt As String             ' test time
        ' A 15-second interval matches the same minute up to four times. Only Expired = 1, set in
        ' TimerUpd8, stops the repeats.
        For ii = 0 To DGrid.RowCount - 2    ' last row is null
            ' If a pencil is visible, don't include it yet
            If DGrid.Rows(ii).Cells(1).IsInEditMode Or _
                 DGrid.Rows(ii).Cells(2).IsInEditMode Then GoTo NextRow

            Try
                tdt = CDate(DGrid.Rows(ii).Cells(1).Value)
            Catch ex As Exception
                GoTo NextRow
            End Try

            If DGrid.Rows(ii).Cells(3).Value = 1 Then GoTo NextRow   ' expired row

            ' Skip if no time set
            If DGrid.Rows(ii).Cells(2).Value & "" = "" Then GoTo NextRow
            tdt = DGrid.Rows(ii).Cells(1).Value

            ' If date is today
            If DateDiff(DateInterval.Day, tdt, Date.Today) = 0 Then
                twt = DGrid.Rows(ii).Cells(2).Value
                pMin = InStr(twt, ":")
                ' Converts "h:mm XM" to a 24-hour hour. "12:xx PM" stays 12, and "12:xx AM" is 0.
                pHr = Val(Mid(twt, 1, pMin - 1))
                pMin = Val(Mid(twt, pMin + 1, 2))
                If InStr(twt, "PM") > 0 And pHr <> 12 Then pHr = pHr + 12
                If InStr(twt, "AM") > 0 And pHr = 12 Then pHr = 0

                ' If the time is now
                If Hour(Now) = pHr And Minute(Now) = pMin Then

                    ' This is an event that we should show now.
                    Dim xTitle As String = Date.Today & " " & twt & ":  "
                    ' AlertVia: 0 uses the agent from column 5, 1 shows text only, and 2 shows
                    ' text plus the sound file named in column 9.
                    Select Case DGrid.Rows(ii).Cells(8).Value
                        Case 0
                            Me.Hide()
                            NonVerbal.TxtSpeak.Text = DGrid.Rows(ii).Cells(4).Value
                            If NonVerbal.TxtSpeak.Text = "" Then
                                NonVerbal.TxtSpeak.Text = DGrid.Rows(ii).Cells(0).Value
                            End If
                            NonVerbal.LabNvMsg.Text = vbCrLf & xTitle & NonVerbal.TxtSpeak.Text
                            NonVerbal.LabWave.Text = ""
                            NonVerbal.LabAgent.Text = DGrid.Rows(ii).Cells(5).Value
                            ' Set agent to value in row
                            pMin = DGrid.Rows(ii).Cells(5).Value
                            ' The stored agent number is used directly as a list index; a number past
                            ' the listed characters selects none.
                            EventFrm.CboAgent.SelectedIndex = If(pMin < EventFrm.CboAgent.Items.Count, pMin, -1)

                            If Not NonVerbal.Visible Then
                                NonVerbal.ShowDialog()
                            End If
                            TimerUpd8(ii)

                        Case 1     ' NonVerbal call
                            Me.Hide()
                            NonVerbal.LabNvMsg.Text = DGrid.Rows(ii).Cells(4).Value
                            If NonVerbal.LabNvMsg.Text = "" Then
                                NonVerbal.LabNvMsg.Text = DGrid.Rows(ii).Cells(0).Value
                            End If
                            NonVerbal.LabNvMsg.Text = vbCrLf & xTitle & NonVerbal.LabNvMsg.Text
                            NonVerbal.LabWave.Text = ""
                            NonVerbal.LabAgent.Text = ""
                            NonVerbal.ShowDialog()
                            TimerUpd8(ii)

                        Case 2     ' Both
                            Me.Hide()
                            NonVerbal.LabNvMsg.Text = DGrid.Rows(ii).Cells(4).Value
                            If NonVerbal.LabNvMsg.Text = "" Then
                                NonVerbal.LabNvMsg.Text = DGrid.Rows(ii).Cells(0).Value
                            End If
                            NonVerbal.LabNvMsg.Text = vbCrLf & xTitle & NonVerbal.LabNvMsg.Text
                            NonVerbal.LabWave.Text = DGrid.Rows(ii).Cells(9).Value
                            NonVerbal.LabAgent.Text = ""
                            NonVerbal.ShowDialog()
                            TimerUpd8(ii)


                    End Select      '  on agent code

                End If       ' on begin time
            End If      '  on found row
NextRow:
        Next        ' next row
        InTimer = False
    End Sub

    ''' <summary>
    ''' If the reminder dialog did not set EventUpdated, the row is marked expired and saved. If it
    ''' did and SnoozeMin &gt; 0, the date, time and sort time move to now plus SnoozeMin and Expired
    ''' stays 0. For example, 9:58:10 PM plus 5 minutes gives "10:03 PM".
    ''' </summary>
    Private Sub TimerUpd8(ByVal rw As Integer)
        ' This just occured.  Update files, then mark expired
        If Not EventUpdated Then

            ' mark expired
            DGrid.Rows(rw).Cells(3).Value = 1
            UpdateEventsFile(False)
        End If

        ' If event was updated, it could be a snooze.  If so, get the new time and dump back into the grid
        ' and out to the disk file

        If EventUpdated Then
            If SnoozeMin > 0 Then
                Dim xDateOut As Date = DateAdd(DateInterval.Minute, SnoozeMin, Now())
                Dim xTime As String = FormatDateTime(xDateOut, DateFormat.LongTime)
                Dim xSpot As Integer = InStr(xTime, ":")
                If xSpot = 2 Then
                    DGrid.Rows(rw).Cells(2).Value = Mid(xTime, 1, 4) & Mid(xTime, 8)
                Else
                    DGrid.Rows(rw).Cells(2).Value = Mid(xTime, 1, 5) & Mid(xTime, 9)
                End If
                DGrid.Rows(rw).Cells(1).Value = xDateOut.Date
                DGrid.Rows(rw).Cells(7).Value = Format(xDateOut, "HH:mm")

                ' Update Events file for a snooze
                UpdateEventsFile(False)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses late-bound WScript.Shell. The target assumes the executable sits in EventDir and is
    ''' named after PTitle.
    ''' </summary>
    Function MakeShortCut() As Boolean
        Dim objShell, MyShortCut
        Dim DesktopPath As String
        objShell = CreateObject("WScript.Shell")
        DesktopPath = objShell.SpecialFolders("Desktop")
        ' create shortcut on the desktop
        MyShortCut = objShell.CreateShortcut(DesktopPath & "\" & PTitle & ".lnk")
        ' next, peform operations common to all file types
        MyShortCut.TargetPath = EventDir & PTitle & ".exe"
        ' 1 means a normal window.
        MyShortCut.WindowStyle = 1
        MyShortCut.IconLocation = EventDir & "time.ico, 0"
        MyShortCut.Description = PTitle
        MyShortCut.WorkingDirectory = EventDir
        MyShortCut.Save()
    End Function
End Class
