' Runs a help menu form whose owner-drawn list, on double-click, opens one of several views: a
' registration panel, a usage-notes viewer, a suggestion-email view, a panel of web links, a
' program-info box or the colour setup dialog. Each view resizes the form and rearranges the same
' shared controls. Each view returns to the 357 by 330 menu layout through ButtSubmit captioned
' "&MENU" or through ButtCancel. ButtSubmit's caption also sets its mode: "&MENU" restores the
' menu, and any other caption runs the brand check. A successful check rewrites the areg file in
' EventDir and updates the shared DoReg and Branded flags.
Imports System.IO

Public Class HelpTa

    ''' <summary>
    ''' Only user-initiated closes are cancelled; closes for other reasons, such as Windows
    ''' shutdown, still proceed.
    ''' </summary>
    Private Sub HelpTa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True 'UNABLE TO CLOSE APP FROM THIS FORM - ONLY BY THEIR MENU FORM
    End Sub

    Private Sub HelpTa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TType As String
        Dim I As Integer
        ' This is the menu layout size; ButtSubmit_Click and ButtCancel_Click restore the same 357
        ' by 330.
        Width = 357
        Height = 330
        PaintScreen(Me)
        TxtReq.BackColor = Color.LightGray
        TxtUsage.BackColor = Color.White
        ' Controls are late-bound as Object, so LinkColor is set only after the type name,
        ' lower-cased and stripped of its namespace, shows a LinkLabel; the colour comes from the
        ' Rgb(8, 0..2) entries.
        For Each X As Object In Panel1.Controls
            TType = LCase(X.GetType.ToString)
            TType = Replace(TType, "system.windows.forms.", "", 1)
            If TType = "linklabel" Then X.LinkColor = Color.FromArgb(Rgb(8, 0), Rgb(8, 1), Rgb(8, 2))
        Next
        ' With DoReg set, the register view opens at once, but only if the list holds an item
        ' starting with "REGISTER" in any case; otherwise the form stays on the menu.
        If DoReg Then 'HAVEN'T REGISTERED YET - SO STRAIGHT TO REQUEST REGISTRATION
            For I = 0 To List1.Items.Count - 1
                If UCase(Mid(List1.Items(I), 1, 8)) = "REGISTER" Then
                    Call DoRegister()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        If List1.SelectedItem = "" Then Exit Sub
        ' Panel1 is hidden before dispatch so the links panel never lingers under another view.
        ' Items are compared upper-cased, and the register and about items must match the PTitle
        ' text exactly after their fixed prefix.
        Panel1.Visible = False
        If UCase(List1.SelectedItem) = "EXIT MENU" Then
            Me.Hide()
            Me.Close()
            Me.Dispose()
        End If
        If UCase(List1.SelectedItem) = "REGISTER " & UCase(PTitle) Then Call DoRegister()
        If UCase(List1.SelectedItem) = "USAGE NOTES" Then Call ShowUsage("Usage.txt")
        If UCase(List1.SelectedItem) = "EMAIL SUGGESTIONS" Then Call ShowEmail()
        If UCase(List1.SelectedItem) = "LINKS TO RELATED SITES" Then 'SHOW LINKS
            ' Places the links panel at Lab1's position and stacks LinkLabel2 to LinkLabel7, each
            ' 10 pixels below the bottom of the one above, so the spacing holds whatever heights
            ' the labels have.
            Panel1.Height = 200
            Panel1.Left = Lab1.Left + 50
            Panel1.Top = Lab1.Top
            Panel1.Width = 260
            Panel1.Visible = True
            Lab1.Visible = False
            ButtSubmit.Visible = True
            ButtSubmit.Text = "&MENU"
            ButtSubmit.Top = Me.Height - ButtSubmit.Height - 45
            ButtSubmit.Left = (Me.Width - ButtSubmit.Width) \ 2
            LinkLabel2.Top = LinkLabel1.Top + LinkLabel1.Height + 10
            LinkLabel3.Top = LinkLabel2.Top + LinkLabel2.Height + 10
            LinkLabel4.Top = LinkLabel3.Top + LinkLabel3.Height + 10
            LinkLabel5.Top = LinkLabel4.Top + LinkLabel4.Height + 10
            LinkLabel6.Top = LinkLabel5.Top + LinkLabel5.Height + 10
            LinkLabel7.Top = LinkLabel6.Top + LinkLabel6.Height + 10
        End If
        If UCase(List1.SelectedItem) = "ABOUT " & UCase(PTitle) Then Call SysInfo() 'INFO ABOUT THIS PROGRAM
        If UCase(List1.SelectedItem) = "SETUP COLOR SCHEME" Then
            Me.Hide()
            ' ShowDialog blocks until the colour dialog closes, so the new Rgb(0, *) colours are
            ' read only afterwards and then applied to this form and to Alarm.
            SetColors.ShowDialog()
            BackColor = Color.FromArgb(Rgb(0, 0), Rgb(0, 1), Rgb(0, 2))
            Alarm.BackColor = Color.FromArgb(Rgb(0, 0), Rgb(0, 1), Rgb(0, 2))
            Me.Visible = True
            ' Mono leaves this form disabled after the colour dialog, which ends by hiding.
            Me.Enabled = True
        End If
    End Sub
    Private Sub DoRegister() 'REQUEST REGISTRATION
        Dim ReqNo As Long
        Label2.Visible = True
        Label3.Visible = True
        TxtReq.Visible = True
        TxtBrand.Visible = True
        ' The request number comes from GetReqNo given characters 1-8 and 9-13 of R1. Characters
        ' 15-20 of R1 hold the stored brand, and ButtSubmit_Click writes an accepted brand back
        ' into those same six characters.
        ReqNo = GetReqNo(Mid(R1, 1, 8), Mid(R1, 9, 5))
        TxtReq.Text = ReqNo.ToString
        TxtBrand.Text = Mid(R1, 15, 6)
        ButtSubmit.Visible = True
        ' Submit sits 10 pixels above LabMsg and 10 pixels left of Cancel, with Cancel aligned to
        ' its top.
        ButtSubmit.Top = LabMsg.Top - ButtSubmit.Height - 10
        ButtSubmit.Left = ButtCancel.Left - ButtSubmit.Width - 10
        ButtCancel.Top = ButtSubmit.Top
        ' When unregistered, the stored brand is blanked so the user types one in. When
        ' registered, only the MENU caption is set, which turns ButtSubmit into a back button.
        If Branded = False Then
            ButtSubmit.Text = "&SUBMIT"
            LabMsg.Text = "Enter Brand#, and click 'Submit'."
            TxtBrand.Text = ""
            TxtBrand.Focus()
            ButtCancel.Visible = True
        Else 'ALREADY ACTIVATED
            LabMsg.Text = PTitle & " is fully activated."
            ButtSubmit.Text = "&MENU"
            ButtSubmit.Left = (Me.Width - ButtSubmit.Width) \ 2
        End If
        LabMsg.Visible = True
    End Sub
    Private Sub List1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles List1.DrawItem 'DRAW IT INTO THIS LIST BOX
        e.DrawBackground()
        ' The background is drawn first, then selected rows are overpainted in khaki so the black
        ' text stays readable over the highlight.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(Brushes.Khaki, e.Bounds)
        End If
        Using b As New SolidBrush(Color.Black)
            ' Draw string to screen.
            e.Graphics.DrawString(List1.GetItemText(List1.Items(e.Index)), e.Font, b, e.Bounds)
        End Using
        e.DrawFocusRectangle()
    End Sub
    Private Sub SysInfo() 'INFO ABOUT THIS APP
        ' Collects the OS, user and machine names and the program title into one message box.
        Dim X As String = "O/S: " & GetOSVersion() & vbCrLf
        X &= "USER: " & Environment.UserName & " on " & Environment.MachineName & vbCrLf & vbCrLf
        X &= PTitle & "  V1.18" & vbCrLf
        X &= "VENDOR SOFTWARE" & vbCrLf
        X &= "www.vendor.example"
        MsgBox(X, MsgBoxStyle.OkOnly, PTitle)
    End Sub
    Private Sub ButtSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtSubmit.Click
        Dim I As Integer
        Dim ReqNo As Long
        Dim Brand As String
        Dim Y As Integer
        ' The "&MENU" caption means ButtSubmit is acting as a back button, so the menu layout is
        ' restored and every view's controls are hidden; any other caption means a brand check.
        If ButtSubmit.Text = "&MENU" Then
            TxtUsage.Visible = False
            Me.Width = 357
            Me.Height = 330
            ButtSubmit.Visible = False
            Panel1.Visible = False
            Lab1.Visible = True
            LabMsg.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            TxtReq.Visible = False
            TxtBrand.Visible = False
            ButtCancel.Visible = False
            LinkEmail.Visible = False
            Exit Sub
        Else
            ' Relies on late conversion of the text to Long. Each pass derives the expected brand:
            ' the five digits of 200000 minus the request number are weighted 1,2,1,2,1 and
            ' summed, and the sum becomes a check digit in sixth position. For 123456:
            ' 200000-123456 = 76544, the sum is 7+12+5+8+4 = 36, this reduces by tens to 6, and
            ' 10-6 = 4, giving 765444.
            ReqNo = TxtReq.Text
            Do
                ' The trailing space reserves the sixth character, which the check digit later
                ' overwrites.
                Brand = (200000 - ReqNo).ToString & " "
                ReqNo = 0
                For I = 1 To 5
                    If I = 2 Or I = 4 Then
                        ReqNo = ReqNo + (2 * Mid(Brand, I, 1))
                    Else
                        ReqNo = ReqNo + (1 * Mid(Brand, I, 1))
                    End If
                Next I
                ' Reduces the sum by tens until it is below 10, then takes 10 minus the remainder.
                ' A multiple of ten, such as 30, reduces to 0 and so gives 10, which the next line
                ' maps to 0.
                Do
