Imports System.Reflection

' Each test starts in a fresh data folder, the working folder, with the program's forms made
' anew; the steps it queues answer the program's message boxes and act in its dialogs as a user
' would, each once its condition holds.
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "wikalarm-" & Guid.NewGuid.ToString("N"))
    Protected ReadOnly Said As New List(Of String)
    Friend ReadOnly Forms As TAlarm8.My.MyProject.MyForms = TAlarm8.My.MyProject.Forms
    Private ReadOnly Pending As New Queue(Of KeyValuePair(Of Func(Of Boolean), Action))
    Private WithEvents Poll As New Timer With {.Interval = 50}
    Private ReadOnly Poster As New Control
    Private Failure As Exception

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        AddHandler Application.ThreadException, AddressOf Failed
        Poster.Handle.ToInt32()
        Poll.Start()
    End Sub

    Protected Function DataFile(ByVal Name As String) As String
        Return Path.Combine(Folder, Name)
    End Function

    ' An events line with the ten fields in grid order.
    Protected Shared Function EventLine(ByVal Descr As String, ByVal Dat As Date, ByVal Tim As String, _
          Optional ByVal Via As Integer = 1, Optional ByVal Agent As Integer = -1, Optional ByVal FilName As String = "") As String
        Dim Sort As String = CDate(Tim).ToString("HH:mm")
        Return String.Join("~", {Descr, Dat.ToShortDateString, Tim, "0", Descr & " now", Agent.ToString, "0", Sort, Via.ToString, FilName})
    End Function

    ' A data folder of a program that has run before: its events, and an areg of today.
    Protected Sub WriteData(ByVal ParamArray Lines() As String)
        File.WriteAllLines(DataFile("events"), Lines.Concat({"eoj"}))
        File.WriteAllText(DataFile("areg"), Date.Today.ToString("MM/dd/yy") & "09:00" & Space(7) & "E" & vbCrLf)
    End Sub

    Protected Function Events() As String()
        Return File.ReadAllLines(DataFile("events"))
    End Function

    Protected Sub Await(ByVal Ready As Func(Of Boolean), ByVal Act As Action)
        Pending.Enqueue(New KeyValuePair(Of Func(Of Boolean), Action)(Ready, Act))
    End Sub

    Protected Sub Await(ByVal Shown As Form, ByVal Act As Action)
        Await(Function() Shown.Visible, Act)
    End Sub

    ' Answers the next message box with the button of that text, and keeps what it said.
    Protected Sub Answer(ByVal Button As String)
        Await(Function() MessageBoxShown() IsNot Nothing, _
              Sub()
                  Dim Box As Form = MessageBoxShown()
                  Said.Add(CStr(Field(Box, "msgbox_text")))
                  CType(Field(Box, "buttons"), Button()).First(Function(B) B IsNot Nothing AndAlso B.Text = Button).PerformClick()
              End Sub)
    End Sub

    Private Shared Function MessageBoxShown() As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType.Name = "MessageBoxForm" And F.Visible)
    End Function

    Protected Shared Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Return Owner.GetType.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Owner)
    End Function

    ' Raises an event through its protected On... method, as the user's action does.
    Protected Shared Sub Raise(ByVal Owner As Object, ByVal Method As String, Optional ByVal Args As EventArgs = Nothing)
        Owner.GetType.GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, _
              {If(Args, EventArgs.Empty).GetType}, Nothing).Invoke(Owner, {If(Args, EventArgs.Empty)})
    End Sub

    ' A click (or double click) on the header of a row of the main window's grid.
    Protected Sub ClickRowHeader(ByVal Row As Integer, Optional ByVal Clicks As Integer = 1)
        Dim Cell As Rectangle = Forms.Alarm.DGrid.GetCellDisplayRectangle(-1, Row, False)
        Dim Click As New MouseEventArgs(MouseButtons.Left, Clicks, Cell.X + 5, Cell.Y + 5, 0)
        Raise(Forms.Alarm.DGrid, If(Clicks = 1, "OnMouseClick", "OnMouseDoubleClick"), Click)
    End Sub

    ' Types a time, or a date in column 1, into a row of the main window's grid, as the user does.
    Protected Shared Sub TypeInto(ByVal Grid As DataGridView, ByVal Row As Integer, ByVal Text As String, Optional ByVal Column As Integer = 2)
        Grid.CurrentCell = Grid.Rows(Row).Cells(Column)
        Grid.BeginEdit(True)
        Grid.EditingControl.Text = Text
        Grid.EndEdit()
    End Sub

    ' Shows the main window on the data folder, as the program starts.
    Protected Sub StartAlarm()
        Run(Sub() Forms.Alarm.Show())
    End Sub

    ' The time of a reminder due in this minute, with twenty seconds of it left: the spoken
    ' reminder waits eight seconds before the next one is due.
    Protected Shared Function DueNow() As String
        If Now.Second >= 40 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
        Return Now.ToString("h:mm tt")
    End Function

    ' A one-second wave file of a tone.
    Protected Function MakeWave() As String
        Dim Wave As String = DataFile("tone.wav")
        Using W As New BinaryWriter(File.Create(Wave))
            W.Write("RIFF".ToCharArray) : W.Write(36 + 16000) : W.Write("WAVEfmt ".ToCharArray)
            W.Write(16) : W.Write(CShort(1)) : W.Write(CShort(1)) : W.Write(8000) : W.Write(16000)
            W.Write(CShort(2)) : W.Write(CShort(16)) : W.Write("data".ToCharArray) : W.Write(16000)
            For I As Integer = 0 To 7999
                W.Write(CShort(Math.Sin(I / 4.0) * 8000))
            Next
        End Using
        Return Wave
    End Function

    ' Waits until the sound device's file holds what was played.
    Protected Shared Function SoundPlayed() As Boolean
        Dim Limit As Date = Now.AddSeconds(10)
        Do Until File.Exists(SoundFile) AndAlso New FileInfo(SoundFile).Length > 0 Or Now > Limit
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        Return File.Exists(SoundFile) AndAlso New FileInfo(SoundFile).Length > 0
    End Function

    Protected Const SoundFile As String = "/tmp/wikalarm-sound.raw"

    ' Does Start, then handles events until every queued step has run.
    Protected Sub Run(ByVal Start As Action, Optional ByVal Seconds As Integer = 60)
        Start()
        Dim Limit As Date = Now.AddSeconds(Seconds)
        Do While Pending.Count > 0 And Failure Is Nothing And Now < Limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        If Failure IsNot Nothing Then Throw New Exception("Failed in a step", Failure)
        Assert.True(Pending.Count = 0, "A step never became ready")
    End Sub

    ' A ready step runs from the message loop, not in the timer's handler, so that the timer goes
    ' on ticking while the step waits in a dialog.
    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        If Pending.Count = 0 OrElse Not Pending.Peek.Key.Invoke() Then Exit Sub
        Dim Act As Action = Pending.Dequeue.Value
        Poster.BeginInvoke(Sub()
                               Try
                                   Act()
                               Catch ex As Exception
                                   Failed(Me, New Threading.ThreadExceptionEventArgs(ex))
                               End Try
                           End Sub)
    End Sub

    Private Sub Failed(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Console.Error.WriteLine(e.Exception)
        If Failure Is Nothing Then Failure = e.Exception
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
        Poster.Dispose()
        RemoveHandler Application.ThreadException, AddressOf Failed
        Forms.Alarm = Nothing
        Forms.EventFrm = Nothing
        Forms.NonVerbal = Nothing
        Forms.HelpTa = Nothing
        Forms.SetColors = Nothing
        Forms.Form1 = Nothing
        Module1.DoReg = False
    End Sub
End Class
