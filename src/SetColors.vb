''' <summary>
''' Sets the program's colours: it loads colours.txt into the shared Rgb array through SetRGB, keeps
''' a copy, and shows a grid of sample reminder rows so PaintScreen can preview the colours. Picking
''' an entry in List1 and clicking LinkColor opens a colour dialog for that entry's Rgb row. Cancel
''' puts the kept copy back. Save writes every row back to the file.
''' </summary>
Public Class SetColors

#Region "Form Declarations"

    ' The colours as loaded, which Cancel puts back.
    Private KeptRgb(,) As Integer

    Private Sub SetColors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim F1 As String      'formatted file source

        'Create a dataset
        Dim DS As New DataSet()
        DS.Tables.Add("Events")

        With DS.Tables("Events")
            .Columns.Add("Descr", Type.GetType("System.String"))
            .Columns.Add("Dat", Type.GetType("System.String"))
            .Columns.Add("Tim", Type.GetType("System.String"))

            Dim ROW As DataRow

            ' Seven placeholder rows, numbered 1 to 7, give the grid enough content to show the
            ' colours.
            For I1 = 0 To 6

                ROW = .NewRow

                ROW.Item("Dat") = "mm/dd/yy"
                ROW.Item("Tim") = "99:99 XM"

                ROW.Item("Descr") = "SAMPLE REMINDER LINE " & (I1 + 1).ToString

                .Rows.Add(ROW)
            Next I1

        End With

        DGrid.DataSource = DS

        DGrid.DataMember = "Events"

        DS = Nothing

        DGrid.Columns(0).Width = 275
        DGrid.Columns(1).Width = 63
        DGrid.Columns(2).Width = 63

        DGrid.Columns(0).HeaderText = "Reminder"
        DGrid.Columns(1).HeaderText = "Date"
        DGrid.Columns(2).HeaderText = "Time"

        List1.SelectedIndex = 0

        '-----------------------------------------------------------------------
        Dim Stream_Reader As IO.StreamReader = Nothing

        ' The file is read from EventDir. A missing file throws here, outside the Try.
        Stream_Reader = New IO.StreamReader(EventDir & "colors.txt")

        Dim K1 As Integer = -1

        '.ReadLine returns NOTHING if at end of file

        Try
            ' The loop has no exit condition. It ends only when a call inside it throws, and the
            ' Catch then closes the reader. K1 counts lines from 0, so line n goes to row n-1.
            Do
                F1 = Stream_Reader.ReadLine

                K1 += 1

                SetRGB(F1, K1)

            Loop

        Catch             'handle exception

            Stream_Reader.Close()
            Stream_Reader = Nothing
        End Try
        ' The snapshot is taken after loading and before any edit, so Cancel restores the colours
        ' as they were on disk.
        KeptRgb = Rgb.Clone()

        '-----------------------------------------------------------------------
        PaintScreen(Me)

        LinkColor.BackColor = Me.BackColor
    End Sub

    Private Sub PaintScreenX()

    End Sub

    Private Sub ButtCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtCan.Click
        Rgb = KeptRgb
        Me.Hide()
    End Sub

    Private Sub LinkColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkColor.Click

        Dim i As Integer = List1.SelectedIndex
        ' Entries past the last Rgb row have no colour to edit and are ignored.
        If i < 0 Or i > Rgb.GetUpperBound(0) Then Exit Sub

        ' The dialog opens on the entry's current colour.
        ColorDialog.Color = System.Drawing.Color.FromArgb(Rgb(i, 0), Rgb(i, 1), Rgb(i, 2))

        Dim Result = ColorDialog.ShowDialog()

        If Result <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' Only R, G and B are stored. Alpha is not kept.
        Rgb(i, 0) = ColorDialog.Color.R : Rgb(i, 1) = ColorDialog.Color.G : Rgb(i, 2) = ColorDialog.Color.B

        PaintScreen(Me)

    End Sub


    Private Sub SetColors_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user's and the code's close requests are cancelled, including Me.Close in
        ' ButtSave_Click, so the form is only hidden or disposed; Windows shutdown still closes it.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub List1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles List1.DrawItem
        e.DrawBackground()

        ' A selected item is filled with khaki over the default background. The text is always
        ' drawn in black.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(Brushes.Khaki, e.Bounds)
        End If

        Using brush As New SolidBrush(Color.Black)
            e.Graphics.DrawString(List1.GetItemText(List1.Items(e.Index)), e.Font, brush, e.Bounds)
        End Using

        e.DrawFocusRectangle()
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

        ' Only the "Restore Defaults" entry acts here. Other selections only choose the row that
        ' LinkColor will edit.
        If List1.SelectedItem <> "Restore Defaults" Then Exit Sub

        If MsgBox("RESTORE DEFAULT COLORS?", MsgBoxStyle.YesNo, PTitle) = vbNo Then Exit Sub

        SetRgbDefaults()

        PaintScreen(Me)
    End Sub

    Private Sub ButtSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtSave.Click
        '----------------------------------------------------
        Dim Stream_Writer As IO.StreamWriter = Nothing

        Stream_Writer = New IO.StreamWriter(EventDir & "colors.txt")

        ' Each Rgb row becomes one line, "item text,R,G,B", for example "Text,255,0,0". This needs
        ' List1 to have at least as many items as Rgb has rows.
        For i = 0 To Rgb.GetUpperBound(0)
            Stream_Writer.Write(List1.Items(i))
            Stream_Writer.Write(",")
            Stream_Writer.Write(Rgb(i, 0))
            Stream_Writer.Write(",")
            Stream_Writer.Write(Rgb(i, 1))
            Stream_Writer.Write(",")
            Stream_Writer.WriteLine(Rgb(i, 2))
        Next

        Stream_Writer.Close() : Stream_Writer = Nothing

        '---------------------------------------------------------------
        Me.Hide()
        Me.Close()
        Me.Dispose()
    End Sub

#End Region


End Class