200:                If ReqNo < 10 Then
                        ReqNo = 10 - ReqNo
                        Exit Do
                    Else
                        ReqNo = ReqNo - 10
                    End If
                Loop
                If ReqNo = 10 Then ReqNo = 0
                Mid(Brand, 6, 1) = ReqNo.ToString
                ' Entering the literal "MA716" as the brand switches to a prompt for another
                ' request number. That number goes into TxtReq, Y becomes 2, and the loop repeats,
                ' so the next pass shows that number's brand in TxtBrand instead of checking it. A
                ' blank reply ends without change.
                If UCase(Trim(TxtBrand.Text)) = "MA716" Then
                    Y = 2
                    TxtBrand.Text = ""
                    Brand = InputBox("Enter Brand Request#: ", "", "", Me.Left, Me.Top)
                    If Brand = "" Then Exit Sub
                    ReqNo = Brand
                    TxtReq.Text = ReqNo.ToString
                Else
                    If Y = 2 Then 'ALTERNATE BRAND CODE
                        TxtBrand.Text = Brand
                        Exit Sub
                    End If
                    Exit Do
                End If
            Loop
            ' Surrounding spaces are ignored, so the six-character brand, check digit included,
            ' must otherwise match exactly.
            If Trim(TxtBrand.Text) = Trim(Brand) Then  'SUCCESSFUL REGISTRATION
                Try
                    ' The file is hidden after each write, so the Hidden attribute is cleared
                    ' first to let the StreamWriter overwrite it; any failure here, such as a
                    ' missing file, is ignored.
                    File.SetAttributes(EventDir & "areg", FileAttributes.Normal)
                Catch ex As Exception
                End Try
                Dim Fw As StreamWriter = Nothing
                Fw = New StreamWriter(EventDir & "areg")
                ' Brand replaces characters 15-20 of R1, the same span DoRegister reads as the
                ' stored brand, and R1 is written out whole as one line.
                Mid(R1, 15, 6) = Brand
                Fw.WriteLine(R1)
                Fw.Close()
                Fw = Nothing
                Try
                    File.SetAttributes(EventDir & "areg", FileAttributes.Hidden)
                Catch ex As Exception
                End Try
                LabMsg.Text = PTitle & " is now fully activated."
                ' Clearing DoReg and setting Branded make the next load and the next register view
                ' treat the program as activated.
                DoReg = False
                ButtCancel.Visible = False
                Branded = True
                ButtSubmit.Text = "&MENU"
                ButtSubmit.Left = (Me.Width - ButtSubmit.Width) \ 2
            Else 'LETS GET OUT OF THIS PROGRAM
                MsgBox("UNSUCCESSFUL.  THE  BRAND#  YOU  ENTERED  IS  NOT  VALID.", MsgBoxStyle.OkOnly, PTitle)
            End If
        End If
    End Sub
    Private Sub ShowUsage(ByVal Fil As String) ' DISPLAY USAGE NOTES
        ' Dir returns an empty string when the file is absent; an error text is then shown in its
        ' place, and the viewer still opens.
        If Dir(EventDir & Fil) <> "" Then 'LOAD FILE VARIABLE TXTUSAGE
            Dim Rd As StreamReader = Nothing
            Rd = New StreamReader(EventDir & Fil)
            TxtUsage.Text = Rd.ReadToEnd
            Rd.Close()
            Rd = Nothing
        Else
            TxtUsage.Text = vbCrLf & "ERROR: THE '" & EventDir & Fil & "' FILE IS MISSING."
        End If

        'BEGIN SETUP OF SCREEN FOR HELP
        Me.Width = 589
        ' The form is enlarged to fit the 557 by 328 text box at Lab1's position; MENU later
        ' returns it to menu size.
        Me.Height = 440
        TxtUsage.Left = Lab1.Left
        TxtUsage.Top = Lab1.Top
        TxtUsage.Height = 328
        TxtUsage.Width = 557
        TxtUsage.Visible = True
        ButtSubmit.Text = "&MENU"
        ButtSubmit.Top = Me.Height - ButtSubmit.Height - 45
        ButtSubmit.Visible = True
        ButtSubmit.Left = (Me.Width - ButtSubmit.Width) \ 2
    End Sub
    Private Sub ShowEmail() 'EMAIL US
        ' The message reuses TxtUsage, sized smaller here than for the usage notes.
        TxtUsage.Text = vbCrLf & "This program has been improved many times, due to the suggestions made by Users.  "
        TxtUsage.Text &= "Email us your suggestions, and we'll do our best to implement them. "
        TxtUsage.Text &= vbCrLf & vbCrLf
        TxtUsage.Text &= "Click on the link below to send an email."
        Me.Width = 400
        Me.Height = 300
        TxtUsage.Left = Lab1.Left
        TxtUsage.Top = Lab1.Top
        TxtUsage.Height = 165
        TxtUsage.Width = 350
        TxtUsage.Visible = True
        ButtSubmit.Top = Me.Height - ButtSubmit.Height - 45
        ButtSubmit.Text = "&MENU"
        ButtSubmit.Visible = True
        ButtSubmit.Left = (Me.Width - ButtSubmit.Width) \ 2
        ' The email link is centred under the text box and placed 35 pixels above the MENU button;
        ' only the MENU branch hides it again.
        LinkEmail.Left = TxtUsage.Left + (TxtUsage.Width - LinkEmail.Width) \ 2
        LinkEmail.Top = ButtSubmit.Top - 35
        LinkEmail.Visible = True
    End Sub
    ''' <summary>
    ''' Each link label opens its fixed address through Process.Start, which hands the address to
    ''' the system's default handler.
    ''' </summary>
    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click 'GO TO VENDOR HOME PAGE
        Diagnostics.Process.Start("http://www.vendor.example")
    End Sub

    Private Sub LinkLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.Click 'GO TO microsoft.com Page
        Diagnostics.Process.Start("http://www.microsoft.com/MSAgent")
    End Sub

    Private Sub LinkLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.Click 'GO TO AGENT DOWNLOADS
        Diagnostics.Process.Start("http://www.microsoft.com/MSAgent/downloads/user.aspx")
    End Sub

    Private Sub LinkLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.Click 'GO TO AGENT RING HOME PAGE
        Diagnostics.Process.Start("http://www.msagentring.org/")
    End Sub

    Private Sub LinkLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel5.Click 'GO TO AGENT RING DIAGNOSTICS PAGE
        Diagnostics.Process.Start("http://www.msagentring.org/setup.aspx")
    End Sub

    Private Sub LinkLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel6.Click 'GO TO WIKIPEDIA AGENT PAGE
        Diagnostics.Process.Start("http://en.wikipedia.org/wiki/Microsoft_Agent")
    End Sub

    Private Sub LinkLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.Click 'GO TO BELLCRAFT DOWNLOADS PAGE
        Diagnostics.Process.Start("http://www.bellcraft.com/mash/chars.aspx")
    End Sub

    Private Sub ButtCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtCancel.Click
        ' Restores the menu layout like the MENU branch of ButtSubmit_Click. Cancel shows only in
        ' the unregistered register view, where LinkEmail is already hidden.
        TxtUsage.Visible = False
        Me.Width = 357
        Me.Height = 330
        ButtSubmit.Visible = False
        Panel1.Visible = False
        ButtCancel.Visible = False
        Lab1.Visible = True
        LabMsg.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        TxtReq.Visible = False
        TxtBrand.Visible = False
    End Sub

    Private Sub LinkEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkEmail.Click 'SEND SUGGESTION EMAIL
        ' A mailto address with a Subject query opens the default mail client with the subject
        ' already filled in.
        Diagnostics.Process.Start("mailto:svc@vendor.example?Subject=WikAlarm Suggestion")
    End Sub
End Class
